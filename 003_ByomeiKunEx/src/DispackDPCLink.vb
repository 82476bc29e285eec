''' <summary>
''' Finds the path of an application executable and returns it, or an empty string when none is
''' chosen. The path stored in settings is used first if that file exists. Otherwise the shared
''' progress dialog is shown while every fixed drive is walked recursively for files matching the
''' configured file name. Any matches are added to a MainForm list shown as a modal dialog. The
''' first selected item is returned only if g_DiaFlg is True afterwards. The walk polls the dialog's
''' cancelsearch flag, and a cancel empties the results, so a cancelled search is reported as not
''' found.
''' </summary>
Public Class disPackDPCLink
    Private mform As New MainForm
    Private pdialog As New DialogProgress
    Public Function SetLink() As String
        Dim fileList As New List(Of String)
        Dim returnApppath As String

        Dim apppath As String = My.Settings.デフォルトふくろうくんインストール先

        returnApppath = ""

        ' 既にデフォルトインストール先の情報があればそれを採用する
        If IsExistFile(apppath) = True Then
            MsgBox(My.Resources.Resources.SucApplyLink & vbNewLine & apppath, MsgBoxStyle.Information, m_msgbox_title)
            returnApppath = apppath
        Else
            pdialog.Show()
            ' DoEvents lets the dialog paint before the search occupies the UI thread.
            Application.DoEvents()

            Application.DoEvents()
            fileList = FindFiles()
            pdialog.Close()

            ' ファイルが見つからなかったら終了
            If fileList.Count = 0 Then
                MsgBox(My.Resources.Resources.ErrNotFoundDPCApp, MsgBoxStyle.Information, m_msgbox_title)
            Else
                CreateList(mform, fileList)

                ' Reset so that a True left over from an earlier dialog is not taken as a
                ' selection.
                g_DiaFlg = False
                mform.ShowDialog()

                If g_DiaFlg = True Then
                    apppath = mform.ListContent.SelectedItems(0).Text
                    MsgBox(My.Resources.Resources.SucApplyLink & vbNewLine & mform.ListContent.SelectedItems(0).Text, MsgBoxStyle.Information, m_msgbox_title)
                    returnApppath = apppath
                End If
            End If
        End If

        Return returnApppath
    End Function

    Private Sub CreateList(mform As MainForm, apppaths As List(Of String))
        For i As Integer = 0 To apppaths.Count - 1
            mform.ListContent.Items.Add(apppaths(i))
        Next i
    End Sub

    Private Function IsExistFile(apppath As String) As Boolean
        Dim exists As Boolean = True

        If System.IO.File.Exists(apppath) = False Then
            exists = False
        End If

        Return exists
    End Function

    Private Function FindFiles() As List(Of String)
        Dim fileList As New List(Of String)
        Dim appname As String

        FindFiles = fileList

        appname = My.Settings.ふくろうくんファイル名

        'ハードディスクがあるか調べる
        For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            ' The flag is checked before each drive, and a cancel clears every match found so far.
            If pdialog.cancelsearch = True Then
                fileList.Clear()
                Exit For
            End If

            If d.DriveType = System.IO.DriveType.Fixed Then
                FindFile(d.Name, fileList, appname)
            End If
        Next

        FindFiles = fileList
    End Function

    Private Sub FindFile(ByVal dir As String, ByVal lists As List(Of String), ByVal appname As String)
        Dim di As New System.IO.DirectoryInfo(dir)
        Dim fns() As String
        Dim fn As String
        Dim dns() As String
        Dim dn As String

        ' Showing the current folder and pumping messages here is what lets a Cancel click reach
        ' cancelsearch during the walk.
        pdialog.LabelDir.Text = dir

        Application.DoEvents()
        ' Any exception, such as a denied folder, silently ends this folder's search. Files
        ' already added are kept, and the caller carries on with the next sibling folder.
        Try
            ' appname acts as a search pattern for this folder only, and the recursion below
            ' covers the subfolders.
            fns = System.IO.Directory.GetFiles(dir, appname)

            For Each fn In fns
                If pdialog.cancelsearch = True Then
                    lists.Clear()
                    Exit Sub
                End If

                lists.Add(fn)
            Next

            dns = System.IO.Directory.GetDirectories(dir)
            For Each dn In dns
                ' リンクのフォルダはたどらない(循環するため)
                If (System.IO.File.GetAttributes(dn) And System.IO.FileAttributes.ReparsePoint) <> 0 Then Continue For
                FindFile(dn, lists, appname)
                ' After each recursive call the flag is checked again, so a cancel unwinds every
                ' level and leaves the list empty.
                If pdialog.cancelsearch = True Then
                    lists.Clear()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

End Class
