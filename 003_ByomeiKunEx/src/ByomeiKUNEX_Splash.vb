''' <summary>
''' Splash screen that fills its labels from the assembly information when it loads. The version
''' label's designer text serves as a format pattern, with the major version number placed at {0}
''' and the minor at {1}.
''' </summary>
Public NotInheritable Class ByomeiKUNEX_Splash

    'このフォームは、プロジェクト デザイナーの [アプリケーション] タブを使用して
    '  アプリケーションのスプラッシュ スクリーンとして設定されています。

    Private Sub ByomeiKUNEX_Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'アプリケーションのアセンブリ情報に従って、ランタイムにダイアログ テキストを設定します。

        'アプリケーション タイトル
        If My.Application.Info.Title <> "" Then
            ' The title is used as is; only an empty title triggers the fallback to the assembly
            ' name.
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            'アプリケーション タイトルがない場合は、拡張子なしのアプリケーション名を使用します
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        'バージョン情報
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        '著作権情報
        Copyright.Text = My.Application.Info.Copyright
    End Sub

End Class
