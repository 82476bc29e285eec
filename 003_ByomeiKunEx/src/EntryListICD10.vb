' Lets the user browse a three-level ICD-10 heading tree through three combo boxes: chapter, then
' category range, then subcategory. The user then picks a disease from a grouped list built with
' one g_DBLib.SearchDisease call per code under the chosen subcategory. Load fetches the whole
' tree once into the shared g_ICDEntryChapter and finds the entries that contain the incoming
' g_strICD10. It then fills the levels in order through GetICDEntryMacrotaxonomy,
' GetICDEntrySubdivisions and GetICDEntryName. The combo change handlers replay the lower part of
' that chain, and m_Load keeps them idle until loading ends. Found diseases pile up in the shared
' g_ICDEntrySDiseaseResult, and each list row's Name is its index there; the selection handlers
' use it to write g_kanriCode, g_strICD10 and g_DiaFlg before closing.
Imports DispackExStruct

Public Class EntryListICD10
  ''' <summary>
  ''' Orders the ListViewGroup objects for Array.Sort in SetGroups, using only their Header text.
  ''' </summary>
  Private Class ListViewGroupSorter
    Implements System.Collections.IComparer

    Private order As SortOrder

    Public Sub New(ByVal theOrder As SortOrder)
      order = theOrder
    End Sub

    ''' <summary>
    ''' Header texts are compared with String.Compare. Any order other than Ascending, including
    ''' None, flips the sign. For example, headers "B" and "A" give 1 when ascending and -1
    ''' otherwise, so the groups come out descending.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      Dim result As Integer = String.Compare( _
          CType(x, ListViewGroup).Header, _
          CType(y, ListViewGroup).Header)

      If order = SortOrder.Ascending Then
        Return result
      Else
        Return -result
      End If
    End Function
  End Class

  ''' <summary>
  ''' Holds one Hashtable per list column, mapping sub-item text to its ListViewGroup. It is rebuilt
  ''' each time the list is refilled and must exist before SetGroups reads it.
  ''' </summary>
  Private groupTables() As Hashtable
  Private groupColumn As Integer = 0

  ''' <summary>
  ''' These hold the texts and codes of the chapter, category range and subcategory that contain
  ''' g_strICD10, found during Load. Each text uses the same format as the items of its combo, so
  ''' assigning it to Text shows the matching entry.
  ''' </summary>
  Private m_Chapter As String
  Private m_BigKb As String
  Private m_LitKb As String
  Private m_Chaptercd As String
  Private m_BigKbcdF As String
  Private m_BigKbcdT As String
  ''' <summary>
  ''' This is False while Load runs, so the combo handlers stay idle. It is also passed as flg,
  ''' which decides whether the lower combos jump to their first item.
  ''' </summary>
  Private m_Load As Boolean
  ''' <summary>
  ''' These are the subcategory and category arrays now listed in ComboBox2 and ComboBox1, in item
  ''' order, so each combo's SelectedIndex indexes them directly.
  ''' </summary>
  Private m_StructL As StructICDEntryMember()
  Private m_StructB As StructICDEntryMember()
  Private m_icd10Code As String = String.Empty
  Private m_kanriCode As String = String.Empty
  ''' <summary>
  ''' The view type decides which heading query runs, which first argument goes to SearchDisease and
  ''' which code field a pick copies into g_strICD10.
  ''' </summary>
  Private m_viewType As ViewType

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 初期処理
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
#Region "New"
  Friend Sub New(viewType As ViewType, icd10Code As String, kanriCode As String)
    '（必須）継承元クラスのコンストラクタ呼び出し
    '他のコードは InitializeComponent() 呼出しの後に追加してください。

    InitializeComponent()

    ' The ICD-10 code and management code are kept in fields, but Load and Activated read the
    ' shared globals instead.
    m_icd10Code = icd10Code
    m_kanriCode = kanriCode
    m_viewType = viewType
  End Sub
#End Region

#Region "Activated"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : Activated処理
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/10/27
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub EntryListICD10_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    Dim strName As String

    ' Reselects the row whose disease has the management number held in g_kanriCode, stopping at
    ' the first match.
    For i As Integer = 0 To ListViewICDEntryList.Items.Count - 1
      strName = ListViewICDEntryList.Items(i).Name
      ' AndAlso skips rows named "Title..." before CInt runs, because those header-only rows carry
      ' no numeric index into g_ICDEntrySDiseaseResult.
      If strName.IndexOf("Title") < 0 AndAlso g_ICDEntrySDiseaseResult(CInt(strName)).diseasemanagementnumber = g_kanriCode Then
        ListViewICDEntryList.Items(i).Focused = True
        ListViewICDEntryList.Items(i).Selected = True
        ' EnsureVisible scrolls the list so the reselected row is on screen even when it lies far
        ' down a long list.
        ListViewICDEntryList.Items(i).EnsureVisible()
        Exit For
      End If
    Next

    ' Focus goes to the list whether or not a row matched, so the arrow keys work at once.
    ListViewICDEntryList.Focus()
  End Sub
#End Region

#Region "FormClosed"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 終了処理
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub EntryListICD10_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Drops the local arrays and the shared heading and result arrays, so the next time the dialog
    ' opens it queries the database again.
    m_StructL = Nothing
    m_StructB = Nothing
    g_ICDEntryChapter = Nothing
    g_ICDEntrySDiseaseResult = Nothing
  End Sub
#End Region

#Region "EntryListICD10_Load"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 病名付番検索画面をロードする
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub EntryListICD10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      ' m_Load stays False until the end of loading, so the combo Text assignments and index
      ' changes made here do not trigger reloads.
      m_Load = False
      m_StructL = Nothing
      Me.Cursor = Cursors.WaitCursor

      ' Only this failure returns without calling Close, which leaves the form open with no
      ' chapters listed. GetICDEntryChapter has already shown the message.
      If GetICDEntryChapter() = RETERR Then
        g_DiaFlg = False
        Me.Cursor = Cursors.Arrow
        Exit Sub
      End If

      ' Grid lines are drawn only when the setting equals 1.
      If g_intICD10ListGrid = 1 Then
        ListViewICDEntryList.GridLines = True
      Else
        ListViewICDEntryList.GridLines = False
      End If

      ' Only when the group-view setting is "0" do the column widths and titles come from
      ' settings, and the header is made non-clickable.
      If g_strGroupView.Equals("0") Then
        ListViewICDEntryList.Columns(0).Width = g_intICDColumn01
        ListViewICDEntryList.Columns(1).Width = g_intICDColumn02
        ListViewICDEntryList.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ListViewICDEntryList.Columns(0).Text = g_strICDTitle01
        ListViewICDEntryList.Columns(1).Text = g_strICDTitle02
      End If

      m_Chapter = ""
      ' With an empty g_strICD10, only the chapter combo is filled and the user starts from
      ' scratch; m_Load still becomes True.
      If g_strICD10 <> "" Then
        Dim i, j, k As Integer
        Dim structB() As StructICDEntryMember
        Dim structL() As StructICDEntryMember

        ' Walks every chapter's category ranges to find the one that contains the incoming code.
        For i = 0 To g_ICDEntryChapter.Length - 1
          structB = Nothing
          structB = g_ICDEntryChapter(i).macrotaxonomy
          For j = 0 To structB.Length - 1
            ' The first three characters are compared as strings against each range. For example,
            ' "J189" gives "J18", which lies in a range "J09" to "J18". A code shorter than three
            ' characters makes Substring throw, and the outer Catch reports that.
            If g_strICD10.Substring(0, 3) >= structB(j).from And g_strICD10.Substring(0, 3) <= structB(j).To Then
              m_Chapter = g_ICDEntryChapter(i).chapter & " " & g_ICDEntryChapter(i).entryname
              m_Chaptercd = g_ICDEntryChapter(i).chapter
              m_BigKb = structB(j).from & "－" & structB(j).To & " " & structB(j).entryname
              m_BigKbcdF = structB(j).from
              m_BigKbcdT = structB(j).To
              structL = structB(j).lowrankingmember
              For k = 0 To structL.Length - 1
                ' IndexOf returning 0 means the subcategory code is a prefix of the incoming code,
                ' as "J18" is of "J189". When no subcategory matches, m_LitKb keeps its old text.
                If g_strICD10.IndexOf(structL(k).from) = 0 Then
                  m_LitKb = structL(k).from & " " & structL(k).entryname
                  Exit For
                End If
              Next
              ' Stops at the first matching range; the check on m_Chapter below then ends the
              ' chapter loop too.
              Exit For
            End If
          Next
          If m_Chapter <> "" Then
            Exit For
          End If
        Next

        ' When no range matched, m_Chaptercd is still unset. The chapter lookup below then fails,
        ' and the form closes with g_DiaFlg False.
        ComboChapter.Text = m_Chapter
        ' m_Load is False here, so ComboBox1 keeps the m_BigKb text instead of being forced to its
        ' first item.
        If GetICDEntryMacrotaxonomy(m_Chaptercd, m_Load) <> RETOK Then
          g_DiaFlg = False
          Me.Cursor = Cursors.Arrow
          Close()
          Exit Sub
        End If

        ComboBox1.Text = m_BigKb
        If GetICDEntrySubdivisions(m_Chaptercd, m_BigKbcdF, m_BigKbcdT, m_Load) <> RETOK Then
          g_DiaFlg = False
          Me.Cursor = Cursors.Arrow
          Close()
          Exit Sub
        End If

        ComboBox2.Text = m_LitKb
        ' The full incoming code is passed. Because m_Load is still False, GetICDEntryName picks
        ' the subcategory by prefix, the same way as above.
        If GetICDEntryName(m_Chaptercd, m_BigKbcdF, m_BigKbcdT, g_strICD10) <> RETOK Then
          g_DiaFlg = False
          Me.Cursor = Cursors.Arrow
          Close()
          Exit Sub
        End If

        ' Rebuilds the group tables and grouping from the rows that GetICDEntryName has just
        ' added.
        If ListViewICDEntryList.Items.Count > 0 AndAlso isRunningXPOrLater Then
          groupTables = New Hashtable(ListViewICDEntryList.Columns.Count) {}
          Dim column As Integer
          For column = 0 To ListViewICDEntryList.Columns.Count - 1
            groupTables(column) = CreateGroupsTable(column)
          Next
          SetGroups(0)
        End If
      End If

      ' From here on, combo changes the user makes reload the lower levels.
      m_Load = True
      Me.Cursor = Cursors.Arrow

    Catch ex As Exception
      ' Any exception during loading lands here. The cursor is restored, g_DiaFlg is cleared and
      ' m_Load stays False, so the combo handlers remain idle.
      Me.Cursor = Cursors.Arrow
      ShowMessage("APP800041")
      g_DiaFlg = False
      m_Load = False
    End Try
  End Sub
#End Region

#Region "GetICDEntryChapter"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : ICD10見出し一覧_章名を取得する
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] 0：正常　-1：異常
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Function GetICDEntryChapter() As Short
    Dim intRet As Integer

    Try
      ' The return value starts as RETOK; each failure path below overwrites it with RETERR before
      ' leaving.
      GetICDEntryChapter = RETOK
      Dim arrResult As New ArrayList
      Dim i As Integer

      Try
        ' Each of the two view types runs its own heading query. Any other view type leaves intRet
        ' at 0 and arrResult empty, and the empty-result check below reports that.
        If m_viewType = ViewType.ICD10_2003 Then
          intRet = g_DBLib.GetICD10EntryNameChapter(arrResult)
        ElseIf m_viewType = ViewType.ICD10_2013 Then
          intRet = g_DBLib.GetICD10_2013EntryNameChapter(arrResult)
        End If
      Catch ex As Exception
        Me.Cursor = Cursors.Arrow
        MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number), MsgBoxStyle.Critical, m_msgbox_title)
        GetICDEntryChapter = RETERR
        Exit Function
      End Try

      ' A nonzero return code is passed to ShowMessage as a message id.
      If intRet <> 0 Then
        ShowMessage(CStr(intRet))
        GetICDEntryChapter = RETERR
        Exit Function
      End If

      If arrResult.Count = 0 Then
        ShowMessage("APP800051")
        GetICDEntryChapter = RETERR
        Exit Function
      End If

      ' The first element of the result holds the whole heading tree as an array. Every later
      ' level is read from its macrotaxonomy and lowrankingmember arrays with no further queries.
      g_ICDEntryChapter = CType(arrResult(0), StructICDEntry())
      If g_ICDEntryChapter Is Nothing OrElse g_ICDEntryChapter.Length = 0 Then
        ShowMessage("APP800051")
        GetICDEntryChapter = RETERR
        Exit Function
      End If

      ' Items are added in array order and in the same "chapter name" format as m_Chapter. So
      ' ComboChapter.SelectedIndex indexes g_ICDEntryChapter, and the Text set in Load matches an
      ' item.
      ComboChapter.Items.Clear()
      For i = 0 To g_ICDEntryChapter.Length - 1
        ComboChapter.Items.Add(g_ICDEntryChapter(i).chapter & " " & g_ICDEntryChapter(i).entryname)
      Next

      GetICDEntryChapter = RETOK

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
      GetICDEntryChapter = RETERR
    End Try
  End Function
#End Region

#Region "GetICDEntryMacrotaxonomy"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : ICD10見出し一覧_大分類項目を取得する
  '+   引数            : [IN]  chapter：章　flg：先頭項目を選択する
  '+   戻り値          : [OUT] 0：正常　-1：異常
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Function GetICDEntryMacrotaxonomy(ByVal chapter As String, ByVal flg As Boolean) As Short
    Try
      GetICDEntryMacrotaxonomy = RETOK
      ' The combo and m_StructB are cleared first, so any failure leaves ComboBox1 empty and
      ' m_StructB Nothing.
      ComboBox1.Items.Clear()
      m_StructB = Nothing
      g_ICDEntryDiseaseResult = Nothing

      Dim i As Integer
      For i = 0 To g_ICDEntryChapter.Length - 1
        If g_ICDEntryChapter(i).chapter = chapter Then
          g_ICDEntryDiseaseResult = g_ICDEntryChapter(i).macrotaxonomy
          Exit For
        End If
      Next

      ' When the loop ends without Exit For, i equals the array length. For example, with 22
      ' chapters and no match, i ends at 22. That case, and a chapter with no categories, both
      ' return RETERR.
      If i = g_ICDEntryChapter.Length OrElse g_ICDEntryDiseaseResult Is Nothing OrElse g_ICDEntryDiseaseResult.Length = 0 Then
        GetICDEntryMacrotaxonomy = RETERR
        Exit Function
      End If

      ' m_StructB is kept in the same order as the ComboBox1 items, so the handlers can map
      ' SelectedIndex to a range.
      m_StructB = g_ICDEntryDiseaseResult
      For i = 0 To g_ICDEntryDiseaseResult.Length - 1
        ComboBox1.Items.Add(g_ICDEntryDiseaseResult(i).from & "－" & g_ICDEntryDiseaseResult(i).To & " " & g_ICDEntryDiseaseResult(i).entryname)
      Next

      ' After loading, flg is True, so the first category is selected and the caller can read
      ' ComboBox1.SelectedIndex at once. The resulting change event does nothing, because
      ' ComboBox1 does not have focus.
      If flg Then
        ComboBox1.SelectedIndex = 0
      End If

      GetICDEntryMacrotaxonomy = RETOK

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
      GetICDEntryMacrotaxonomy = RETERR
    End Try
  End Function
#End Region

#Region "GetICDEntrySubdivisions"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : ICD10見出し一覧_小分類項目を取得する
  '+   引数            : [IN]  chapter：章　strfrom：大分類開始　strto：大分類終了　flg：先頭項目を選択する
  '+   戻り値          : [OUT] 0：正常　-1：異常
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Function GetICDEntrySubdivisions(ByVal chapter As String, ByVal strfrom As String, ByVal strto As String, ByVal flg As Boolean) As Short
    Dim intIndex As Integer

    Try
      GetICDEntrySubdivisions = RETOK
      ' Clears the subcategory combo and the shared result first, so a failed lookup leaves both
      ' empty.
      ComboBox2.Items.Clear()
      g_ICDEntryDiseaseResult = Nothing

      Dim i As Integer
      Dim structB() As StructICDEntryMember = Nothing

      For i = 0 To g_ICDEntryChapter.Length - 1
        If g_ICDEntryChapter(i).chapter = chapter Then
          structB = g_ICDEntryChapter(i).macrotaxonomy
          Exit For
        End If
      Next

      ' The same end-of-loop test as in GetICDEntryMacrotaxonomy catches an unknown chapter or a
      ' chapter with no categories.
      If i = g_ICDEntryChapter.Length OrElse structB Is Nothing OrElse structB.Length = 0 Then
        GetICDEntrySubdivisions = RETERR
        Exit Function
      End If

      For i = 0 To structB.Length - 1
        ' A range is matched only when both its start and end codes equal the arguments.
        If structB(i).from = strfrom And structB(i).To = strto Then
          g_ICDEntryDiseaseResult = structB(i).lowrankingmember
          intIndex = i
          Exit For
        End If
      Next

      If i = structB.Length OrElse g_ICDEntryDiseaseResult Is Nothing OrElse g_ICDEntryDiseaseResult.Length = 0 Then
        GetICDEntrySubdivisions = RETERR
        Exit Function
      End If

      ' m_StructL follows the ComboBox2 item order, so ComboBox2.SelectedIndex indexes it.
      m_StructL = g_ICDEntryDiseaseResult
      For i = 0 To g_ICDEntryDiseaseResult.Length - 1
        ComboBox2.Items.Add(g_ICDEntryDiseaseResult(i).from & " " & g_ICDEntryDiseaseResult(i).entryname)
      Next

      ' Button3 is enabled only when the category's ICD10Flag is neither empty nor "0".
      ' GetICDEntryName later resets the button from the matched subcategory's flag.
      If structB(intIndex).ICD10Flag <> "" AndAlso structB(intIndex).ICD10Flag <> "0" Then
        Button3.Enabled = True
      Else
        Button3.Enabled = False
      End If

      ' As with ComboBox1, flg True selects the first subcategory so callers can read
      ' ComboBox2.SelectedIndex right away.
      If flg Then
        ComboBox2.SelectedIndex = 0
      End If

      GetICDEntrySubdivisions = RETOK

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
      GetICDEntrySubdivisions = RETERR
    End Try
  End Function
#End Region

#Region "GetICDEntryName"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        :  病名付番情報を取得する
  '+   引数            : [IN]  chapter：章　strfrom：大分類開始　strto：大分類終了　ICD10：ICD10コード
  '+   戻り値          : [OUT] 0：正常　-1：異常
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Function GetICDEntryName(ByVal chapter As String, ByVal strfrom As String, ByVal strto As String, ByVal ICD10 As String) As Short
    Dim intIndex As Integer
    Dim intCount As Integer

    Try
      GetICDEntryName = RETOK
      ' The list is cleared up front. intIndex and intCount are locals starting at zero, so row
      ' Names restart at "0" on every call.
      ListViewICDEntryList.Items.Clear()
      g_ICDEntryDiseaseResult = Nothing

      Dim i As Integer
      Dim structB() As StructICDEntryMember = Nothing
      Dim arrResult As ArrayList
      Dim intLength As Integer
      Dim strICD As String
      Dim arrCount As ArrayList
      Dim intRet As Integer
      Dim detail() As StructDiseaseDetail
      Dim idx As Integer
      Dim lvItem As ListViewItem

      For i = 0 To g_ICDEntryChapter.Length - 1
        If g_ICDEntryChapter(i).chapter = chapter Then
          structB = g_ICDEntryChapter(i).macrotaxonomy
          Exit For
        End If
      Next

      ' Same lookups as in GetICDEntrySubdivisions: chapter first, then the category range by both
      ' ends. Either failure returns RETERR with the list empty.
      If i = g_ICDEntryChapter.Length OrElse structB Is Nothing OrElse structB.Length = 0 Then
        GetICDEntryName = RETERR
        Exit Function
      End If

      For i = 0 To structB.Length - 1
        If structB(i).from = strfrom And structB(i).To = strto Then
          g_ICDEntryDiseaseResult = structB(i).lowrankingmember
          Exit For
        End If
      Next

      If i = structB.Length OrElse g_ICDEntryDiseaseResult Is Nothing OrElse g_ICDEntryDiseaseResult.Length = 0 Then
        GetICDEntryName = RETERR
        Exit Function
      End If

      ' From here, structB holds the subcategories of the matched range.
      structB = Nothing
      structB = g_ICDEntryDiseaseResult

      ' After loading, callers pass a subcategory code, so exact equality is used. During Load,
      ' ICD10 is the full incoming code, so a prefix test is used. Either way, the matched
      ' subcategory's child entries become the codes to search, and Button3 follows that
      ' subcategory's flag.
      If m_Load Then
        For i = 0 To structB.Length - 1
          If ICD10 = structB(i).from Then
            g_ICDEntryDiseaseResult = structB(i).lowrankingmember
            If structB(i).ICD10Flag <> "" AndAlso structB(i).ICD10Flag <> "0" Then
              Button3.Enabled = True
            Else
              Button3.Enabled = False
            End If
            Exit For
          End If
        Next
        ' If nothing matched, the first subcategory's children are searched instead, and Button3
        ' keeps its previous state.
        If i = structB.Length Then
          g_ICDEntryDiseaseResult = structB(0).lowrankingmember
        End If
      Else
        For i = 0 To structB.Length - 1
          If ICD10.IndexOf(structB(i).from) = 0 Then
            g_ICDEntryDiseaseResult = structB(i).lowrankingmember
            If structB(i).ICD10Flag <> "" AndAlso structB(i).ICD10Flag <> "0" Then
              Button3.Enabled = True
            Else
              Button3.Enabled = False
            End If
            Exit For
          End If
        Next
        If i = structB.Length Then
          g_ICDEntryDiseaseResult = structB(0).lowrankingmember
        End If
      End If

      structB = Nothing
      ' The shared result array is reset, so row Names always index results from this call only.
      g_ICDEntrySDiseaseResult = Nothing
      arrResult = New ArrayList
      intLength = 0
      ' When the chosen subcategory has no children, intLength stays 0, no search runs and the
      ' list stays empty.
      If g_ICDEntryDiseaseResult IsNot Nothing AndAlso g_ICDEntryDiseaseResult.Length > 0 Then
        intLength = g_ICDEntryDiseaseResult.Length
      End If

      For i = 0 To intLength - 1
        ' Entries with a missing or empty code are skipped and get no row.
        If g_ICDEntryDiseaseResult(i).from IsNot Nothing AndAlso g_ICDEntryDiseaseResult(i).from <> "" Then
          arrResult = New ArrayList
          arrCount = New ArrayList
          strICD = g_ICDEntryDiseaseResult(i).from

          Try
            Try
              ' One search runs per child code, and the first argument depends on the view type.
              ' The matches come back as a StructDiseaseDetail array in the first element of
              ' arrResult.
              intRet = g_DBLib.SearchDisease(If(m_viewType = ViewType.ICD10_2013, "4", "3"), strICD, "2", g_strSearchSatakuKb, g_intMaxCount, arrResult, arrCount)
            Catch ex As Exception
              Me.Cursor = Cursors.Arrow
              MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number), MsgBoxStyle.Critical, m_msgbox_title)
              GetICDEntryName = RETERR
              Exit Function
            End Try

            ' A return of 0 or 100041 carries on. Any other value is shown as a message id and
            ' ends the call, keeping the rows already added.
            If intRet <> 0 And Not (intRet = 100041) Then
              ShowMessage(CStr(intRet))
              GetICDEntryName = RETERR
              Exit Function
            End If

            If arrResult.Count = 0 Then
              ' A code with no hits still gets a header-only row named "Title" plus the code, with
              ' an empty second column. The selection handlers reject such rows.
              lvItem = ListViewICDEntryList.Items.Add(strICD & " " & g_ICDEntryDiseaseResult(i).entryname)
              lvItem.SubItems.Add("")
              lvItem.Name = "Title" & strICD
              Continue For
            End If

            detail = CType(arrResult(0), StructDiseaseDetail())
            If detail Is Nothing OrElse detail.Length = 0 Then
              lvItem = ListViewICDEntryList.Items.Add(strICD & " " & g_ICDEntryDiseaseResult(i).entryname)
              lvItem.SubItems.Add("")
              lvItem.Name = "Title" & strICD
              Continue For
            End If

            ' Hits are appended to the shared array. For example, 2 hits, then 3 hits, give
            ' lengths 2 and then 5, with copies placed at offsets 0 and 2.
            intCount += detail.Length
            ReDim Preserve g_ICDEntrySDiseaseResult(intCount - 1)
            detail.CopyTo(g_ICDEntrySDiseaseResult, g_ICDEntrySDiseaseResult.Length - detail.Length)

            For idx = 0 To detail.Length - 1
              lvItem = ListViewICDEntryList.Items.Add(strICD & " " & g_ICDEntryDiseaseResult(i).entryname)
              lvItem.SubItems.Add(detail(idx).nameofdiseasenotation)
              ' The row Name is the running index of this disease in g_ICDEntrySDiseaseResult;
              ' rows for the example above get the Names "0" to "4".
              lvItem.Name = CStr(intIndex)
              intIndex += 1
              ' The per-row back colour is set only when isRunningXPOrLater is true. idx restarts
              ' at 0 for each code's batch of hits.
              If isRunningXPOrLater Then
                SetListViewItemBackColor(lvItem, idx)
              End If
            Next

          Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number), MsgBoxStyle.Critical, m_msgbox_title)
            GetICDEntryName = RETERR
            Exit Function
          End Try
        End If
      Next

      ' Groups are built on column 0, whose text is "code name". So each searched code's rows,
      ' including a title row, fall into one group. Without isRunningXPOrLater, the whole list
      ' gets a back colour instead.
      If ListViewICDEntryList.Items.Count > 0 Then
        If isRunningXPOrLater Then
          groupTables = New Hashtable(ListViewICDEntryList.Columns.Count) {}
          Dim column As Integer
          For column = 0 To ListViewICDEntryList.Columns.Count - 1
            groupTables(column) = CreateGroupsTable(column)
          Next
          SetGroups(0)
        Else
          SetListViewBackColor(ListViewICDEntryList)
        End If
      End If

      GetICDEntryName = RETOK

    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
      GetICDEntryName = RETERR
    End Try
  End Function
#End Region

#Region "ComboChapter_SelectedIndexChanged"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 章名のインデックス値が変わったときのイベント
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub ComboChapter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboChapter.SelectedIndexChanged
    Try
      ' Acts only after loading and only while this combo has focus. This keeps the programmatic
      ' Text and SelectedIndex changes made by the fill methods from starting a second reload.
      If m_Load And ComboChapter.Focused Then
        ' Passing m_Load, which is True here, selects the first category. So
        ' ComboBox1.SelectedIndex and m_StructB are both fresh before the lines below read them.
        If GetICDEntryMacrotaxonomy(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, m_Load) <> RETOK Then
          ComboBox1.Items.Clear()
          ComboBox2.Items.Clear()
          ' A failure clears every dependent control, so no stale category, subcategory or disease
          ' row stays on screen.
          ListViewICDEntryList.Items.Clear()
          Exit Sub
        End If

        Dim strFrom As String = m_StructB(ComboBox1.SelectedIndex).from
        Dim strTo As String = m_StructB(ComboBox1.SelectedIndex).To
        ' Likewise selects the first subcategory, which the m_StructL read below depends on.
        If GetICDEntrySubdivisions(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, strFrom, strTo, m_Load) <> RETOK Then
          ComboBox2.Items.Clear()
          ListViewICDEntryList.Items.Clear()
          Exit Sub
        End If

        Dim strICD As String = m_StructL(ComboBox2.SelectedIndex).from
        ' The return value is not checked. GetICDEntryName shows its own messages.
        GetICDEntryName(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, strFrom, strTo, strICD)
      End If
    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
    End Try
  End Sub
#End Region

#Region "ComboBox1_SelectedIndexChanged"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 大分類名のインデックス値が変わったときのイベント
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
    Try
      ' Keeps the chapter selection and reloads only the subcategories and the disease list.
      If m_Load And ComboBox1.Focused Then
        Dim strFrom As String = m_StructB(ComboBox1.SelectedIndex).from
        Dim strTo As String = m_StructB(ComboBox1.SelectedIndex).To
        If GetICDEntrySubdivisions(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, strFrom, strTo, m_Load) <> RETOK Then
          ComboBox2.Items.Clear()
          ListViewICDEntryList.Items.Clear()
          Exit Sub
        End If

        Dim strICD As String = m_StructL(ComboBox2.SelectedIndex).from
        GetICDEntryName(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, strFrom, strTo, strICD)
      End If
    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
    End Try
  End Sub
#End Region

#Region "ComboBox2_SelectedIndexChanged"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 小分類名のインデックス値が変わったときのイベント
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
    Try
      ' Changing the subcategory reloads only the disease list; the range comes from the current
      ' ComboBox1 selection.
      If m_Load And ComboBox2.Focused Then
        Dim strFrom As String = m_StructB(ComboBox1.SelectedIndex).from
        Dim strTo As String = m_StructB(ComboBox1.SelectedIndex).To
        Dim strICD As String = m_StructL(ComboBox2.SelectedIndex).from
        GetICDEntryName(g_ICDEntryChapter(ComboChapter.SelectedIndex).chapter, strFrom, strTo, strICD)
      End If
    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
    End Try
  End Sub
#End Region

#Region "Button1_Click"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 戻るボタン
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ' Closes without touching g_DiaFlg or the selection globals.
    Close()
  End Sub
#End Region

#Region "Button2_Click"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 選択ボタン
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Try
      ' With no selection, or with a title row selected, the same message is shown and the form
      ' stays open.
      If ListViewICDEntryList.SelectedItems.Count = 0 Then
        ShowMessage("APP400001")
      Else
        Dim strName As String = ListViewICDEntryList.SelectedItems(0).Name
        If strName.IndexOf("Title") >= 0 Then
          ShowMessage("APP400001")
          Exit Sub
        End If

        ' The row Name is converted back to the index of its disease in g_ICDEntrySDiseaseResult.
        g_kanriCode = g_ICDEntrySDiseaseResult(CInt(strName)).diseasemanagementnumber
        ' Which code field is copied depends on the view type. Any other view type leaves
        ' g_strICD10 unchanged.
        If m_viewType = ViewType.ICD10_2003 Then
          g_strICD10 = g_ICDEntrySDiseaseResult(CInt(strName)).icd10
        ElseIf m_viewType = ViewType.ICD10_2013 Then
          g_strICD10 = g_ICDEntrySDiseaseResult(CInt(strName)).icd10_2013
        End If
        ' g_DiaFlg is set True only on a successful pick, here and in the double-click handler,
        ' just before the form closes.
        g_DiaFlg = True
        Close()
      End If
    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
    End Try
  End Sub
#End Region

#Region "ListViewICDEntryList_DoubleClick"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : リストのダブルクリック
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub ListViewICDEntryList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewICDEntryList.DoubleClick
    Try
      ' Double-clicking a row writes the same globals as Button2. Title rows are rejected with the
      ' same message.
      Dim strName As String = ListViewICDEntryList.SelectedItems(0).Name
      If strName.IndexOf("Title") >= 0 Then
        ShowMessage("APP400001")
        Exit Sub
      End If

      If m_viewType = ViewType.ICD10_2003 Then
        g_strICD10 = g_ICDEntrySDiseaseResult(CInt(strName)).icd10
      ElseIf m_viewType = ViewType.ICD10_2013 Then
        g_strICD10 = g_ICDEntrySDiseaseResult(CInt(strName)).icd10_2013
      End If
      g_kanriCode = g_ICDEntrySDiseaseResult(CInt(strName)).diseasemanagementnumber
      g_DiaFlg = True
      Close()
    Catch ex As Exception
      Me.Cursor = Cursors.Arrow
      MsgBox("致命的なエラーが発生しました" & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
    End Try
  End Sub
#End Region

#Region "Button3_Click"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : 補助細分類あり　ボタン
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    g_hyouji = ""
    Dim frmInfo As New ICD105Info
    ' g_DiaFlg is cleared before the subcategory dialog opens.
    g_DiaFlg = False
    ' g_hyouji is set to the ICD10Flag of the subcategory selected in ComboBox2 before the dialog
    ' is shown modally.
    g_hyouji = m_StructL(ComboBox2.SelectedIndex).ICD10Flag
    frmInfo.ShowDialog()
  End Sub
#End Region

#Region "SetGroups"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : ICD分類をグルーピングする
  '+   引数            : [IN]  column：グループ化する列
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Sub SetGroups(ByVal column As Integer)
    ' Existing groups are removed first, so groups from an earlier fill do not stay next to the
    ' new ones.
    ListViewICDEntryList.Groups.Clear()

    Dim groups As Hashtable = groupTables(column)
    ' The array is sized to the table, and the table's values are copied into it so they can be
    ' sorted.
    Dim groupsArray(groups.Count - 1) As ListViewGroup
    groups.Values.CopyTo(groupsArray, 0)

    ' Groups follow the list's Sorting setting. Any setting other than Ascending sorts them
    ' descending.
    Array.Sort(groupsArray, New ListViewGroupSorter(ListViewICDEntryList.Sorting))
    ListViewICDEntryList.Groups.AddRange(groupsArray)

    ' Each row joins the group keyed by its text in that column. Every text is present, because
    ' the table was built from these same rows; a row added later would get no group.
    For Each item As ListViewItem In ListViewICDEntryList.Items
      Dim subItemText As String = item.SubItems(column).Text
      item.Group = CType(groups(subItemText), ListViewGroup)
    Next
  End Sub
#End Region

#Region "CreateGroupsTable"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : Groupオブジェクトのコレクションを作成する
  '+   引数            : [IN]  column：グループ化する列
  '+   戻り値          : [OUT] Groupオブジェクトのコレクション
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '--------------------------------------------------------------------------------------------------------------
  Private Function CreateGroupsTable(ByVal column As Integer) As Hashtable
    ' One group is made for each distinct text in the column, with that text as its header.
    ' Repeated texts reuse the first group.
    Dim groups As New Hashtable()

    For Each item As ListViewItem In ListViewICDEntryList.Items
      Dim subItemText As String = item.SubItems(column).Text
      If Not groups.Contains(subItemText) Then
        groups.Add(subItemText, New ListViewGroup(subItemText, HorizontalAlignment.Left))
      End If
    Next

    Return groups
  End Function
#End Region

#Region "CopyMenuItem_Click"
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '+   処理概要        : メニューに表示された文字列をクリップボードに転送する
  '+   引数            : [IN]  なし
  '+   戻り値          : [OUT] なし
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '--------------------------------------------------------------------------------------------------------------
  ' 作 成 日  : 2008/01/07021
  ' 作 成 者  : 3.5.1  対応
  '-------------------------------------------------------------------------------------------------------------- 
  Private Sub CopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItem.Click
    Dim items As ListView.SelectedListViewItemCollection
    Dim strText As String = ""

    items = ListViewICDEntryList.SelectedItems
    If items.Count > 0 Then
      ' Copies the second column of the first selected row, which is the disease text. A title row
      ' or no selection gives an empty string.
      strText = items(0).SubItems(1).Text
    End If

    ' Any error from the clipboard calls is ignored, so this menu never shows an error.
    On Error Resume Next
    My.Computer.Clipboard.Clear()
    My.Computer.Clipboard.SetText(strText)
    Err.Clear()
  End Sub
#End Region

End Class
