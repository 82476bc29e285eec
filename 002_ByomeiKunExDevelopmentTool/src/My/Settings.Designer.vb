Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property 展開元ディレクトリ() As String
            Get
                Return CType(Me("展開元ディレクトリ"),String)
            End Get
            Set
                Me("展開元ディレクトリ") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property 展開先ディレクトリ() As String
            Get
                Return CType(Me("展開先ディレクトリ"),String)
            End Get
            Set
                Me("展開先ディレクトリ") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DiseaseBasic.txt")>  _
        Public Property 展開元病名基本テーブル() As String
            Get
                Return CType(Me("展開元病名基本テーブル"),String)
            End Get
            Set
                Me("展開元病名基本テーブル") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DiseaseSub.txt")>  _
        Public Property 展開元病名補助テーブル() As String
            Get
                Return CType(Me("展開元病名補助テーブル"),String)
            End Get
            Set
                Me("展開元病名補助テーブル") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("IndexTerm.txt")>  _
        Public Property 展開元索引テーブル() As String
            Get
                Return CType(Me("展開元索引テーブル"),String)
            End Get
            Set
                Me("展開元索引テーブル") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICDEntry.txt")>  _
        Public Property 展開元ICD見出し情報() As String
            Get
                Return CType(Me("展開元ICD見出し情報"),String)
            End Get
            Set
                Me("展開元ICD見出し情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SubstituteICD.txt")>  _
        Public Property 展開元代替ICD情報() As String
            Get
                Return CType(Me("展開元代替ICD情報"),String)
            End Get
            Set
                Me("展開元代替ICD情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Variant.dat")>  _
        Public Property コピー元異体字辞書() As String
            Get
                Return CType(Me("コピー元異体字辞書"),String)
            End Get
            Set
                Me("コピー元異体字辞書") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DisIndex.dat")>  _
        Public Property 展開済病名Index() As String
            Get
                Return CType(Me("展開済病名Index"),String)
            End Get
            Set
                Me("展開済病名Index") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DisDetail.dat")>  _
        Public Property 展開済病名詳細() As String
            Get
                Return CType(Me("展開済病名詳細"),String)
            End Get
            Set
                Me("展開済病名詳細") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("KeyIndex.dat")>  _
        Public Property 展開済索引Index() As String
            Get
                Return CType(Me("展開済索引Index"),String)
            End Get
            Set
                Me("展開済索引Index") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICDEntry.dat")>  _
        Public Property 展開済ICD見出し() As String
            Get
                Return CType(Me("展開済ICD見出し"),String)
            End Get
            Set
                Me("展開済ICD見出し") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("SubstICD.dat")>  _
        Public Property 展開済代替ICD情報() As String
            Get
                Return CType(Me("展開済代替ICD情報"),String)
            End Get
            Set
                Me("展開済代替ICD情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Variant.dat")>  _
        Public Property コピー先異体字辞書() As String
            Get
                Return CType(Me("コピー先異体字辞書"),String)
            End Get
            Set
                Me("コピー先異体字辞書") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NonStd.dat")>  _
        Public Property 展開済非標準病名() As String
            Get
                Return CType(Me("展開済非標準病名"),String)
            End Get
            Set
                Me("展開済非標準病名") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ModifierIndex.txt")>  _
        Public Property 展開元修飾語Index() As String
            Get
                Return CType(Me("展開元修飾語Index"),String)
            End Get
            Set
                Me("展開元修飾語Index") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ModifierDetail.txt")>  _
        Public Property 展開元修飾語詳細() As String
            Get
                Return CType(Me("展開元修飾語詳細"),String)
            End Get
            Set
                Me("展開元修飾語詳細") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ModIndex.dat")>  _
        Public Property 展開済修飾語Index() As String
            Get
                Return CType(Me("展開済修飾語Index"),String)
            End Get
            Set
                Me("展開済修飾語Index") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ModDetail.dat")>  _
        Public Property 展開済修飾語詳細() As String
            Get
                Return CType(Me("展開済修飾語詳細"),String)
            End Get
            Set
                Me("展開済修飾語詳細") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開処理でエラーが発生しました")>  _
        Public Property E1() As String
            Get
                Return CType(Me("E1"),String)
            End Get
            Set
                Me("E1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E2() As String
            Get
                Return CType(Me("E2"),String)
            End Get
            Set
                Me("E2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E3() As String
            Get
                Return CType(Me("E3"),String)
            End Get
            Set
                Me("E3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E4() As String
            Get
                Return CType(Me("E4"),String)
            End Get
            Set
                Me("E4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E5() As String
            Get
                Return CType(Me("E5"),String)
            End Get
            Set
                Me("E5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E6() As String
            Get
                Return CType(Me("E6"),String)
            End Get
            Set
                Me("E6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E7() As String
            Get
                Return CType(Me("E7"),String)
            End Get
            Set
                Me("E7") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Compound.txt")>  _
        Public Property 展開元合成語ICD情報() As String
            Get
                Return CType(Me("展開元合成語ICD情報"),String)
            End Get
            Set
                Me("展開元合成語ICD情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("\ICD5")>  _
        Public Property コピー元ICD5桁目情報() As String
            Get
                Return CType(Me("コピー元ICD5桁目情報"),String)
            End Get
            Set
                Me("コピー元ICD5桁目情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Compound.dat")>  _
        Public Property 展開済合成語ICD情報() As String
            Get
                Return CType(Me("展開済合成語ICD情報"),String)
            End Get
            Set
                Me("展開済合成語ICD情報") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD2013Entry.txt")>  _
        Public ReadOnly Property 展開元ICD_2013見出し情報() As String
            Get
                Return CType(Me("展開元ICD_2013見出し情報"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("\ICD2013_5")>  _
        Public ReadOnly Property コピー元ICD_2013_5桁目情報() As String
            Get
                Return CType(Me("コピー元ICD_2013_5桁目情報"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("\ICD5")>  _
        Public ReadOnly Property コピー先ICD5桁目情報() As String
            Get
                Return CType(Me("コピー先ICD5桁目情報"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD2013Entry.dat")>  _
        Public ReadOnly Property 展開済ICD_2013見出し() As String
            Get
                Return CType(Me("展開済ICD_2013見出し"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD2013_5")>  _
        Public ReadOnly Property コピー先ICD_2013_5桁目情報() As String
            Get
                Return CType(Me("コピー先ICD_2013_5桁目情報"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開元フォルダが見つかりません")>  _
        Public ReadOnly Property APP500001() As String
            Get
                Return CType(Me("APP500001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開先フォルダが見つかりません")>  _
        Public ReadOnly Property APP500002() As String
            Get
                Return CType(Me("APP500002"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開元フォルダが存在しません")>  _
        Public ReadOnly Property E500001() As String
            Get
                Return CType(Me("E500001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開先フォルダが存在しません")>  _
        Public ReadOnly Property E500002() As String
            Get
                Return CType(Me("E500002"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開元ファイルが存在しません")>  _
        Public ReadOnly Property E500003() As String
            Get
                Return CType(Me("E500003"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ByomeiKunEx_DevelopmentTool.My.MySettings
            Get
                Return Global.ByomeiKunEx_DevelopmentTool.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
