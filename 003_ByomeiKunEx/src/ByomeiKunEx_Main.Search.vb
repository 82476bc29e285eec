Partial Public Class ByomeiKunEx_Main
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    '   検索処理
    '   Parameters
    '       [in]  searchObj :  検索対象
    '             searchKey :  検索キーワード
    '   Returns
    '       0:正常終了／-1:異常終了
    '---------------------------------------------------------------------------
    Private Function Search(ByVal searchObj As DiseaseSearchType, _
                            ByVal searchKey As String) As Short
        ' Holds the number shown in the status bar. It is the length of the hit array, or in the
        ' WithUserDisease case the sum of both arrays.
        Dim cnt As Integer      '検索結果件数
        ' Read from ResultOver(0) after a successful call. The display methods receive it, but the
        ' status text below reads ResultOver(0) again instead.
        Dim overFlg As Boolean  '件数オーバーフラグ
        ' Return code of the library call. 0 means hits were returned. Each branch accepts one or
        ' two further codes as "no hit" and treats any other value as an error.
        Dim intRet As Integer   '検索処理の戻り値
        ' Every error exit leaves -1. Only the no-hit exits and a completed search set 0.
        Search = RETERR

        ' This runs before any search call, so the detail area is reset even when the search later
        ' fails or finds nothing.
        InitDetailArea()    ' 修飾語一覧表クリア

        ' Reset here together with m_CurrentColumn, so sort state from the previous result does
        ' not carry over to the new rows.
        m_Convert = False
        ' With the sorter removed, rows stay in the order of the result arrays, and the next
        ' column click starts a fresh sort.
        ListViewDiseaseResult.ListViewItemSorter = Nothing
        ' Column indices start at 0, so -1 matches no column, and the next header click always
        ' counts as a click on a new column.
        m_CurrentColumn = -1    'ソート初期化

        ' Both lists are emptied before the search runs. A failed or no-hit search therefore
        ' leaves them empty rather than showing stale rows.
        ListViewDiseaseResult.Items.Clear()
        ListViewComposition.Items.Clear()
        ' The button is enabled again only by a no-hit result for a keyword with more than one
        ' word. Every other outcome leaves it disabled.
        ButtonCutKeywordSearch.Enabled = False

        ' ステータス表示のクリア
        TSSLSearchInfo.Text = ""
        ' Previous results are cleared first, so after a failed or empty search the CSV export
        ' finds nothing and refuses to write.
        mdlCommon.g_SearchDiseaseResult = Nothing
        mdlCommon.g_SubstituteDiseaseResult = Nothing
        mdlCommon.g_SubstituteResult = Nothing
        mdlCommon.g_SearchNonStdDiseaseResult = Nothing
        mdlCommon.g_SearchModifierResult = Nothing
        mdlCommon.g_SearchCompundResult = Nothing

        ' The result columns are laid out for the chosen search type before any row is added, so
        ' the rows added later line up with the columns.
        InitializeListViewColumnOfSearchResult(searchObj)   '検索結果詳細列幅

        Dim searchKeyword As String
        Dim sKeyword() As String
        Dim strkeyword As String = ""
        Dim stradkeyword As String = ""

        ' VB Trim strips only half-width spaces. Full-width spaces at either end survive here,
        ' become empty entries after the split below, and the loop then drops them.
        searchKeyword = Trim(searchKey)
        '任意入力された傷病名内の空白は全て半角スペースに置き換える
        sKeyword = searchKeyword.Replace("　", " ").Split(" ")
        '半角スペースは一つだけにする
        If sKeyword.Length > 1 Then
            For wcnt = 0 To sKeyword.Length - 1
                If sKeyword(wcnt) <> "" Then
                    stradkeyword = stradkeyword & sKeyword(wcnt) & " "
                End If
            Next
        Else
            ' With no space present there is nothing to collapse, so the single entry is used as
            ' it is.
            stradkeyword = sKeyword(0)
        End If

        '入力文字の先頭，最後尾の半角スペース削除
        stradkeyword = Trim(stradkeyword)

        'キーワードの検（入力されたキーワードを配列に格納）
        sKeyword = stradkeyword.Split(" ")

        ' Words beyond g_keyWordMax are dropped without notice. With a limit of 2, "胃 がん 炎"
        ' searches as "胃 がん".
        If sKeyword.Length > g_keyWordMax Then
            ' Each kept word is followed by one space. The trailing one is removed by the Trim
            ' further down, so the keyword sent to the library has single half-width separators.
            For wcnt = 0 To g_keyWordMax - 1
                strkeyword = strkeyword & sKeyword(wcnt) & " "
            Next
        Else
            For wcnt = 0 To sKeyword.Length - 1
                strkeyword = strkeyword & sKeyword(wcnt) & " "
            Next
        End If

        '入力文字の先頭，最後尾の半角スペース削除
        searchKeyword = Trim(strkeyword)

        ' Each list is passed to a library call that fills it. The code reads only element 0 of
        ' each list.
        Dim Result_User As System.Collections.ArrayList
        Dim Result As System.Collections.ArrayList
        ' In the WithUserDisease branch both library calls receive this same list, and only its
        ' element 0 is read afterwards.
        Dim ResultOver As System.Collections.ArrayList

        Result_User = New System.Collections.ArrayList
        Result = New System.Collections.ArrayList
        ResultOver = New System.Collections.ArrayList

        ' Every exit path below must put the cursor back to Arrow.
        Me.Cursor = Cursors.WaitCursor

        ' Standard disease search. The keyword goes in with half-width spaces, and a no-hit result
        ' may offer the cut-keyword retry.
        If searchObj = DiseaseSearchType.StdDisease Then    ' 標準傷病名検索

            ' Only the library call is inside Try. Errors raised later, while filling the list,
            ' are not caught here.
            Try

                ' 処理移譲先の受け取り値をリストビューへ設定
                intRet = g_DBLib.SearchDiseaseIndexTerm(searchKeyword, g_strSearchSatakuKb, g_strSearchSameKb, g_intMaxCount, Result, ResultOver)

            Catch ex As Exception
                ' The cursor is restored before the message box. The return value stays RETERR
                ' because nothing has set it to RETOK.
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number, vbCritical, m_msgbox_title)
                ' Leaving here skips the list fill and the status text, so the status bar stays
                ' blank after a fatal error.
                Exit Function
            End Try

            ' 100011 means no hit and is handled below as a normal result. Every other non-zero
            ' code is an error and is shown by its number.
            If intRet <> 0 And intRet <> 100011 Then
                Me.Cursor = Cursors.Arrow
                ' The numeric code goes to ShowMessage as text. The same routine takes message
                ' keys such as "APP100111" elsewhere in this class.
                ShowMessage(CStr(intRet))

                Exit Function
            End If

            If intRet = 100011 Then
                ' Only when the normalized keyword still has more than one word does no-hit enable
                ' the cut-keyword button and show APP100152. A single word gets APP100151 instead.
                If StrConv(searchKeyword, VbStrConv.Narrow, 0).Split(" ").Length > 1 Then

                    ' A no-hit result counts as a successful search for the caller, so RETOK is
                    ' returned even though nothing is listed.
                    Search = RETOK
                    Me.Cursor = Cursors.Arrow
                    TSSLSearchInfo.Text = My.Settings("APP100152").ToString
                    ' This lets ButtonCutKeywordSearch_Click retry the search with the last word
                    ' removed.
                    ButtonCutKeywordSearch.Enabled = True

                Else
                    Search = RETOK
                    Me.Cursor = Cursors.Arrow
                    TSSLSearchInfo.Text = My.Settings("APP100151").ToString

                End If

                Exit Function
            End If

            ' This is reached only when intRet is 0. ResultOver(0) holds the over-limit flag and
            ' Result(0) holds the hit array.
            overFlg = CType(ResultOver(0), Boolean)
            ' Element 0 is the whole hit array. The display methods and the CSV export read it
            ' from this shared field.
            g_SearchDiseaseResult = Result(0)
            cnt = g_SearchDiseaseResult.Length
        ElseIf searchObj = DiseaseSearchType.WithUserDisease Then    ' 任意傷病名検索、標準傷病名検索
            ' Return code of the non-standard search. The checks below treat 100131 as its no-hit
            ' code, separate from the 100011 used by the standard search.
            Dim Search_user As Integer

            Try


                Dim buhin As String
                ' Only the non-standard search receives the keyword with half-width space, "*" and
                ' "?" turned into their full-width forms. The standard search below still gets the
                ' half-width keyword.
                buhin = searchKeyword.Replace(" ", "　")
                buhin = buhin.Replace("*", "＊")
                buhin = buhin.Replace("?", "？")

                ' 処理移譲先の受け取り値をリストビューへ設定
                Search_user = g_DBLib.SearchNonStdDisease(buhin, g_intMaxCount, Result_User, ResultOver)
                ' This call runs even when the non-standard call just before it returned an error
                ' code. Both codes are checked only after both calls have finished.
                intRet = g_DBLib.SearchDiseaseIndexTerm(searchKeyword, g_strSearchSatakuKb, g_strSearchSameKb, g_intMaxCount, Result, ResultOver)

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number, vbCritical, m_msgbox_title)
                Exit Function
            End Try

            ' Any code other than success or no hit from either search aborts with its message.
            If intRet <> 0 And intRet <> 100011 Then
                Me.Cursor = Cursors.Arrow
                ShowMessage(CStr(intRet))
                Exit Function
            End If

            ' The standard search's code is checked first. If both calls fail, only the standard
            ' search's message is shown.
            If Search_user <> 0 And Search_user <> 100131 Then
                Me.Cursor = Cursors.Arrow
                ShowMessage(CStr(Search_user))
                Exit Function
            End If

            ' No-hit is reported only when both searches report no hit. If only one side is empty,
            ' processing continues and that side's result list stays empty.
            If intRet = 100011 And Search_user = 100131 Then


                ' This is the same word-count test as in the standard branch, so a multi-word
                ' keyword that both searches miss also enables the cut-keyword button.
                If StrConv(searchKeyword, VbStrConv.Narrow, 0).Split(" ").Length > 1 Then

                    Search = RETOK
                    Me.Cursor = Cursors.Arrow
                    TSSLSearchInfo.Text = My.Settings("APP100152").ToString
                    ButtonCutKeywordSearch.Enabled = True

                Else
                    Search = RETOK
                    Me.Cursor = Cursors.Arrow
                    TSSLSearchInfo.Text = My.Settings("APP100151").ToString

                End If

                Exit Function
            End If

            ' Even when one side found nothing, element 0 of the shared over-limit list is still
            ' read here.
            overFlg = CType(ResultOver(0), Boolean)
            ' A search that found nothing may leave its list empty. Its global then stays Nothing,
            ' as cleared at the start of this method.
            If Result.Count > 0 Then
                g_SearchDiseaseResult = Result(0)
            End If
            If Result_User.Count > 0 Then
                g_SearchNonStdDiseaseResult = Result_User(0)
            End If

            ' Either result may be missing. The count comes from whichever side exists, or from
            ' the sum of both, e.g. 3 non-standard plus 40 standard gives 43.
            If g_SearchDiseaseResult Is Nothing And g_SearchNonStdDiseaseResult IsNot Nothing Then
                cnt = g_SearchNonStdDiseaseResult.Length
            ElseIf g_SearchDiseaseResult IsNot Nothing And (g_SearchNonStdDiseaseResult Is Nothing OrElse g_SearchNonStdDiseaseResult.Length = 0) Then
                cnt = g_SearchDiseaseResult.Length
            Else
                ' This branch covers both arrays being present with at least one non-standard hit,
                ' for example 2 + 15 = 17.
                cnt = g_SearchDiseaseResult.Length + g_SearchNonStdDiseaseResult.Length
            End If

        ElseIf searchObj = DiseaseSearchType.ICD10 Then    'ICD10検索
            ' ICD10 code search. The call differs from the ICD10-2013 branch only in its first
            ' argument, "3" here and "4" there. Both treat 100041 as no hit.
            Try

                ' 処理移譲先の受け取り値をリストビューへ設定
                intRet = g_DBLib.SearchDisease("3", searchKeyword, "1", g_strSearchSatakuKb, g_intMaxCount, Result, ResultOver)

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number, vbCritical, m_msgbox_title)
                Exit Function
            End Try

            If intRet <> 0 And intRet <> 100041 Then
                Me.Cursor = Cursors.Arrow
                ShowMessage(CStr(intRet))
                Exit Function
            End If

            ' Unlike the name searches, a no-hit result here always shows APP100151 and never
            ' enables the cut-keyword button, however many words the keyword has.
            If intRet = 100041 Then
                Search = RETOK
                Me.Cursor = Cursors.Arrow
                TSSLSearchInfo.Text = My.Settings("APP100151").ToString
                Exit Function
            End If

            overFlg = CType(ResultOver(0), Boolean)
            g_SearchDiseaseResult = Result(0)
            cnt = g_SearchDiseaseResult.Length


        ElseIf searchObj = DiseaseSearchType.Modified Then    '修飾語検索
            ' Modifier search. It passes g_strModifierSameKb and takes no g_strSearchSatakuKb,
            ' unlike the disease searches.
            Try

                ' 処理移譲先の受け取り値をリストビューへ設定
                intRet = g_DBLib.SearchModifierIndexTerm(searchKeyword, g_strModifierSameKb, g_intMaxCount, Result, ResultOver)

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number, vbCritical, m_msgbox_title)
                Exit Function
            End Try

            ' Two codes are accepted as no hit here, and any third non-zero code is reported as an
            ' error.
            If intRet <> 0 And intRet <> 100161 And intRet <> 100171 Then
                Me.Cursor = Cursors.Arrow
                ShowMessage(CStr(intRet))
                Exit Function
            End If
            ' Both 100161 and 100171 are treated as no hit rather than as an error.
            If intRet = 100161 Or intRet = 100171 Then
                Search = RETOK
                Me.Cursor = Cursors.Arrow
                TSSLSearchInfo.Text = My.Settings("APP100151").ToString
                Exit Function
            End If

            overFlg = CType(ResultOver(0), Boolean)
            ' The modifier hits go to their own global. ListResultModifier_ShowRecord and the
            ' modifier layout of CSVOut read only this field.
            g_SearchModifierResult = Result(0)
            cnt = g_SearchModifierResult.Length

        ElseIf searchObj = DiseaseSearchType.ICD10_2013 Then    'ICD10-2013検索
            Try

                ' 処理移譲先の受け取り値をリストビューへ設定
                intRet = g_DBLib.SearchDisease("4", searchKeyword, "1", g_strSearchSatakuKb, g_intMaxCount, Result, ResultOver)

            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number, vbCritical, m_msgbox_title)
                Exit Function
            End Try

            If intRet <> 0 And intRet <> 100041 Then
                Me.Cursor = Cursors.Arrow
                ShowMessage(CStr(intRet))
                Exit Function
            End If

            If intRet = 100041 Then
                Search = RETOK
                Me.Cursor = Cursors.Arrow
                TSSLSearchInfo.Text = My.Settings("APP100151").ToString
                Exit Function
            End If

            overFlg = CType(ResultOver(0), Boolean)
            g_SearchDiseaseResult = Result(0)
            cnt = g_SearchDiseaseResult.Length

        End If

        '結果一覧レコードセット
        If searchObj = DiseaseSearchType.Modified Then
            '修飾語フォームの場合
            ListResultModifier_ShowRecord(overFlg)

        ElseIf searchObj = DiseaseSearchType.WithUserDisease Then
            'データセット
            NonStdDiseaseListResult_ShowRecord(overFlg)

        Else
            '一般リスト検索結果表示の場合
            If m_ViewType = ViewType.ICD10_2013 Then
                ' The ICD10 and standard-disease results are drawn according to m_ViewType, not
                ' searchObj. If the view type is neither value, nothing is listed, but the count
                ' is still shown.
                Icd10_2013_ListResult_ShowRecord(overFlg)
            ElseIf m_ViewType = ViewType.ICD10_2003 Then
                ' The 2003 layout has no ICD10-2013 column. Its rows are coloured per index
                ' instead of by GetHighlightType.
                ListResult_ShowRecord(overFlg)
            End If
        End If

        ' If the library left ResultOver empty, the status text stays blank, as cleared at the
        ' start, even when rows were listed.
        If ResultOver.Count > 0 Then
            'ステータスバーに結果件数表示
            If g_intMaxCount <> -1 Then

                ' A g_intMaxCount of -1 means no limit, and then the plain count is shown.
                ' Otherwise the over-limit flag or a count above the limit both show the limit.
                ' With a limit of 500 and the flag set, this reads "500件以上見つかりました。".
                If cnt > g_intMaxCount OrElse CType(ResultOver(0), Boolean) Then
                    TSSLSearchInfo.Text = g_intMaxCount.ToString & "件以上見つかりました。"
                Else
                    ' For example, 120 hits with a limit of 500 and the flag clear show
                    ' "120件見つかりました。".
                    TSSLSearchInfo.Text = cnt.ToString & "件見つかりました。"
                End If
            Else
                TSSLSearchInfo.Text = cnt.ToString & "件見つかりました。"

            End If

        End If

        ' g_strResultForeColor must be "R,G,B" with each part from 0 to 255, e.g. "255,0,0". A
        ' missing part or a value outside Byte range throws here.
        Dim colorParts() As String = g_strResultForeColor.Split(",")
        TSSLSearchInfo.ForeColor = System.Drawing.Color.FromArgb(CType(colorParts(0), Byte), CType(colorParts(1), Byte), CType(colorParts(2), Byte))

        ' The status text is made visible only on this path. The no-hit exits set the text without
        ' touching Visible or the colour.
        TSSLSearchInfo.Visible = True

        Me.Cursor = Cursors.Arrow

        ' This is reached only after a branch has filled its global and the list, so RETOK here
        ' means rows may have been added.
        Search = RETOK

    End Function

    ''' <summary>
    ''' Fills the result list from g_SearchDiseaseResult, one row per element, in array order. The
    ''' first column stays empty, the name is sub-item 1, and the management number is always the
    ''' last sub-item, which ButtonICID10List_Click relies on.
    ''' </summary>
    Private Sub ListResult_ShowRecord(ByVal overFlg As Boolean)

        Dim Index As Integer

        Dim lvl As ListViewItem

        ' OwnerDraw is on only while the rows are added and is turned off again after the loop, so
        ' these two settings have to stay paired.
        ListViewDiseaseResult.OwnerDraw = True
        ' An empty array adds no rows but still switches OwnerDraw on and off.
        For Index = 0 To g_SearchDiseaseResult.Length - 1

            ' Items(Index) on the next line refers to this same new row. That holds only because
            ' Search cleared the list and removed the sorter, so each row is appended at position
            ' Index.
            lvl = ListViewDiseaseResult.Items.Add("")
            ' Name carries the row's index into g_SearchDiseaseResult as text, e.g. "12",
            ' independent of the display order after sorting.
            ListViewDiseaseResult.Items(Index).Name = Index

            lvl.SubItems.Add(g_SearchDiseaseResult(Index).nameofdiseasenotation)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10)
            '2013/04/01 電子呼出画面システム対応　初版 検索用ICD10-2013の処理追加 >>>
            If m_ViewType = ViewType.ICD10_2013 Then
                ' In the 2013 view, each row has one more sub-item before the exchange code, so
                ' the exchange code moves one column right.
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10_2013)
            End If
            '2013/04/01 <<<
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).cordfornameofdiseaseexchange)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).receiptcomputationcord)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).diseasemanagementnumber)

            ' The array index is passed, not the display position, so the colour follows the row's
            ' place in the result array.
            SetListViewItemBackColor(lvl, Index)

        Next
        ListViewDiseaseResult.OwnerDraw = False

    End Sub
    ''' <summary>
    ''' Same row layout as ListResult_ShowRecord in the 2013 view, but the ICD10-2013 sub-item is
    ''' always added. Each row's colour also depends on how its 2003 and 2013 codes compare.
    ''' </summary>
    Private Sub Icd10_2013_ListResult_ShowRecord(ByVal overFlg As Boolean)

        Dim Index As Integer

        Dim lvl As ListViewItem

        ListViewDiseaseResult.OwnerDraw = True
        For Index = 0 To g_SearchDiseaseResult.Length - 1

            lvl = ListViewDiseaseResult.Items.Add(String.Empty)
            ListViewDiseaseResult.Items(Index).Name = Index

            lvl.SubItems.Add(g_SearchDiseaseResult(Index).nameofdiseasenotation)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10_2013)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).cordfornameofdiseaseexchange)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).receiptcomputationcord)
            lvl.SubItems.Add(g_SearchDiseaseResult(Index).diseasemanagementnumber)

            ' The highlight value is worked out from the row's own record, so a row whose codes
            ' differ is coloured whatever its position in the list.
            Dim highlighType As Integer = Me.GetHighlightType(g_SearchDiseaseResult(Index))
            SetListViewItemBackColor_ICD10_2013(lvl, Index, highlighType)

        Next
        ListViewDiseaseResult.OwnerDraw = False

    End Sub
    ''' <summary>
    ''' 修飾語検索結果の表示
    ''' </summary>
    Private Sub ListResultModifier_ShowRecord(ByVal overFlg As Boolean)
        '修飾語区分(2桁目)毎の名称
        Dim strKubun() As String = {"", g_strmodifierdivision1, g_strmodifierdivision2, g_strmodifierdivision3, _
                                    g_strmodifierdivision4, g_strmodifierdivision5, g_strmodifierdivision6, _
                                    g_strmodifierdivision7, g_strmodifierdivision8, g_strmodifierdivision9}
        Dim lvl As ListViewItem

        ' OwnerDraw stays on for the whole loop and is switched off afterwards, as in the other
        ' display methods.
        ListViewDiseaseResult.OwnerDraw = True
        For Index As Integer = 0 To g_SearchModifierResult.Length - 1
            ' The second character of modifierdivision is turned into a number and used to pick
            ' the label. "02" gives "2" and so g_strmodifierdivision2. A non-digit gives 0 from
            ' Val, which selects the empty label at index 0.
            lvl = ListViewDiseaseResult.Items.Add(strKubun(CInt(Val(g_SearchModifierResult(Index).modifierdivision.Substring(1, 1)))))
            ' Name holds the index into g_SearchModifierResult as text, so a row can be traced
            ' back to its record after the list is sorted.
            lvl.Name = CStr(Index)
            lvl.SubItems.Add(g_SearchModifierResult(Index).nameofmodifiernotation)
            lvl.SubItems.Add(g_SearchModifierResult(Index).cordfornameofmodifierexchange)
            lvl.SubItems.Add(g_SearchModifierResult(Index).receiptcomputationcord)
            lvl.SubItems.Add(g_SearchModifierResult(Index).modifiermanagementnumber)
            SetListViewItemBackColor(lvl, Index)
        Next
        ListViewDiseaseResult.OwnerDraw = False

    End Sub
    ''' <summary>
    ''' 非標準病名を含む検索結果の表示(非標準病名を先頭に表示し、Nameは非標準病名からの通し番号)
    ''' </summary>
    Private Sub NonStdDiseaseListResult_ShowRecord(ByVal overFlg As Boolean)
        ' Non-standard rows come first and standard rows follow. The Name values run on across
        ' both groups, so a Name below the non-standard count points into
        ' g_SearchNonStdDiseaseResult, and a higher one into g_SearchDiseaseResult after
        ' subtracting that count.
        Dim lvl As ListViewItem
        Dim intNonStd As Integer = 0

        ListViewDiseaseResult.OwnerDraw = True
        If g_SearchNonStdDiseaseResult IsNot Nothing Then
            intNonStd = g_SearchNonStdDiseaseResult.Length
            For Index As Integer = 0 To intNonStd - 1
                '非標準病名の行は1列目を" "にする
                lvl = ListViewDiseaseResult.Items.Add(" ")
                lvl.Name = CStr(Index)
                lvl.SubItems.Add(g_SearchNonStdDiseaseResult(Index).nameofdiseasenotation)
                lvl.SubItems.Add(g_SearchNonStdDiseaseResult(Index).icd10)
                If m_ViewType = ViewType.ICD10_2013 Then
                    lvl.SubItems.Add(g_SearchNonStdDiseaseResult(Index).icd10_2013)
                End If
                ' Three empty sub-items fill the exchange code, disease code and management number
                ' columns, so these rows have as many sub-items as the standard rows.
                lvl.SubItems.Add("")
                lvl.SubItems.Add("")
                lvl.SubItems.Add("")
            Next
        End If
        If g_SearchDiseaseResult IsNot Nothing Then
            For Index As Integer = 0 To g_SearchDiseaseResult.Length - 1
                lvl = ListViewDiseaseResult.Items.Add("")
                ' With 3 non-standard rows, the first standard row gets Name "3" while its array
                ' index is 0.
                lvl.Name = CStr(intNonStd + Index)
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).nameofdiseasenotation)
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10)
                If m_ViewType = ViewType.ICD10_2013 Then
                    lvl.SubItems.Add(g_SearchDiseaseResult(Index).icd10_2013)
                End If
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).cordfornameofdiseaseexchange)
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).receiptcomputationcord)
                lvl.SubItems.Add(g_SearchDiseaseResult(Index).diseasemanagementnumber)
            Next
        End If
        ' Colours are applied once to the whole list after both groups are added, instead of row
        ' by row as in the other display methods.
        SetListViewBackColorNon(ListViewDiseaseResult)
        ListViewDiseaseResult.OwnerDraw = False

    End Sub
    ''' <summary>
    ''' Returns 1 when the 2003 and 2013 ICD10 codes differ, whatever the plural classification
    ''' codes are. Returns 2 when the codes match but the plural classification codes differ.
    ''' Returns 0 when both pairs match.
    ''' </summary>
    Private Function GetHighlightType(ByVal detail As DispackExStruct.StructDiseaseDetail) As Integer

        ' The plain ICD10 codes are compared first, so a difference there returns DiffCode before
        ' the plural classification codes are looked at.
        If detail.icd10 = detail.icd10_2013 Then
            If detail.pluralicd10classificationcord <> detail.pluralIcd10_2013ClassIficationCode Then
                Return HighlightType.DiffPlularCode
            Else
                Return HighlightType.None
            End If
        Else
            Return HighlightType.DiffCode
        End If

    End Function
    Private Sub MenuItemStartOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAboutVersion.Click
        ' Shown modally on the form's default instance, so the main form waits until the version
        ' dialog is closed.
        ByomeikunEx_About.ShowDialog()
    End Sub

    Private Sub MenuItemCsvOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCsvOut.Click
        Dim strfileName As String                   ' ファイル名
        Dim strfileNameCNV As String                ' 変換後のファイル名判定用

        ' Errors from the checks, the dialog and the attribute test are caught here. Errors while
        ' writing the file are caught inside CSVOut.
        Try

            ' The empty-result check follows the radio button, while the column layout in CSVOut
            ' follows m_searchType.
            If RadioSearchModified.Checked = True Then

                '検索結果チェック
                If g_SearchModifierResult Is Nothing OrElse g_SearchModifierResult.Length = 0 Then
                    ' Only the modifier result is checked here. The disease globals are not looked
                    ' at when the modifier option is selected.
                    ShowMessage("APP100112")
                    Exit Sub
                End If

            Else
                '検索結果チェック
                If (g_SearchDiseaseResult Is Nothing OrElse g_SearchDiseaseResult.Length = 0) _
                And (g_SubstituteDiseaseResult Is Nothing OrElse g_SubstituteDiseaseResult.Length = 0) _
                And (g_SearchNonStdDiseaseResult Is Nothing OrElse g_SearchNonStdDiseaseResult.Length = 0) Then

                    ' The export goes ahead if any one of the three disease results has rows. For
                    ' example, non-standard hits alone are enough.
                    ShowMessage("APP100111")
                    Exit Sub
                End If
            End If
            'ファイル取得ダイアログを表示
            SaveFileDialog.FileName = ""
            ' The dialog result is not read. Cancel is detected only by FileName still being
            ' empty, so FileName must be cleared just before the dialog is shown.
            SaveFileDialog.ShowDialog()
            ' The path is read from the dialog after it closes, whichever button closed it.
            strfileName = SaveFileDialog.FileName

            'ダイアログがキャンセル又は×ボタンを押されて閉じられた場合のチェック
            If strfileName = "" Then
                Exit Sub
            End If

            ' The file-name checks compare against this upper-cased copy, so ".csv", ".Csv" and
            ' ".CSV" count as the same extension. For example, "list" becomes "list.csv",
            ' "list.txt" becomes "list.txt.csv", "a.csv.bak" becomes "a.csv.bak.csv", and a bare
            ' "\.csv" name gets a second ".csv" appended.
            strfileNameCNV = StrConv(strfileName, VbStrConv.Uppercase)

            'ファイル名判定
            If strfileNameCNV.IndexOf(".CSV") < 0 Then
                'ファイル付加無しの場合
                strfileName = strfileName & ".csv"
            ElseIf strfileNameCNV.Substring(strfileNameCNV.Length - 4, 4) <> ".CSV" Then
                'ファイル付加有りかつ拡張子がCSV以外の場合
                strfileName = strfileName & ".csv"
            ElseIf strfileNameCNV.Substring(strfileNameCNV.Length - 5, 5) = "\.CSV" Then
                'ファイル名が""\.CSV""の場合OSの判定を回避する為
                strfileName = strfileName & ".csv"
            End If

            '読み込み専用かつアーカイブファイルだった場合の判定
            If Dir(strfileName, FileAttribute.Normal) <> "" Then
                ' This is an exact comparison against ReadOnly Or Archive. A file that is
                ' read-only without the archive bit, or has further attributes set, does not match
                ' and goes on to be overwritten.
                If GetAttr(strfileName) = (FileAttribute.ReadOnly Or FileAttribute.Archive) Then
                    ' The file is left as it is and nothing is written. A path that does not exist
                    ' yet skips this test and goes straight to writing.
                    ShowMessage("APP800111")
                    Exit Sub
                End If
            End If

            ' The wait cursor covers only the write. CSVOut shows its own error message, so the
            ' cursor is reset on the next line even after a failed write.
            Me.Cursor = Cursors.WaitCursor

            CSVOut(strfileName)

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow

            MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number & vbNewLine & Err.Description, vbCritical, m_msgbox_title)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Writes a header line and then one line per hit, with the layout chosen by m_searchType: a
    ''' modifier layout of five fields, an ICD10-2013 layout of six, or a five-field layout for
    ''' every other type. Each disease layout writes non-standard rows, then standard rows, then
    ''' substitute rows, and skips any group that is Nothing or empty.
    ''' </summary>
    Private Sub CSVOut(ByVal fileName As String)
        ' Starts as Nothing so the Catch block can tell whether the writer was created before the
        ' failure.
        Dim sw As System.IO.StreamWriter = Nothing

        Try

            Dim line As String                      ' 出力文字
            Dim index As Integer

            'ストリーム設定
            Dim fs As New System.IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Write)
            ' Encoding.Default writes in the system ANSI code page, not UTF-8. Values are joined
            ' with commas without quoting or escaping.
            sw = New System.IO.StreamWriter(fs, System.Text.Encoding.Default)

            'ライン書き込み
            If m_searchType = DiseaseSearchType.Modified Then
                ' The header always comes first, so a successful write with no rows still leaves a
                ' one-line file.
                line = "修飾語区分,修飾語,交換用コード,修飾語コード,管理番号"
                sw.WriteLine(line)

                If g_SearchModifierResult IsNot Nothing AndAlso g_SearchModifierResult.Length > 0 Then
                    Dim strkubun As String
                    For index = 0 To g_SearchModifierResult.Length - 1
                        ' The second character of modifierdivision picks the label, so the field
                        ' must be at least two characters long. Any digit outside 1 to 9 leaves
                        ' the first column empty.
                        strkubun = g_SearchModifierResult(index).modifierdivision.Substring(1, 1)
                        ' Unlike the on-screen list, which converts the character with Val, this
                        ' compares text directly. A character that is not 1 to 9 gives an empty
                        ' label in both places.
                        If strkubun = "1" Then
                            line = g_strmodifierdivision1
                        ElseIf strkubun = "2" Then
                            line = g_strmodifierdivision2
                        ElseIf strkubun = "3" Then
                            line = g_strmodifierdivision3
                        ElseIf strkubun = "4" Then
                            line = g_strmodifierdivision4
                        ElseIf strkubun = "5" Then
                            line = g_strmodifierdivision5
                        ElseIf strkubun = "6" Then
                            line = g_strmodifierdivision6
                        ElseIf strkubun = "7" Then
                            line = g_strmodifierdivision7
                        ElseIf strkubun = "8" Then
                            line = g_strmodifierdivision8
                        ElseIf strkubun = "9" Then
                            line = g_strmodifierdivision9
                        Else
                            line = ""
                        End If
                        line = line & "," & g_SearchModifierResult(index).nameofmodifiernotation
                        line = line & "," & g_SearchModifierResult(index).cordfornameofmodifierexchange
                        line = line & "," & g_SearchModifierResult(index).receiptcomputationcord
                        line = line & "," & g_SearchModifierResult(index).modifiermanagementnumber
                        sw.WriteLine(line)
                    Next
                End If
                '2013/04/01 電子呼出画面システム対応　初版 検索用ICD10-2013の処理追加 >>>
            ElseIf m_searchType = DiseaseSearchType.ICD10_2013 Then
                ' In this file ICD10-2013 is the last column, unlike its place in the on-screen
                ' list.
                line = "傷病名,ICD10,交換用コード,傷病名コード,管理番号,ICD10-2013"
                ' Header and row layout for the ICD10-2013 search type only. The ICD10 (2003)
                ' search type falls into the five-field layout below.
                sw.WriteLine(line)
                ' Rows are written as non-standard disease names first, then standard names, then
                ' substitutes. Non-standard rows leave the exchange code, disease code and
                ' management number empty.
                If g_SearchNonStdDiseaseResult IsNot Nothing AndAlso g_SearchNonStdDiseaseResult.Length > 0 Then
                    ' A non-standard row is written as name,icd10,,,,icd10_2013. The three empty
                    ' fields stand in for the exchange code, disease code and management number,
                    ' so every line has six fields.
                    For index = 0 To g_SearchNonStdDiseaseResult.Length - 1
                        line = g_SearchNonStdDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SearchNonStdDiseaseResult(index).icd10
                        line = line & ","
                        line = line & ","
                        line = line & ","
                        line = line & "," & g_SearchNonStdDiseaseResult(index).icd10_2013
                        sw.WriteLine(line)
                    Next
                End If
                If g_SearchDiseaseResult IsNot Nothing AndAlso g_SearchDiseaseResult.Length > 0 Then
                    For index = 0 To g_SearchDiseaseResult.Length - 1
                        line = g_SearchDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SearchDiseaseResult(index).icd10
                        line = line & "," & g_SearchDiseaseResult(index).cordfornameofdiseaseexchange
                        line = line & "," & g_SearchDiseaseResult(index).receiptcomputationcord
                        line = line & "," & g_SearchDiseaseResult(index).diseasemanagementnumber
                        line = line & "," & g_SearchDiseaseResult(index).icd10_2013
                        sw.WriteLine(line)
                    Next
                End If
                ' Substitute rows use the same six fields, in the same order, as the standard rows
                ' above.
                If g_SubstituteDiseaseResult IsNot Nothing AndAlso g_SubstituteDiseaseResult.Length > 0 Then
                    For index = 0 To g_SubstituteDiseaseResult.Length - 1
                        line = g_SubstituteDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SubstituteDiseaseResult(index).icd10
                        line = line & "," & g_SubstituteDiseaseResult(index).cordfornameofdiseaseexchange
                        line = line & "," & g_SubstituteDiseaseResult(index).receiptcomputationcord
                        line = line & "," & g_SubstituteDiseaseResult(index).diseasemanagementnumber
                        line = line & "," & g_SubstituteDiseaseResult(index).icd10_2013
                        sw.WriteLine(line)
                    Next
                End If
            Else
                ' Used for the standard, with-user-disease and ICD10 search types, and for any
                ' other value that is neither Modified nor ICD10_2013.
                line = "傷病名,ICD10,交換用コード,傷病名コード,管理番号"
                sw.WriteLine(line)
                If g_SearchNonStdDiseaseResult IsNot Nothing AndAlso g_SearchNonStdDiseaseResult.Length > 0 Then
                    For index = 0 To g_SearchNonStdDiseaseResult.Length - 1
                        line = g_SearchNonStdDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SearchNonStdDiseaseResult(index).icd10
                        ' A non-standard row here is name,icd10,,, with three trailing empty
                        ' fields, matching the five-column header.
                        line = line & ","
                        line = line & ","
                        line = line & ","
                        sw.WriteLine(line)
                    Next
                End If

                If g_SearchDiseaseResult IsNot Nothing AndAlso g_SearchDiseaseResult.Length > 0 Then
                    For index = 0 To g_SearchDiseaseResult.Length - 1
                        line = g_SearchDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SearchDiseaseResult(index).icd10
                        line = line & "," & g_SearchDiseaseResult(index).cordfornameofdiseaseexchange
                        line = line & "," & g_SearchDiseaseResult(index).receiptcomputationcord
                        line = line & "," & g_SearchDiseaseResult(index).diseasemanagementnumber
                        sw.WriteLine(line)
                    Next
                End If


                If g_SubstituteDiseaseResult IsNot Nothing AndAlso g_SubstituteDiseaseResult.Length > 0 Then
                    For index = 0 To g_SubstituteDiseaseResult.Length - 1
                        line = g_SubstituteDiseaseResult(index).nameofdiseasenotation
                        line = line & "," & g_SubstituteDiseaseResult(index).icd10
                        line = line & "," & g_SubstituteDiseaseResult(index).cordfornameofdiseaseexchange
                        line = line & "," & g_SubstituteDiseaseResult(index).receiptcomputationcord
                        line = line & "," & g_SubstituteDiseaseResult(index).diseasemanagementnumber
                        sw.WriteLine(line)
                    Next
                End If
            End If

            ' The writer is closed before the stream so that its buffered text is flushed into the
            ' file.
            sw.Close()
            fs.Close()

        Catch ex As Exception
            ' The writer also closes the stream, so the file is not left locked.
            If sw IsNot Nothing Then sw.Close()

            ' Errors inside CSVOut are reported here rather than raised to MenuItemCsvOut_Click,
            ' so its own Catch does not run for them.
            MsgBox("致命的なエラーが発生しました" & vbNewLine & Err.Number & vbNewLine & Err.Description, vbCritical, m_msgbox_title)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' The first click after focus arrives selects all the text. Later clicks place the caret
    ''' normally until focus leaves.
    ''' </summary>
    Private Sub TextBoxDiseaseKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDiseaseKeyword.Click
        If m_sel_Keyword = True Then
        Else
            ' Selecting all on the first click makes the keyword easy to replace. The flag then
            ' lets later clicks position the caret.
            TextBoxDiseaseKeyword.SelectAll()
            m_sel_Keyword = True
        End If
    End Sub

    ''' <summary>
    ''' Resetting the flag here makes the next click select all again.
    ''' </summary>
    Private Sub TextBoxDiseaseKeyword_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDiseaseKeyword.LostFocus
        m_sel_Keyword = False
    End Sub


    ''' <summary>
    ''' キーワードを減らして検索(最後のキーワードを除いて検索し直す)
    ''' </summary>
    Private Sub ButtonCutKeywordSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCutKeywordSearch.Click
        Dim sKeyword() As String
        Dim strkeyword As String = ""

        ' Full-width spaces become half-width, and empty entries are dropped, so the word list
        ' matches the one Search built.
        sKeyword = Trim(TextBoxDiseaseKeyword.Text.Replace("　", " ")).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        '検索に使われたキーワード(上限まで)から最後の1つを除く
        For wcnt As Integer = 0 To Math.Min(sKeyword.Length, g_keyWordMax) - 2
            strkeyword = strkeyword & sKeyword(wcnt) & " "
        Next
        ' The text box is updated before the search runs again, so the retry reads the shortened
        ' keyword.
        TextBoxDiseaseKeyword.Text = Trim(strkeyword)

        ' Runs the search again through the same handler as the search button.
        ButtonDiseaseSearch_Click(sender, e)
    End Sub

    ''' <summary>
    ''' ICD10-2003表示とICD10-2013表示の切替
    ''' </summary>
    Private Sub ButtonViewModeChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewModeChange.Click
        ' Any value other than ICD10_2013 switches to ICD10_2013, so the view flips between the
        ' two values on each click.
        If m_ViewType = ViewType.ICD10_2013 Then
            m_ViewType = ViewType.ICD10_2003
        Else
            m_ViewType = ViewType.ICD10_2013
        End If
        SetViewModeButton()

        '検索結果があれば切り替えた表示で検索し直す
        If ListViewDiseaseResult.Items.Count > 0 Then
            ' The search runs again so the rows are rebuilt with the columns of the new view.
            ButtonDiseaseSearch_Click(sender, e)
        Else
            ' With no rows, only the column layouts are redrawn for the new view, using the
            ' standard-disease layout whatever search type is selected.
            InitializeListViewColumnOfSearchResult(DiseaseSearchType.StdDisease)
            InitializeListViewColumnOfDetail(DiseaseSearchType.StdDisease)
        End If
    End Sub

    ''' <summary>
    ''' ICD10決定の条件選択
    ''' </summary>
    Private Sub ButtonMaySelectICD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMaySelectICD.Click
        Try
            Dim frmSelect As New SelectICD

            ' The current management number goes to SelectICD through this global. g_DiaFlg is
            ' reset first, so the result is applied only if the dialog sets it again.
            g_kanriCode = TextBoxICDDetailID.Text
            g_DiaFlg = False
            frmSelect.ShowDialog()

            '選択されたICD10と条件を表示する
            If g_DiaFlg Then
                ' The chosen code goes into the 2003 or the 2013 ICD10 box, depending on which
                ' view is shown.
                If m_ViewType = ViewType.ICD10_2003 Then
                    TextBoxICDDetailICD10.Text = g_strICD10
                Else
                    icd10_2013DetailTextBox.Text = g_strICD10
                End If
                LBSelect.Text = g_strEntryName
                ' The label colours come from settings strings on every selection, not from
                ' colours stored in the designer.
                LBSelect.ForeColor = GetColor(g_strICD10LblJoukenForeColor)
                LBSelect.BackColor = GetColor(g_strICD10LblJoukenBackColor)
                LBSelect.Visible = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
        End Try
    End Sub

    ''' <summary>
    ''' ICD10見出し一覧表示
    ''' </summary>
    Private Sub ButtonICID10List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonICID10List.Click
        Try
            Dim frmEntry As EntryListICD10
            Dim strKanriCode As String

            '表示中のICD10コードと管理番号を見出し一覧に渡す
            If m_ViewType = ViewType.ICD10_2003 Then
                g_strICD10 = Trim(TextBoxICDDetailICD10.Text)
            Else
                g_strICD10 = Trim(icd10_2013DetailTextBox.Text)
            End If
            g_kanriCode = TextBoxICDDetailID.Text
            g_DiaFlg = False
            ' The view, code and management number are passed to the constructor as well as set in
            ' the globals.
            frmEntry = New EntryListICD10(m_ViewType, g_strICD10, g_kanriCode)
            frmEntry.ShowDialog()

            '選択された傷病名をそのICD10で検索して選択する
            If g_DiaFlg Then
                ' The management number is copied before the search runs. Matching below then uses
                ' the value the dialog returned, even if the search changes the global.
                strKanriCode = g_kanriCode
                ' The radio button is switched to ICD10 so that the search run next looks up the
                ' returned code rather than a name.
                RadioSearchICD10.Checked = True
                TextBoxDiseaseKeyword.Text = g_strICD10
                ButtonDiseaseSearch_Click(sender, e)
                ' Rows are matched on their last sub-item, which both list layouts fill with the
                ' management number. Only the first match is selected.
                For Each item As ListViewItem In ListViewDiseaseResult.Items
                    '管理番号は最後の列
                    If item.SubItems(item.SubItems.Count - 1).Text = strKanriCode Then
                        item.Focused = True
                        item.Selected = True
                        item.EnsureVisible()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
        End Try
    End Sub

#Region "コピー＆貼り付け"
    ''' <summary>
    ''' 一覧で選択された行の指定列をクリップボードにコピーする
    ''' </summary>
    Private Sub CopySelectedItem(ByVal lv As ListView, ByVal column As Integer)
        ' With no row selected, the clipboard is cleared and left empty.
        Dim strText As String = ""

        If lv.SelectedItems.Count > 0 Then
            strText = lv.SelectedItems(0).SubItems(column).Text
        End If

        ' Clipboard calls can fail, for example when another process holds the clipboard. Any such
        ' error is ignored, and Err is cleared so it does not linger.
        On Error Resume Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(strText)
        Err.Clear()
    End Sub

    Private Sub CopyMenuItemDiseaseResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItemDiseaseResult.Click
        ' Column 1 holds the name in the result lists, whose first column is left empty or holds a
        ' label.
        CopySelectedItem(ListViewDiseaseResult, 1)
    End Sub

    Private Sub CopyMenuItemReplaced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItemReplaced.Click
        CopySelectedItem(ListViewReplaced, 1)
    End Sub

    Private Sub CopyMenuItemDiseaseIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItemDiseaseIndex.Click
        CopySelectedItem(ListViewDiseaseIndex, 1)
    End Sub

    Private Sub CopyMenuItemCompoundData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItemCompoundData.Click
        ' The compound list copies its first column, unlike the other lists.
        CopySelectedItem(ListViewComposition, 0)
    End Sub

    ''' <summary>
    ''' 編集－コピー(フォーカスのある項目からコピーする)
    ''' </summary>
    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        Dim ctrl As Control = Me.ActiveControl

        ' A container such as a SplitContainer reports itself as the active control. The loop
        ' walks down to the innermost focused control.
        Do While TypeOf ctrl Is ContainerControl AndAlso CType(ctrl, ContainerControl).ActiveControl IsNot Nothing
            ctrl = CType(ctrl, ContainerControl).ActiveControl
        Loop

        If TypeOf ctrl Is TextBox Then
            CType(ctrl, TextBox).Copy()
        ElseIf ctrl Is ListViewComposition Then
            CopySelectedItem(ListViewComposition, 0)
        ElseIf TypeOf ctrl Is ListView Then
            CopySelectedItem(CType(ctrl, ListView), 1)
        End If
    End Sub

    ''' <summary>
    ''' 編集－貼り付け(入力できるのはキーワードのみ)
    ''' </summary>
    Private Sub 貼り付けVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けVToolStripMenuItem.Click
        ' Focusing the box raises TextBoxDiseaseKeyword_GotFocus, which selects all the text, so
        ' the paste replaces the whole keyword.
        TextBoxDiseaseKeyword.Focus()
        TextBoxDiseaseKeyword.Paste()
    End Sub
#End Region

#Region "合成候補・代替候補の一覧"
    ''' <summary>
    ''' A click on the row that is already selected does not raise SelectedIndexChanged. The flag
    ''' set on GotFocus lets that click still show the details once after the list regains focus.
    ''' </summary>
    Private Sub ListViewComposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComposition.Click
        ' ListViewDiseaseResultと同様に、フォーカスを得た後で選択が変わらなかった場合に表示する
        If m_CPFlg = True Then
            ShowCompoundDetail()
        End If
    End Sub

    Private Sub ListViewComposition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComposition.GotFocus
        ' Cleared again by ShowCompoundDetail after details are shown, so later clicks rely on
        ' SelectedIndexChanged.
        m_CPFlg = True
    End Sub

    Private Sub ListViewComposition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComposition.SelectedIndexChanged
        ShowCompoundDetail()
    End Sub

    ''' <summary>
    ''' 選択された合成候補をICD10情報に表示する
    ''' </summary>
    Private Sub ShowCompoundDetail()
        Try
            ' All three conditions must hold. While the selection is being cleared between rows,
            ' SelectedItems is empty and nothing is shown.
            If ListViewComposition.Items.Count > 0 And
            ListViewComposition.FocusedItem IsNot Nothing And
            ListViewComposition.SelectedItems.Count > 0 Then
                GroupICD10Information.Text = "ICD10情報(合成候補から選択された傷病名の情報です)"
                ' The row's Name is its index as text and is converted back to the index here.
                GetICD10Detail(3, CInt(ListViewComposition.SelectedItems(0).Name))
                ' The flag is cleared only after details were shown. A click that finds no
                ' selection keeps it set.
                m_CPFlg = False
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)
        End Try
    End Sub

    Private Sub ListViewComposition_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewComposition.ColumnClick
        '同じ列のクリックで並び順を反転する
        If e.Column = m_CurrentColumnCompund Then
            m_ConvertCompund = Not m_ConvertCompund
        Else
            m_ConvertCompund = True
            m_CurrentColumnCompund = e.Column
        End If
        ' Assigning a new comparer makes the list sort again straight away.
        ListViewComposition.ListViewItemSorter = New ListViewItemComparer(e.Column, m_ConvertCompund)

        '背景色の切替
        SetListViewBackColor(ListViewComposition)
        SetEnsureVisible(ListViewComposition)
    End Sub

    Private Sub ListViewReplaced_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewReplaced.ColumnClick
        '昇順と降順を切り替える
        If ListViewReplaced.Sorting = SortOrder.Ascending Then
            ListViewReplaced.Sorting = SortOrder.Descending
        Else
            ListViewReplaced.Sorting = SortOrder.Ascending
        End If
        ListViewReplaced.ListViewItemSorter = New ListViewItemComparer(e.Column, ListViewReplaced.Sorting = SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' 類義語・カナ読み語の表示切替で索引用語を取得し直す
    ''' </summary>
    Private Sub CheckBoxRuIGi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxRuIGi.CheckedChanged, CheckBoxKaNa.CheckedChanged
        ' Both check boxes share this handler. The terms are reloaded only while a result row is
        ' selected, using the key and type stored when that row's terms were last fetched.
        If ListViewDiseaseResult.SelectedItems.Count > 0 Then
            GetDiseaseIndexTerm(m_IndexKey, m_IndexType)
        End If
    End Sub
#End Region

#Region "ICD10情報のテキスト選択"
    ''' <summary>
    ''' フォーカスを得てから最初のクリックで全選択する(TextBoxDiseaseKeyword_Clickと同様)
    ''' </summary>
    Private Sub SelectAllOnFirstClick(ByVal box As TextBox, ByRef selFlg As Boolean)
        ' The flag is passed ByRef so each text box keeps its own field. For example,
        ' TextBoxICDDetailID uses m_sel_ICDDetailID, and its LostFocus handler resets that same
        ' field.
        If selFlg = False Then
            box.SelectAll()
            selFlg = True
        End If
    End Sub

    ''' <summary>
    ''' Each detail text box has a Click handler and a LostFocus handler sharing one flag field.
    ''' When a box is added, both handlers must use the same field.
    ''' </summary>
    Private Sub TextBoxICDDetailName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailName.Click
        SelectAllOnFirstClick(TextBoxICDDetailName, m_sel_ICDDetailName)
    End Sub

    Private Sub TextBoxICDDetailName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailName.LostFocus
        m_sel_ICDDetailName = False
    End Sub

    Private Sub TextBoxICDDetailComposition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailComposition.Click
        SelectAllOnFirstClick(TextBoxICDDetailComposition, m_sel_ICDDetailComposition)
    End Sub

    Private Sub TextBoxICDDetailComposition_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailComposition.LostFocus
        m_sel_ICDDetailComposition = False
    End Sub

    Private Sub TextBoxICDDetailICD10Title_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailICD10Title.Click
        ' The title box uses m_sel_ICDDetailEntryName, which is named differently from its
        ' control.
        SelectAllOnFirstClick(TextBoxICDDetailICD10Title, m_sel_ICDDetailEntryName)
    End Sub

    Private Sub TextBoxICDDetailICD10Title_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailICD10Title.LostFocus
        m_sel_ICDDetailEntryName = False
    End Sub

    Private Sub TextBoxICDDetailICD10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailICD10.Click
        SelectAllOnFirstClick(TextBoxICDDetailICD10, m_sel_ICDDetailICD10)
    End Sub

    Private Sub TextBoxICDDetailICD10_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailICD10.LostFocus
        m_sel_ICDDetailICD10 = False
    End Sub

    Private Sub TextBoxICDDetailClassificationICD10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailClassificationICD10.Click
        ' The 2003 classification box uses m_sel_ICDDetailICDSub, and its 2013 counterpart uses
        ' m_sel_ICDDetailICDSub_2013.
        SelectAllOnFirstClick(TextBoxICDDetailClassificationICD10, m_sel_ICDDetailICDSub)
    End Sub

    Private Sub TextBoxICDDetailClassificationICD10_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailClassificationICD10.LostFocus
        m_sel_ICDDetailICDSub = False
    End Sub

    Private Sub icd10_2013DetailTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icd10_2013DetailTextBox.Click
        SelectAllOnFirstClick(icd10_2013DetailTextBox, m_sel_ICDDetailICD10_2013)
    End Sub

    Private Sub icd10_2013DetailTextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icd10_2013DetailTextBox.LostFocus
        m_sel_ICDDetailICD10_2013 = False
    End Sub

    Private Sub icd10_2013DetailClassificationTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icd10_2013DetailClassificationTextBox.Click
        SelectAllOnFirstClick(icd10_2013DetailClassificationTextBox, m_sel_ICDDetailICDSub_2013)
    End Sub

    Private Sub icd10_2013DetailClassificationTextBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles icd10_2013DetailClassificationTextBox.LostFocus
        m_sel_ICDDetailICDSub_2013 = False
    End Sub

    Private Sub TextBoxICDDetailExchangeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailExchangeCode.Click
        SelectAllOnFirstClick(TextBoxICDDetailExchangeCode, m_sel_ICDDetailChangeCode)
    End Sub

    Private Sub TextBoxICDDetailExchangeCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailExchangeCode.LostFocus
        m_sel_ICDDetailChangeCode = False
    End Sub

    Private Sub TextBoxICDDetailDiseaseCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailDiseaseCode.Click
        SelectAllOnFirstClick(TextBoxICDDetailDiseaseCode, m_sel_ICDDetailDiseaseCode)
    End Sub

    Private Sub TextBoxICDDetailDiseaseCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailDiseaseCode.LostFocus
        m_sel_ICDDetailDiseaseCode = False
    End Sub

    Private Sub TextBoxICDDetailID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailID.Click
        SelectAllOnFirstClick(TextBoxICDDetailID, m_sel_ICDDetailID)
    End Sub

    Private Sub TextBoxICDDetailID_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICDDetailID.LostFocus
        m_sel_ICDDetailID = False
    End Sub

    ''' <summary>
    ''' フォーカスを得たらキーワードを全選択する
    ''' </summary>
    Private Sub TextBoxDiseaseKeyword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDiseaseKeyword.GotFocus
        ' Focus from the keyboard also selects all. A mouse click into the box then selects all
        ' again through TextBoxDiseaseKeyword_Click, which sets the flag.
        TextBoxDiseaseKeyword.SelectAll()
    End Sub
#End Region

End Class
