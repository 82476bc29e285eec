''' <summary>
''' Runs a single blocking DevelopmentTool call on a DispackExWrap.BasicAccessWrap object as soon as
''' the dialog loads. It passes source and destination table paths from My.Settings, plus the
''' folders and version entered on MainForm. A wait cursor is shown during the call. The returned
''' code is written back to MainForm.iRet and MainForm.result before the dialog closes itself. On an
''' exception, MainForm.succeeded is set False, the dialog closes and an error box shows Err.Number.
''' </summary>
Public Class DialogProgress
    Dim bInit As Boolean

    Private Sub DialogProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = My.Application.Info.Title & " Ver." & My.Application.Info.Version.ToString

        'KMM本体のオブジェクト生成
        Dim KMM As New DispackExWrap.BasicAccessWrap

        Dim iRet As Integer
        ' DoEvents lets the wait cursor be painted before the call blocks the UI thread.
        Me.Cursor = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Try
            ' Remove(0, 1) drops the first character of three settings values, and an empty value
            ' there throws, which ends in the Catch. The two folder paths have each backslash
            ' doubled, so C:\in is passed as C:\\in.
            iRet = KMM.DevelopmentTool(My.Settings.展開元病名基本テーブル, _
                                       My.Settings.展開元病名補助テーブル, _
                                       My.Settings.展開元修飾語Index, _
                                       My.Settings.展開元修飾語詳細, _
                                       My.Settings.展開元索引テーブル, _
                                       My.Settings.展開元合成語ICD情報, _
                                       My.Settings.展開元代替ICD情報, _
                                       My.Settings.展開元ICD見出し情報, _
                                       My.Settings.コピー元ICD5桁目情報.Remove(0, 1), _
                                       My.Settings.展開元ICD_2013見出し情報, _
                                       My.Settings.コピー元ICD_2013_5桁目情報.Remove(0, 1), _
                                       My.Settings.コピー元異体字辞書, _
                                       My.Settings.展開済病名Index, _
                                       My.Settings.展開済病名詳細, _
                                       My.Settings.展開済修飾語Index, _
                                       My.Settings.展開済修飾語詳細, _
                                       My.Settings.展開済索引Index, _
                                       My.Settings.展開済合成語ICD情報, _
                                       My.Settings.展開済代替ICD情報, _
                                       My.Settings.展開済ICD見出し, _
                                       My.Settings.コピー先ICD5桁目情報.Remove(0, 1), _
                                       My.Settings.展開済ICD_2013見出し, _
                                       My.Settings.コピー先ICD_2013_5桁目情報, _
                                       My.Settings.コピー先異体字辞書, _
                                       Replace(MainForm.TextSelectFolder.Text, "\", "\\"), _
                                       Replace(MainForm.TextSelectOutputFolder.Text, "\", "\\"), _
                                       MainForm.TextVersion.Text)

            Cursor.Current = Cursors.Arrow
            Application.DoEvents()

            MainForm.iRet = iRet
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            MainForm.succeeded = False

            ' If the call itself threw, iRet was never assigned and still holds 0.
            MainForm.iRet = iRet

            Me.Cursor = Cursors.Arrow

            Me.Cursor = Cursors.Arrow
            ' The dialog is closed before the message box appears.
            Me.Close()

            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical, m_msgbox_title)

            ' Skips setting MainForm.result, so on failure only iRet and succeeded are changed.
            Exit Sub
        End Try

        MainForm.result = iRet

        Me.Close()

        'オブジェクトの破棄
        KMM = Nothing

    End Sub

End Class
