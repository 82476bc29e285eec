Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.8.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings 自動保存機能"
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
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("fukuro-kun.exe")>  _
        Public ReadOnly Property ふくろうくんファイル名() As String
            Get
                Return CType(Me("ふくろうくんファイル名"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Program Files\FUKURO-KUN\fukuro-kun.exe")>  _
        Public ReadOnly Property デフォルトふくろうくんインストール先() As String
            Get
                Return CType(Me("デフォルトふくろうくんインストール先"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ライブラリ設定ファイル名を指定してください")>  _
        Public ReadOnly Property E100001() As String
            Get
                Return CType(Me("E100001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("マスタファイルが見つかりませんでした")>  _
        Public ReadOnly Property E100002() As String
            Get
                Return CType(Me("E100002"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("マスタファイルの形式が不正です")>  _
        Public ReadOnly Property E100003() As String
            Get
                Return CType(Me("E100003"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("この検索キーワードに相当する傷病名は見つかりませんでした")>  _
        Public ReadOnly Property E100011() As String
            Get
                Return CType(Me("E100011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名詳細情報が特定できませんでした")>  _
        Public ReadOnly Property E100021() As String
            Get
                Return CType(Me("E100021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名詳細情報が見つかりませんでした")>  _
        Public ReadOnly Property E100022() As String
            Get
                Return CType(Me("E100022"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語一覧：対応用語コードを指定してください")>  _
        Public ReadOnly Property E100031() As String
            Get
                Return CType(Me("E100031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語一覧：同義語区分を指定してください")>  _
        Public ReadOnly Property E100032() As String
            Get
                Return CType(Me("E100032"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語一覧：カナ漢字区分を指定してください")>  _
        Public ReadOnly Property E100033() As String
            Get
                Return CType(Me("E100033"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("傷病名は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100041() As String
            Get
                Return CType(Me("E100041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("代替候補は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100051() As String
            Get
                Return CType(Me("E100051"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("複数ICD候補は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100061() As String
            Get
                Return CType(Me("E100061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し(章)が見つかりませんでした")>  _
        Public ReadOnly Property E100071() As String
            Get
                Return CType(Me("E100071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し(大分類)が見つかりませんでした")>  _
        Public ReadOnly Property E100081() As String
            Get
                Return CType(Me("E100081"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し(小分類)が見つかりませんでした")>  _
        Public ReadOnly Property E100091() As String
            Get
                Return CType(Me("E100091"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出しが見つかりませんでした")>  _
        Public ReadOnly Property E100101() As String
            Get
                Return CType(Me("E100101"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("索引用語は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100111() As String
            Get
                Return CType(Me("E100111"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("マスタのバージョンが取得できませんでした")>  _
        Public ReadOnly Property E300001() As String
            Get
                Return CType(Me("E300001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("大文字小文字変換の変換タイプを指定してください")>  _
        Public ReadOnly Property E300011() As String
            Get
                Return CType(Me("E300011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("大文字小文字変換対象の文字列を指定してください")>  _
        Public ReadOnly Property E300012() As String
            Get
                Return CType(Me("E300012"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("全角半角変換の変換タイプを指定してください")>  _
        Public ReadOnly Property E300021() As String
            Get
                Return CType(Me("E300021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("全角半角変換対象の文字列を指定してください")>  _
        Public ReadOnly Property E300022() As String
            Get
                Return CType(Me("E300022"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ひらかなカタカナ変換の変換タイプを指定してください")>  _
        Public ReadOnly Property E300031() As String
            Get
                Return CType(Me("E300031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ひらかなカタカナ変換対象の文字列を指定してください")>  _
        Public ReadOnly Property E300032() As String
            Get
                Return CType(Me("E300032"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ハイフン変換対象の文字列を指定してください")>  _
        Public ReadOnly Property E300081() As String
            Get
                Return CType(Me("E300081"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("異体字変換対象の文字列を指定してください")>  _
        Public ReadOnly Property E300041() As String
            Get
                Return CType(Me("E300041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("展開対象の同義語を指定してください")>  _
        Public ReadOnly Property E300051() As String
            Get
                Return CType(Me("E300051"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("比較対象の同義語を指定してください")>  _
        Public ReadOnly Property E300061() As String
            Get
                Return CType(Me("E300061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("文字列一括変換パラメータが正しくありません")>  _
        Public ReadOnly Property E300071() As String
            Get
                Return CType(Me("E300071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("初期化：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800001() As String
            Get
                Return CType(Me("E800001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800011() As String
            Get
                Return CType(Me("E800011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名詳細情報取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800021() As String
            Get
                Return CType(Me("E800021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語一覧取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800031() As String
            Get
                Return CType(Me("E800031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800041() As String
            Get
                Return CType(Me("E800041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("代替候補取得不明なエラーが発生しました")>  _
        Public ReadOnly Property E800051() As String
            Get
                Return CType(Me("E800051"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("複数ICD候補取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800061() As String
            Get
                Return CType(Me("E800061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し章取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800071() As String
            Get
                Return CType(Me("E800071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し大分類取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800081() As String
            Get
                Return CType(Me("E800081"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し小分類取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800091() As String
            Get
                Return CType(Me("E800091"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10見出し取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800101() As String
            Get
                Return CType(Me("E800101"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("索引用語一覧取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800111() As String
            Get
                Return CType(Me("E800111"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("マスタバージョン取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900001() As String
            Get
                Return CType(Me("E900001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("大文字小文字変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900011() As String
            Get
                Return CType(Me("E900011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("全角半角変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900021() As String
            Get
                Return CType(Me("E900021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ひらかなカタカナ変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900031() As String
            Get
                Return CType(Me("E900031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ハイフン変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900081() As String
            Get
                Return CType(Me("E900081"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("異体字変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900041() As String
            Get
                Return CType(Me("E900041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("同義表記展開：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900051() As String
            Get
                Return CType(Me("E900051"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("同義表記比較：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900061() As String
            Get
                Return CType(Me("E900061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("文字列一括変換：不明なエラーが発生しました")>  _
        Public ReadOnly Property E900071() As String
            Get
                Return CType(Me("E900071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("設定ファイルが見つかりません")>  _
        Public ReadOnly Property APP100001() As String
            Get
                Return CType(Me("APP100001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("メッセージファイルが見つかりません")>  _
        Public ReadOnly Property APP100002() As String
            Get
                Return CType(Me("APP100002"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("検索対象を指定してください")>  _
        Public ReadOnly Property APP100011() As String
            Get
                Return CType(Me("APP100011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10による検索の場合、複数のICD10を指定することが出来ません")>  _
        Public ReadOnly Property APP100012() As String
            Get
                Return CType(Me("APP100012"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("索引用語一覧の取得タイプが正しくありません")>  _
        Public ReadOnly Property APP100021() As String
            Get
                Return CType(Me("APP100021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("索引用語一覧を取得するための交換用コードを指定してください")>  _
        Public ReadOnly Property APP100022() As String
            Get
                Return CType(Me("APP100022"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10詳細情報取得タイプを指定してください")>  _
        Public ReadOnly Property APP100031() As String
            Get
                Return CType(Me("APP100031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("傷病名を選択してください")>  _
        Public ReadOnly Property APP100032() As String
            Get
                Return CType(Me("APP100032"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD条件選択対象を取得するための傷病名を指定してください")>  _
        Public ReadOnly Property APP100041() As String
            Get
                Return CType(Me("APP100041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("診断群分類表示することが出来ません。ツールメニューの診断群分類アプリケーション設定を実行して"& _ 
            "ください。")>  _
        Public ReadOnly Property APP100061() As String
            Get
                Return CType(Me("APP100061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("代替候補対象を取得するための傷病名を指定してください")>  _
        Public ReadOnly Property APP100071() As String
            Get
                Return CType(Me("APP100071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CSV出力する傷病名を検索してください")>  _
        Public ReadOnly Property APP100111() As String
            Get
                Return CType(Me("APP100111"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名管理番号を指定してください。")>  _
        Public ReadOnly Property APP100121() As String
            Get
                Return CType(Me("APP100121"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10を指定してください。")>  _
        Public ReadOnly Property APP100122() As String
            Get
                Return CType(Me("APP100122"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10条件を選択してください")>  _
        Public ReadOnly Property APP300001() As String
            Get
                Return CType(Me("APP300001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("傷病名を選択してください")>  _
        Public ReadOnly Property APP400001() As String
            Get
                Return CType(Me("APP400001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("初期化処理：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800001() As String
            Get
                Return CType(Me("APP800001"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800011() As String
            Get
                Return CType(Me("APP800011"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("病名索引用語一覧取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800021() As String
            Get
                Return CType(Me("APP800021"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD10詳細情報取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800031() As String
            Get
                Return CType(Me("APP800031"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("複数ICD候補取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800041() As String
            Get
                Return CType(Me("APP800041"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD見出し章取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800051() As String
            Get
                Return CType(Me("APP800051"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("診断群分類表示：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800061() As String
            Get
                Return CType(Me("APP800061"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("代替候補取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800071() As String
            Get
                Return CType(Me("APP800071"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD見出し大分類取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800081() As String
            Get
                Return CType(Me("APP800081"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD見出し小分類取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800091() As String
            Get
                Return CType(Me("APP800091"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD見出し取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800101() As String
            Get
                Return CType(Me("APP800101"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CSV出力：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800111() As String
            Get
                Return CType(Me("APP800111"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ICD見出し選択：不明なエラーが発生しました。")>  _
        Public ReadOnly Property APP800121() As String
            Get
                Return CType(Me("APP800121"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("合成候補取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property APP800131() As String
            Get
                Return CType(Me("APP800131"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("合成候補対象を取得するための傷病名を指定してください")>  _
        Public ReadOnly Property APP100131() As String
            Get
                Return CType(Me("APP100131"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("見つかりませんでした")>  _
        Public ReadOnly Property APP100151() As String
            Get
                Return CType(Me("APP100151"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("見つかりませんでした。「キーワードを減らして検索」することが出来ます")>  _
        Public ReadOnly Property APP100152() As String
            Get
                Return CType(Me("APP100152"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("合成語は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100181() As String
            Get
                Return CType(Me("E100181"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("非標準病名は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100131() As String
            Get
                Return CType(Me("E100131"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語詳細情報が特定できませんでした")>  _
        Public ReadOnly Property E100151() As String
            Get
                Return CType(Me("E100151"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語詳細情報が見つかりませんでした")>  _
        Public ReadOnly Property E100152() As String
            Get
                Return CType(Me("E100152"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100161() As String
            Get
                Return CType(Me("E100161"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語は1件も見つかりませんでした")>  _
        Public ReadOnly Property E100171() As String
            Get
                Return CType(Me("E100171"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("合成候補取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800181() As String
            Get
                Return CType(Me("E800181"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("非標準病名検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800131() As String
            Get
                Return CType(Me("E800131"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語詳細情報取得：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800151() As String
            Get
                Return CType(Me("E800151"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語索引用語検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800161() As String
            Get
                Return CType(Me("E800161"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("修飾語検索：不明なエラーが発生しました")>  _
        Public ReadOnly Property E800171() As String
            Get
                Return CType(Me("E800171"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CSV出力する修飾語を検索してください")>  _
        Public Property APP100112() As String
            Get
                Return CType(Me("APP100112"),String)
            End Get
            Set
                Me("APP100112") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ByomeiKunEx.My.MySettings
            Get
                Return Global.ByomeiKunEx.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
