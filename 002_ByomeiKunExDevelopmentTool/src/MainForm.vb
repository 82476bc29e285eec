' Unpacks a set of source data files from a chosen folder into an output folder. The two folder
' paths are restored from application settings on load, and only the save-and-quit button writes
' them back. Pressing start first checks the inputs. IsExists then confirms that the source folder
' holds every required file and subfolder and that the output folder exists, and IsEmptyDirectory
' clears earlier output once the user agrees. Only after all of that does the modal progress
' dialog open. When the dialog closes, the public fields result and iRet decide whether a failure
' message or the start and end times are shown.
Imports System.IO
Imports Microsoft.Win32
Public Class MainForm
    Dim retDirectory As Int16
    ''' <summary>
    ''' Read by ButtonStart_Click after the progress dialog closes, where any nonzero value is
    ''' treated as failure. This form never assigns it.
    ''' </summary>
    Public result As Integer
    ''' <summary>
    ''' Error number read only when result is nonzero. The values 500001 to 500003 map to their own
    ''' messages, and any other value is shown as a raw number after the E1 setting text.
    ''' </summary>
    Public iRet As Integer
    Public succeeded As Boolean

    ''' <summary>
    ''' Puts the last saved folders back into the text boxes, so a repeat run needs no browsing.
    ''' </summary>
    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '画面タイトル
        Me.Text = My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString
        '「展開元フォルダ」に前回起動時に使用したフォルダを表示
        TextSelectFolder.Text = My.Settings.展開元ディレクトリ
        '「展開先フォルダ」に前回起動時に使用したフォルダを表示
        TextSelectOutputFolder.Text = My.Settings.展開先ディレクトリ
        LabelSelectFolder.Text = My.Resources.SelectFolder
        LabelSelectOutputFolder.Text = My.Resources.SelectOutputFolder
        LabelInputVersion.Text = My.Resources.InputVersion


    End Sub

    ''' <summary>
    ''' The dialog opens at whatever the text box holds, and the text changes only on OK, so
    ''' cancelling keeps the old value.
    ''' </summary>
    Private Sub ButtonSelectFolder_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelectFolder.Click
        'テキストボックスの値をフォルダダイアログ戸表示
        SelectFolder.SelectedPath = TextSelectFolder.Text
        '新規フォルダは作成不可
        SelectFolder.ShowNewFolderButton = False
        'ダイアログ表示
        SelectFolder.Description = My.Resources.SelectFolder
        If System.Windows.Forms.DialogResult.OK = SelectFolder.ShowDialog() Then
            TextSelectFolder.Text = SelectFolder.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Works like the source picker, except the dialog offers a new-folder button, so an output
    ''' folder can be created from inside it.
    ''' </summary>
    Private Sub ButtonSelectOutputFolder_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelectOutputFolder.Click
        'テキストボックスの値をフォルダダイアログ戸表示
        SelectOutputFolder.SelectedPath = TextSelectOutputFolder.Text
        '新規フォルダは作成可
        SelectOutputFolder.ShowNewFolderButton = True
        'ダイアログ表示
        SelectOutputFolder.Description = My.Resources.SelectOutputFolder
        If System.Windows.Forms.DialogResult.OK = SelectOutputFolder.ShowDialog() Then
            TextSelectOutputFolder.Text = SelectOutputFolder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Saves both paths as typed, even if empty or nonexistent. ButtonQuit closes without saving,
    ''' so edits made this session are kept only through this button.
    ''' </summary>
    Private Sub ButtonSaveQuit_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSaveQuit.Click
        '展開元ディレクトリを記録
        My.Settings.展開元ディレクトリ = TextSelectFolder.Text
        '展開先ディレクトリを記録
        My.Settings.展開先ディレクトリ = TextSelectOutputFolder.Text
        '設定を保存
        My.Settings.Save()
        '終了
        Me.Close()

    End Sub

    Private Sub ButtonQuit_Click(sender As System.Object, e As System.EventArgs) Handles ButtonQuit.Click
        '終了
        Me.Close()

    End Sub
    ''' <summary>
    ''' Returns True when the output folder can be used: either none of the known output entries is
    ''' present, or the user agreed to overwrite and every deletion succeeded. It returns False if
    ''' the user answers No or any deletion throws. Entries deleted before a failure stay deleted.
    ''' </summary>
    Private Function IsEmptyDirectory() As Boolean
        ' This local shadows the form's public result field, so this check never changes the value
        ' ButtonStart_Click reads after the progress dialog. It starts at 0 and becomes 1 on the
        ' first entry found.
        Dim result As Short
        Dim Retvalue As Boolean = True

        Dim path As String = TextSelectOutputFolder.Text

        ' 文字列の末尾が"\"の場合
        If path.Chars(path.Length - 1) = "\" Then path = path.Remove(path.Length - 1)

        ' The chain stops at the first entry found, since one hit is enough to trigger the prompt.
        ' The fifth-digit entry is tested as a directory, and its setting is appended to the path
        ' with no separator added.
        If System.IO.File.Exists(path & "\" & My.Settings.展開済病名Index) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済病名詳細) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済索引Index) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済代替ICD情報) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済ICD見出し) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.コピー先異体字辞書) Then
            result = 1
        ElseIf System.IO.Directory.Exists(path & My.Settings.コピー先ICD5桁目情報) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済非標準病名) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済修飾語Index) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済修飾語詳細) Then
            result = 1
        ElseIf System.IO.File.Exists(path & "\" & My.Settings.展開済合成語ICD情報) Then
            result = 1
        End If

        If result = 1 Then
            If MsgBoxResult.No = MsgBox(My.Resources.ErrAlreadyExist, vbQuestion + vbYesNo, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString) Then
                'いいえ
                Retvalue = False
            Else
                ' Each entry is deleted only if present, so a partial earlier output is handled
                ' too. Folders are removed with their contents. The 2013 heading file and 2013
                ' fifth-digit folder are also deleted here, but the detection above does not test
                ' them, so they go only when another entry triggered the prompt.
                Try
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済病名Index) Then
                        Kill(path & "\" & My.Settings.展開済病名Index)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済病名詳細) Then
                        Kill(path & "\" & My.Settings.展開済病名詳細)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済索引Index) Then
                        Kill(path & "\" & My.Settings.展開済索引Index)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済代替ICD情報) Then
                        Kill(path & "\" & My.Settings.展開済代替ICD情報)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済ICD見出し) Then
                        Kill(path & "\" & My.Settings.展開済ICD見出し)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.コピー先異体字辞書) Then
                        Kill(path & "\" & My.Settings.コピー先異体字辞書)

                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済非標準病名) Then
                        Kill(path & "\" & My.Settings.展開済非標準病名)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済修飾語Index) Then
                        Kill(path & "\" & My.Settings.展開済修飾語Index)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済修飾語詳細) Then
                        Kill(path & "\" & My.Settings.展開済修飾語詳細)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済合成語ICD情報) Then
                        Kill(path & "\" & My.Settings.展開済合成語ICD情報)
                    End If
                    If System.IO.Directory.Exists(path & My.Settings.コピー先ICD5桁目情報) Then
                        System.IO.Directory.Delete(path & My.Settings.コピー先ICD5桁目情報, True)
                    End If
                    If System.IO.File.Exists(path & "\" & My.Settings.展開済ICD_2013見出し) Then
                        Kill(path & "\" & My.Settings.展開済ICD_2013見出し)
                    End If
                    If System.IO.Directory.Exists(path & "\" & My.Settings.コピー先ICD_2013_5桁目情報) Then
                        System.IO.Directory.Delete(path & "\" & My.Settings.コピー先ICD_2013_5桁目情報, True)
                    End If
                Catch ex As Exception
                    ' Any failure from Kill or Directory.Delete lands here, and the entries after
                    ' the failing one are not attempted.
                    MsgBox(My.Resources.ErrNotPermitt, vbCritical, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
                    Retvalue = False
                End Try
            End If
        End If

        Return Retvalue

    End Function

    ''' <summary>
    ''' 指定されたディレクトリの存在チェック
    ''' </summary>
    ''' <param name="target">ディレクトリ</param>
    ''' <returns>存在=true/非存在=False</returns>
    ''' <remarks>対象ディレクトリ存在しない場合、エラーメッセージを表示する</remarks>
    Private Function IsExistDirectory(ByVal target As String) As Boolean
        ' The message code depends on an exact string match with the source text box: a match
        ' picks APP500001, anything else APP500002. If both boxes hold the same text, the
        ' output-folder check also reports APP500001.
        If target = TextSelectFolder.Text Then
            If Not System.IO.Directory.Exists(target) Then
                ShowMessage("APP500001")
                Return False
            End If
        Else
            If Not System.IO.Directory.Exists(target) Then
                ShowMessage("APP500002")
                Return False
            End If

        End If
        Return True

    End Function

    ''' <summary>
    ''' 指定されたファイルの存在チェック
    ''' </summary>
    ''' <param name="target">ディレクトリ名＋ファイル名</param>
    ''' <returns>存在=true/非存在=False</returns>
    ''' <remarks>対象ディレクトリ存在しない場合、エラーメッセージを表示する<remarks>
    Private Function IsExistFile(ByVal target As String) As Boolean
        ' Shows the full missing path in quotes, so the user sees which required file is absent.
        If Not System.IO.File.Exists(target) Then
            MsgBox("""" & target & """が見つかりません", vbCritical, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' 指定されたICD5桁目情報の存在チェック
    ''' </summary>
    ''' <param name="target">ディレクトリ名</param>
    ''' <returns>存在=true/非存在=False</returns>
    ''' <remarks>対象ディレクトリ存在しない場合、エラーメッセージを表示する<remarks>
    Private Function IsExistDirectoryICD5(ByVal target As String) As Boolean
        ' Same report as IsExistFile, but the target is tested as a folder.
        If Not System.IO.Directory.Exists(target) Then
            MsgBox("""" & target & """が見つかりません", vbCritical, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' 展開元ディレクトリの存在チェック
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>ディレクトリと必要なファイルの存在をチェックする
    ''' いずれも存在しない場合はFalseを返し、メッセージを表示する</remarks>
    Private Function IsExists() As Boolean
        ' Exit Function returns the Boolean default, False, so each failed check ends the method
        ' after its own message. Only the first missing item is reported.
        Dim path As String

        path = TextSelectFolder.Text
        ' 文字列の末尾が"\"の場合
        If path.Chars(path.Length - 1) = "\" Then path = path.Remove(path.Length - 1)

        ' Passes the raw text rather than the trimmed path, so the equality test in
        ' IsExistDirectory matches and picks the source-folder message.
        If Not IsExistDirectory(TextSelectFolder.Text) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元病名基本テーブル) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元病名補助テーブル) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元索引テーブル) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元代替ICD情報) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元ICD見出し情報) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.コピー元異体字辞書) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元修飾語Index) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元修飾語詳細) Then Exit Function
        If Not IsExistFile(path & "\" & My.Settings.展開元合成語ICD情報) Then Exit Function
        ' The folder setting is appended to the trimmed path with no separator added, as in
        ' IsEmptyDirectory.
        If Not IsExistDirectoryICD5(path & My.Settings.コピー元ICD5桁目情報) Then Exit Function
        ' The output folder is checked last, after every source item. Its raw text gives the
        ' output message code unless both boxes hold the same text.
        If Not IsExistDirectory(TextSelectOutputFolder.Text) Then Exit Function

        Return True

    End Function
    ''' <summary>
    ''' 展開開始ボタン押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonStart_Click(sender As System.Object, e As System.EventArgs) Handles ButtonStart.Click
        ' Now1 is taken after input validation but before IsExists and the overwrite prompt. The
        ' reported start time therefore includes the existence checks and any time the user spends
        ' answering.
        Dim Now1 As DateTime
        Dim Now2 As DateTime

        ' Only the failure branch clears succeeded, so the completion message appears only on success.
        succeeded = True
        ' These checks guarantee non-empty paths for the backslash trimming in IsExists and
        ' IsEmptyDirectory. The version text must be 1 to 100 characters, so 101 characters is
        ' rejected.
        If TextSelectFolder.TextLength = 0 Then
            MsgBox(My.Resources.SelectFolder, vbInformation, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Exit Sub
        End If
        If TextSelectOutputFolder.TextLength = 0 Then
            MsgBox(My.Resources.SelectOutputFolder, vbInformation, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Exit Sub
        End If
        If TextVersion.TextLength = 0 Then
            MsgBox(My.Resources.InputVersion, vbInformation, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Exit Sub
        End If
        If TextVersion.TextLength > 100 Then
            MsgBox(My.Resources.ErrVersionTooLong, vbInformation, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
            Exit Sub
        End If
        Now1 = Now
        If IsExists() = False Then Exit Sub
        If IsEmptyDirectory() = False Then Exit Sub
        ' ShowDialog blocks until the progress dialog closes, so result and iRet are read only
        ' after it ends.
        DialogProgress.ShowDialog()
        System.Windows.Forms.Application.DoEvents()
        DialogProgress.Close()

        ' With result 1 and iRet 500002, message 500002 is shown. With iRet 12, the E1 setting
        ' text appears with 12 on the next line. Exit Sub skips the completion report.
        If result <> 0 Then
            succeeded = False

            Select Case iRet

                Case 500001
                    ShowMessage("500001")
                Case 500002
                    ShowMessage("500002")
                Case 500003
                    ShowMessage("500003")
                Case Else
                    MsgBox(My.Settings("E1").ToString + vbNewLine + CStr(iRet), MsgBoxStyle.Critical, m_msgbox_title)
            End Select
            Exit Sub
        End If

        ' The end time is taken after the dialog closes, so the report spans validation, the
        ' overwrite prompt and the whole unpacking.
        Now2 = Now
        If succeeded Then
            MsgBox("展開が終了しました" + vbNewLine + "　開始：" + Now1.ToString + vbNewLine + "　終了：" + Now2.ToString, vbInformation, My.Application.Info.Title + " Ver." + My.Application.Info.Version.ToString)
        End If

    End Sub
End Class
