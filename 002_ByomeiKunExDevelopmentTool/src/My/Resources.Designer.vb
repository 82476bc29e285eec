Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ByomeiKunEx_DevelopmentTool.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        ''' <summary>
        '''   展開先フォルダに展開済みのファイルが存在します。削除してよろしいですか？ に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property ErrAlreadyExist() As String
            Get
                Return ResourceManager.GetString("ErrAlreadyExist", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        '''   展開済みのファイルを削除できませんでした に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property ErrNotPermitt() As String
            Get
                Return ResourceManager.GetString("ErrNotPermitt", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        '''   バージョンは100文字以内で入力してください に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property ErrVersionTooLong() As String
            Get
                Return ResourceManager.GetString("ErrVersionTooLong", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        '''   バージョンを入力してください に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property InputVersion() As String
            Get
                Return ResourceManager.GetString("InputVersion", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        '''   展開元フォルダを選択してください に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property SelectFolder() As String
            Get
                Return ResourceManager.GetString("SelectFolder", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        '''   展開先フォルダを選択してください に類似しているローカライズされた文字列を検索します。
        ''' </summary>
        Friend ReadOnly Property SelectOutputFolder() As String
            Get
                Return ResourceManager.GetString("SelectOutputFolder", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
