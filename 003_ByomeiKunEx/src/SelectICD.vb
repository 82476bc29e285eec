' Shows a dialog listing candidate ICD10 codes for the management code in g_kanriCode and passes
' the user's pick back through globals. On load, g_DBLib.GetCandidatePluralICD fills ListView1
' with one row per candidate, holding the entry name and the ICD10 code. Choosing a row with the
' button or by double-click writes g_strICD10 and g_strEntryName and sets g_DiaFlg to True before
' closing. Callers should read those globals only when the flag is True. Clicking a column header
' sorts by it and toggles the direction, and a context menu copies the selected row.
Imports DispackExStruct
Public Class SelectICD
    ''' <summary>
    ''' Starts at 0, so a first click on column 0 takes the same-column branch and sets m_Convert
    ''' from False to True.
    ''' </summary>
    Private m_CurrentColumn As Integer

    ''' <summary>
    ''' Direction flag handed to ListViewItemComparer, and it is always True on the first click of a
    ''' newly chosen column.
    ''' </summary>
    Private m_Convert As Boolean

    Private Sub SelectICD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Grid lines appear only when the setting is exactly 1.
            If g_intICDSelectGrid = 1 Then
                ListView1.GridLines = True
            Else
                ListView1.GridLines = False
            End If

            ' On RETERR the form stays open with an empty list, and g_DiaFlg is False so the
            ' caller ignores it.
            If GetCandidatepluralICD(g_kanriCode) = RETERR Then
                g_DiaFlg = False

                Me.Cursor = Cursors.Arrow
                Return
            End If

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception

            Me.Cursor = Cursors.Arrow

            ShowMessage("APP800041")

            g_DiaFlg = False

            Me.Cursor = Cursors.Arrow

            Me.Close()

        End Try

    End Sub

    Private Function GetCandidatepluralICD(kanriCode As String) As Short

        Dim lngRtn As Integer

        Dim StructCandidate() As StructCandidatePluralICD

        Dim i As Integer

        Dim result As System.Collections.ArrayList

        Dim lvwitem As ListViewItem

        Const paramError As String = "APP100041"

        ' The default is RETOK, so an exception from the database call below shows its message and
        ' still returns RETOK.
        GetCandidatepluralICD = RETOK

        If kanriCode Is Nothing OrElse kanriCode = "" Then

            ShowMessage(paramError)

            GetCandidatepluralICD = RETERR

            Exit Function

        End If

        result = New System.Collections.ArrayList

        Try

            ' 手動でICD10に変換する(複数候補) データ取得処理呼び出し
            lngRtn = g_DBLib.GetCandidatePluralICD(kanriCode, result)

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical, m_msgbox_title)
            Exit Function
        End Try

        ' A nonzero return code is itself used as the message id.
        If lngRtn <> 0 Then

            ShowMessage(CStr(lngRtn))
            GetCandidatepluralICD = RETERR

            Exit Function

        End If

        ' No results counts as success, leaving the list empty.
        If result.Count = 0 Then
            GetCandidatepluralICD = RETOK
            Exit Function
        End If
        ' Only the first element is used, and it must be an array of StructCandidatePluralICD.
        ' Otherwise CType throws, and the error reaches the load handler's Catch, which shows
        ' APP800041 and closes.
        StructCandidate = CType(result(0), StructCandidatePluralICD())

        If StructCandidate Is Nothing OrElse StructCandidate.Length = 0 Then
            GetCandidatepluralICD = RETOK
            Exit Function
        End If

        For i = 0 To StructCandidate.Length - 1

            lvwitem = ListView1.Items.Add(StructCandidate(i).entryname)
            ' Name holds the candidate's array index as text, for example "0" or "1".
            lvwitem.Name = CStr(i)
            lvwitem.SubItems.Add(StructCandidate(i).icd10)
            SetListViewItemBackColor(lvwitem, i)
        Next i

    End Function

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Clicking column 1 three times sets m_Convert to True, then False, then True again.
        If e.Column = m_CurrentColumn Then

            If m_Convert Then

                m_Convert = False

                ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)

            Else

                m_Convert = True

                ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)

            End If

        Else

            m_Convert = True

            m_CurrentColumn = e.Column

            ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)

        End If

    End Sub

    Private Sub ButtonSelect_Click(sender As Object, e As EventArgs) Handles ButtonSelect.Click

        If ListView1.SelectedItems.Count = 0 Then
            ShowMessage("APP300001")
            Exit Sub
        End If

        ' SubItems(1) is the ICD10 column and SubItems(0) is the entry name, in the order
        ' GetCandidatepluralICD added them.
        g_strICD10 = ListView1.SelectedItems(0).SubItems(1).Text
        g_strEntryName = ListView1.SelectedItems(0).SubItems(0).Text

        g_DiaFlg = True

        Me.Close()

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick

        ' FocusedItem is used here because a double-click lands on the item it focuses.
        g_strICD10 = ListView1.FocusedItem.SubItems(1).Text
        g_strEntryName = ListView1.FocusedItem.SubItems(0).Text

        g_DiaFlg = True

        Me.Close()

    End Sub

    Private Sub CopyMenuItem_Click(sender As Object, e As EventArgs) Handles CopyMenuItem.Click

        Dim strCopyText As String
        'NOTE: Itemsコレクションが空の時にItemをしていすると例外が発生する
        '     FocusedItemは、MultiSelectがTrueの時、複数選択されていても最後にしていされた項目を返す
        '     SelectedItemsコレクションは、選択されている項目がない時、要素数が0(Count = 0)になるだけなので安全
        Dim selected As System.Windows.Forms.ListView.SelectedListViewItemCollection = ListView1.SelectedItems
        strCopyText = ""
        ' Copies "entryname,icd10" from the first selected row.
        If selected.Count > 0 Then
            strCopyText = selected(0).SubItems(0).Text & "," & selected(0).SubItems(1).Text
        End If
        'クリップボードにコピーする
        On Error Resume Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(strCopyText)
        Err.Clear()

    End Sub
End Class
