Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports ByomeiKunEx
Imports Xunit

' Each test drives the main form through its own controls and handlers on the master converted
' from stubs/master: the start, the four searches, キーワードを減らして検索, the ICD10情報, 索引用語,
' 代替候補 and 合成候補 panes, column sorting, the two ICD10-2013 dialogs, CSV出力, コピー/貼り付け
' and the detail boxes' select-all.
Public Class BrowserTests

    ''' <summary>
    ''' Builds "R,G,B" with no spaces and no alpha, so colour asserts compare against strings like
    ''' "255,224,224". A named colour gives the same string as a colour built from the same
    ''' components.
    ''' </summary>
    Private Shared Function Rgb(c As Color) As String
        Return c.R & "," & c.G & "," & c.B
    End Function

    <Fact>
    Public Sub StartLoadsMasterAndVersion_MissingIniShowsAPP100001()
        ' This first start checks the normal case: the form is visible, g_DBLib is set, and the
        ' master version and view-mode button show values taken from the converted master.
        Run(Sub(f)
                Assert.True(f.Visible)
                Assert.NotNull(g_DBLib)
                Assert.Equal("TEST 2026.12", f.ToolStripMasterVersion.Text)
                Assert.Equal("ICD10-2013", f.ButtonViewModeChange.Text)
            End Sub)
        ' The INI beside the test binaries is renamed so that the second start cannot find it. The
        ' Finally renames it back even if an assert fails, so later tests still read their
        ' settings.
        Dim ini As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BYOMEI-KUN.ini")
        File.Move(ini, ini & ".bak")
        Try
            Dim messages As List(Of String) = Nothing
            Dim closed As Boolean
            ' The start runs on its own thread set to STA, because WinForms forms, dialogs and the
            ' clipboard need a single-threaded apartment. Join waits for the thread to finish
            ' before the asserts read the captured values.
            Dim t As New Threading.Thread(Sub()
                                              UseProgramFolder()
                                              Using form As New ByomeiKunEx_Main
                                                  ' Loading without the INI should raise exactly one
                                                  ' message and then leave the form disposed or hidden
                                                  ' instead of open.
                                                  messages = Modal(Sub() form.Show())
                                                  closed = form.IsDisposed OrElse Not form.Visible
                                              End Using
                                          End Sub)
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            t.Join()
            ' Single throws when no message or more than one message was captured, so this also
            ' checks that the missing INI is reported only once.
            Assert.StartsWith("APP100001", messages.Single())
            Assert.True(closed)
        Finally
            File.Move(ini & ".bak", ini)
        End Try
    End Sub

    <Fact>
    Public Sub StdSearchCountsOverLimitAndNoHit()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                ' The hits are ordered by length before they are compared, so the assert does not
                ' depend on the order the list view shows them in.
                Assert.Equal({"胃腸炎", "感染性胃腸炎"}, Names(f.ListViewDiseaseResult).OrderBy(Function(s) s.Length).ToArray())
                Assert.Equal("2件見つかりました。", f.TSSLSearchInfo.Text)
                Assert.Equal("255,224,224", Rgb(f.ListViewDiseaseResult.Items(0).BackColor))
                ' With the limit at one, a keyword with two hits reports "1件以上" instead of a
                ' count. The limit is set back to 500 before the next search, because
                ' g_intMaxCount is shared state.
                g_intMaxCount = 1
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                Assert.Equal("1件以上見つかりました。", f.TSSLSearchInfo.Text)
                g_intMaxCount = 500
                ' A single keyword with no hit shows APP100151 and leaves キーワードを減らして検索 disabled.
                ' The two keywords below have no joint hit, so they show APP100152 and enable it,
                ' since there is a word left to drop.
                Search(f, f.RadioSearchStdDisease, "骨折")
                Assert.Equal(ByomeiKunEx.My.MySettings.Default("APP100151"), f.TSSLSearchInfo.Text)
                Assert.False(f.ButtonCutKeywordSearch.Enabled)
                Search(f, f.RadioSearchStdDisease, "胃腸炎 骨折")
                Assert.Equal(ByomeiKunEx.My.MySettings.Default("APP100152"), f.TSSLSearchInfo.Text)
                Assert.True(f.ButtonCutKeywordSearch.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub WithUserDiseaseListsNonStandardFirstInItsColour()
        Run(Sub(f)
                Search(f, f.RadioSearchWithUserDisease, "感冒")
                ' Items(0) is read directly, so this also checks order: the non-standard row comes
                ' before the standard 感冒 row.
                Dim first As ListViewItem = f.ListViewDiseaseResult.Items(0)
                Assert.Equal(" ", first.Text)
                Assert.Equal("感冒様症状", first.SubItems(1).Text)
                Assert.Equal("255,255,192", Rgb(first.BackColor))
                Assert.Contains("感冒", Names(f.ListViewDiseaseResult))
                ' Selecting the non-standard row fills the detail name but leaves the 索引用語 list
                ' empty.
                SelectRow(f.ListViewDiseaseResult, "感冒様症状")
                Assert.Equal("感冒様症状", f.TextBoxICDDetailName.Text)
                Assert.Equal(0, f.ListViewDiseaseIndex.Items.Count)
                ' A code other than no hit (here 900001 from a library not loaded) is shown, and the
                ' cursor comes back.
                g_DBLib = New DispackExWrap.BasicAccessWrap
                Assert.Equal({"900001" & vbCrLf & ByomeiKunEx.My.MySettings.Default("E900001")}, Search(f, f.RadioSearchWithUserDisease, "感冒"))
                Assert.Equal(Cursors.Arrow, f.Cursor)
            End Sub)
    End Sub

    <Fact>
    Public Sub ICD10SearchIn2013And2003Views()
        Run(Sub(f)
                ' The keyword is full-width lower case, yet it finds the J10 row, so ICD10 search
                ' must match it in half-width upper case.
                Search(f, f.RadioSearchICD10, "ｊ１０")
                Assert.Equal({"インフルエンザ"}, Names(f.ListViewDiseaseResult))
                Assert.Equal("ICD10-2013", f.ColumnDiseaseResult04.Text)
                ' The switch runs through Modal in case it raises a message. Afterwards the button
                ' text and colour change, the fourth column is renamed, and the same keyword now
                ' lists two rows.
                Modal(Sub() f.ButtonViewModeChange.PerformClick())
                Assert.Equal("ICD10-2003", f.ButtonViewModeChange.Text)
                Assert.Equal("255,224,192", Rgb(f.ButtonViewModeChange.BackColor))
                Assert.Equal("交換用ｺｰﾄﾞ", f.ColumnDiseaseResult04.Text)
                Assert.Equal(2, f.ListViewDiseaseResult.Items.Count)
                SelectRow(f.ListViewDiseaseResult, "鳥インフルエンザ")
                ' In the 2003 view the ICD10 detail box becomes visible and holds the 2003 code
                ' J101, while the 2013 box keeps J09 for the same row.
                Assert.True(f.TextBoxICDDetailICD10.Visible)
                Assert.Equal("J101", f.TextBoxICDDetailICD10.Text)
                Assert.Equal("J09", f.icd10_2013DetailTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ModifierSearchShowsClassLabels()
        Run(Sub(f)
                Search(f, f.RadioSearchModified, "急性")
                Dim row As ListViewItem = f.ListViewDiseaseResult.Items(0)
                ' In modifier search the first column holds the class label, followed by the
                ' modifier and its code.
                Assert.Equal({"区分1", "急性", "1001"}, {row.Text, row.SubItems(1).Text, row.SubItems(2).Text})
                Assert.Equal("区分", f.ColumnDiseaseResult01.Text)
                SelectRow(f.ListViewDiseaseResult, "急性")
                ' Selecting a modifier lists 索引用語 entries that include it.
                Assert.Contains("急性", Names(f.ListViewDiseaseIndex))
            End Sub)
    End Sub

    <Fact>
    Public Sub CutKeywordSearchDropsTheLastWord()
        Run(Sub(f)
                ' The two words are separated by a full-width space. Dropping the last word leaves
                ' 胃腸炎, and searching it again gives the same two hits as the single-word search.
                Search(f, f.RadioSearchStdDisease, "胃腸炎　骨折")
                Modal(Sub() f.ButtonCutKeywordSearch.PerformClick())
                Assert.Equal("胃腸炎", f.TextBoxDiseaseKeyword.Text)
                Assert.Equal(2, f.ListViewDiseaseResult.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectingARowFillsDetailIndexSubstituteAndCompound()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "感冒")
                SelectRow(f.ListViewDiseaseResult, "感冒")
                ' The four detail boxes are compared as one array: name, 2013 code, exchange code
                ' and management number.
                Assert.Equal({"感冒", "J00", "KB01", "10000001"}, {f.TextBoxICDDetailName.Text, f.icd10_2013DetailTextBox.Text, f.TextBoxICDDetailExchangeCode.Text, f.TextBoxICDDetailID.Text})
                ' With both check boxes cleared, only the entry itself is listed. Ticking both
                ' adds 風邪 and カンボウ.
                Assert.Equal({"感冒"}, Names(f.ListViewDiseaseIndex))
                f.CheckBoxRuIGi.Checked = True
                f.CheckBoxKaNa.Checked = True
                Assert.Contains("風邪", Names(f.ListViewDiseaseIndex))
                Assert.Contains("カンボウ", Names(f.ListViewDiseaseIndex))
                Assert.Equal({"急性上気道炎", "急性上気道感染症"}, Names(f.ListViewReplaced))
                Assert.True(f.LBReplacedInfo.Visible)
                ' isRunningXPOrLater is shared, so Finally clears it and other tests do not see
                ' grouped lists. Deselecting first makes the next selection a real change that
                ' fills the panes again.
                isRunningXPOrLater = True
                Try
                    f.ListViewDiseaseResult.SelectedItems(0).Selected = False
                    SelectRow(f.ListViewDiseaseResult, "感冒")
                    ' With the flag set, the 代替候補 rows are placed in a single group.
                    Assert.Equal(1, f.ListViewReplaced.Groups.Count)
                Finally
                    isRunningXPOrLater = False
                End Try
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                SelectRow(f.ListViewDiseaseResult, "胃腸炎")
                ' Column 0 of 合成候補 holds the compound names; for 胃腸炎 the list starts in name
                ' order.
                Assert.Equal({"急性胃腸炎", "慢性胃腸炎"}, Names(f.ListViewComposition, 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub SubstituteRowShowsInSubstituteColours()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "感冒")
                SelectRow(f.ListViewDiseaseResult, "感冒")
                ' Selecting a 代替候補 row replaces the detail with the substitute, tints the name
                ' box, shows LBSelect, and puts 代替候補 in the group title.
                SelectRow(f.ListViewReplaced, "急性上気道炎")
                Assert.Equal("急性上気道炎", f.TextBoxICDDetailName.Text)
                Assert.Equal("255,255,224", Rgb(f.TextBoxICDDetailName.BackColor))
                Assert.True(f.LBSelect.Visible)
                Assert.Contains("代替候補", f.GroupICD10Information.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsResultCompoundAndSelectICD()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "糖尿病")
                ' The handler is private, so Priv calls it by name. Column 5 is clicked twice to
                ' check the first order and then its reverse.
                Priv(f, "ListViewDiseaseResult_ColumnClick", f.ListViewDiseaseResult, New ColumnClickEventArgs(5))
                Dim up As String() = Names(f.ListViewDiseaseResult, 5)
                ' up is read after the first click and must already be in the order that OrderBy
                ' gives.
                Assert.Equal(up.OrderBy(Function(s) s).ToArray(), up)
                Priv(f, "ListViewDiseaseResult_ColumnClick", f.ListViewDiseaseResult, New ColumnClickEventArgs(5))
                Assert.Equal(up.Reverse().ToArray(), Names(f.ListViewDiseaseResult, 5))
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                SelectRow(f.ListViewDiseaseResult, "胃腸炎")
                ' For 合成候補 column 0 the first click leaves the names in their ascending order, and
                ' the second click reverses them.
                Priv(f, "ListViewComposition_ColumnClick", f.ListViewComposition, New ColumnClickEventArgs(0))
                Assert.Equal({"急性胃腸炎", "慢性胃腸炎"}, Names(f.ListViewComposition, 0))
                Priv(f, "ListViewComposition_ColumnClick", f.ListViewComposition, New ColumnClickEventArgs(0))
                Assert.Equal({"慢性胃腸炎", "急性胃腸炎"}, Names(f.ListViewComposition, 0))
                Using s As New SelectICD
                    ' g_kanriCode is set before Show so that the dialog lists the codes for that
                    ' management number. After two clicks on column 1, E112 comes before E102.
                    g_kanriCode = "10000011"
                    s.Show()
                    Priv(s, "ListView1_ColumnClick", s.ListView1, New ColumnClickEventArgs(1))
                    Priv(s, "ListView1_ColumnClick", s.ListView1, New ColumnClickEventArgs(1))
                    Assert.Equal({"E112", "E102"}, Names(s.ListView1))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub MaySelectICDOpensSelectICDAndShowsTheChoice()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "糖尿病性腎症")
                SelectRow(f.ListViewDiseaseResult, "糖尿病性腎症")
                Assert.True(f.ButtonMaySelectICD.Enabled)
                ' The second lambda acts on the dialog that opens: it selects the second row and
                ' presses ButtonSelect. The chosen code then shows in the 2013 box and the chosen
                ' name shows in LBSelect.
                Modal(Sub() f.ButtonMaySelectICD.PerformClick(),
                      Sub(dialog)
                          Dim s As SelectICD = CType(dialog, SelectICD)
                          s.ListView1.Items(1).Selected = True
                          s.ButtonSelect.PerformClick()
                      End Sub)
                Assert.Equal("E112", f.icd10_2013DetailTextBox.Text)
                Assert.Equal("2型糖尿病性腎症", f.LBSelect.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EntryListReturnsTheChosenDisease_FifthDigitPageShowsTheCategoryPage()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "糖尿病性腎症")
                SelectRow(f.ListViewDiseaseResult, "糖尿病性腎症")
                Dim flag As String = Nothing
                ' The handler runs for each dialog that opens. For ICD105Info it records g_hyouji
                ' and closes the dialog. For the entry list it presses Button3, selects the 糖尿病
                ' row and presses Button2.
                Dim messages As List(Of String) =
                    Modal(Sub() f.ButtonICID10List.PerformClick(),
                          Sub(dialog)
                              If TypeOf dialog Is ICD105Info Then
                                  flag = g_hyouji
                                  dialog.Close()
                                  Return
                              End If
                              Dim e As EntryListICD10 = CType(dialog, EntryListICD10)
                              e.Button3.PerformClick()
                              ' First throws if no row has 糖尿病 in column 1, which fails the test
                              ' at this point.
                              e.ListViewICDEntryList.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "糖尿病").Selected = True
                              e.Button2.PerformClick()
                          End Sub)
                ' Mono's WebBrowser has no engine and keeps no DocumentText, so the page that ICD105Info
                ' loads for the flag it was given is fetched again here.
                Assert.Empty(messages)
                ' ICD105Info is handed the three-character category E14, while the four-character
                ' E149 is what goes back into the keyword box.
                Assert.Equal("E14", flag)
                Dim page As New System.Text.StringBuilder
                ' The library is expected to return 0 here and to build a page whose heading names
                ' E14 and its 5桁目分類.
                Assert.Equal(0, g_DBLib.GetICD10FifthColumnInfo(flag, page))
                Assert.Contains("<h3>E14 詳細不明の糖尿病 5桁目分類", page.ToString())
                ' Returning from the entry list switches to ICD10 search, puts E149 in the keyword
                ' box and selects the 糖尿病 row.
                Assert.True(f.RadioSearchICD10.Checked)
                Assert.Equal("E149", f.TextBoxDiseaseKeyword.Text)
                Assert.Equal("糖尿病", f.ListViewDiseaseResult.SelectedItems(0).SubItems(1).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CsvOutWritesEachLayoutAndRefusesEmptyResults()
        Run(Sub(f)
                ' One temporary file is written over by each export below.
                Dim csv As String = Path.GetTempFileName()
                Search(f, f.RadioSearchStdDisease, "骨折")
                ' A search with no hit refuses export with APP100111. Switching to modifier search
                ' then gives APP100112 instead.
                Assert.StartsWith("APP100111", Modal(Sub() f.MenuItemCsvOut.PerformClick()).Single())
                f.RadioSearchModified.Checked = True
                Assert.StartsWith("APP100112", Modal(Sub() f.MenuItemCsvOut.PerformClick()).Single())
                Search(f, f.RadioSearchStdDisease, "感冒")
                ' CSVOut is called directly with a path, so no save dialog is involved. The
                ' standard layout writes a header plus one row of five columns.
                Priv(f, "CSVOut", csv)
                Assert.Equal({"傷病名,ICD10,交換用コード,傷病名コード,管理番号", "感冒,J00,KB01,8830001,10000001"}, File.ReadAllLines(csv))
                Search(f, f.RadioSearchICD10, "J00")
                Priv(f, "CSVOut", csv)
                ' In ICD10 search the row gains a sixth column that repeats the ICD10 code.
                Assert.Equal("感冒,J00,KB01,8830001,10000001,J00", File.ReadAllLines(csv)(1))
                Search(f, f.RadioSearchModified, "右")
                Priv(f, "CSVOut", csv)
                ' In modifier search the row starts with the class label, followed by the
                ' modifier, its code twice and its own management number.
                Assert.Equal("区分2,右,2001,2001,M0000003", File.ReadAllLines(csv)(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyItemsAndPaste()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "感冒")
                SelectRow(f.ListViewDiseaseResult, "感冒")
                ' Each list's copy item puts the selected row's name on the clipboard: the result,
                ' 代替候補, 索引用語 and 合成候補 lists in turn.
                f.CopyMenuItemDiseaseResult.PerformClick()
                Assert.Equal("感冒", Clipboard.GetText())
                f.ListViewReplaced.Items(0).Selected = True
                f.CopyMenuItemReplaced.PerformClick()
                Assert.Equal("急性上気道炎", Clipboard.GetText())
                f.ListViewDiseaseIndex.Items(0).Selected = True
                f.CopyMenuItemDiseaseIndex.PerformClick()
                Assert.Equal("感冒", Clipboard.GetText())
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                SelectRow(f.ListViewDiseaseResult, "胃腸炎")
                f.ListViewComposition.Items(0).Selected = True
                f.CopyMenuItemCompoundData.PerformClick()
                Assert.Equal("急性胃腸炎", Clipboard.GetText())
                ' The edit menu's copy takes the selection of the focused text box, here the
                ' management number of 胃腸炎. Paste then writes it into the emptied keyword box.
                f.TextBoxICDDetailID.Focus()
                f.TextBoxICDDetailID.SelectAll()
                f.コピーCToolStripMenuItem.PerformClick()
                Assert.Equal("10000007", Clipboard.GetText())
                f.TextBoxDiseaseKeyword.Text = ""
                f.貼り付けVToolStripMenuItem.PerformClick()
                Assert.Equal("10000007", f.TextBoxDiseaseKeyword.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DetailBoxSelectsAllOnTheFirstClickOnly()
        Run(Sub(f)
                Search(f, f.RadioSearchStdDisease, "感冒")
                SelectRow(f.ListViewDiseaseResult, "感冒")
                Dim box As TextBox = f.TextBoxICDDetailName
                ' The first click selects the whole text. A second click leaves the cleared
                ' selection alone until LostFocus re-arms select-all for the next click.
                Priv(f, "TextBoxICDDetailName_Click", box, EventArgs.Empty)
                Assert.Equal(box.Text.Length, box.SelectionLength)
                box.SelectionLength = 0
                Priv(f, "TextBoxICDDetailName_Click", box, EventArgs.Empty)
                Assert.Equal(0, box.SelectionLength)
                Priv(f, "TextBoxICDDetailName_LostFocus", box, EventArgs.Empty)
                Priv(f, "TextBoxICDDetailName_Click", box, EventArgs.Empty)
                Assert.Equal(box.Text.Length, box.SelectionLength)
            End Sub)
    End Sub

    <Fact>
    Public Sub CompoundRowShowsInCompoundColours_ResultClickShowsTheRowAgain_ReplacedColumnClickSorts()
        Run(Sub(f)
                ' The compound colour comes from a shared setting string, so it is set before the
                ' compound row is selected and is then read back as the name box colour.
                g_strCompundInfoBackColor = "200,200,255"
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                SelectRow(f.ListViewDiseaseResult, "胃腸炎")
                SelectRow(f.ListViewComposition, "急性胃腸炎", 0)
                ' A compound row shows its name, its parts joined with "+", and a management
                ' number starting with G.
                Assert.Equal({"急性胃腸炎", "急性+胃腸炎", "G0000001"}, {f.TextBoxICDDetailName.Text, f.TextBoxICDDetailComposition.Text, f.TextBoxICDDetailID.Text})
                Assert.Equal("200,200,255", Rgb(f.TextBoxICDDetailName.BackColor))
                ' GotFocus followed by Click on the result list restores the result row's detail
                ' and keeps 合成候補 as it was.
                Priv(f, "ListViewDiseaseResult_GotFocus", f.ListViewDiseaseResult, EventArgs.Empty)
                Priv(f, "ListViewDiseaseResult_Click", f.ListViewDiseaseResult, EventArgs.Empty)
                Assert.Equal("胃腸炎", f.TextBoxICDDetailName.Text)
                Assert.Equal({"急性胃腸炎", "慢性胃腸炎"}, Names(f.ListViewComposition, 0))
                Search(f, f.RadioSearchStdDisease, "感冒")
                SelectRow(f.ListViewDiseaseResult, "感冒")
                ' Clicking column 1 of 代替候補 switches that list to Descending.
                Priv(f, "ListViewReplaced_ColumnClick", f.ListViewReplaced, New ColumnClickEventArgs(1))
                Assert.Equal(SortOrder.Descending, f.ListViewReplaced.Sorting)
                ' The next selection fills 代替候補 again, row by row, without the sorter of the click.
                Search(f, f.RadioSearchStdDisease, "感冒")
                ' No message is expected while 代替候補 is refilled. The names are compared after
                ' sorting, since their order is not what is asserted here.
                Assert.Empty(Modal(Sub() SelectRow(f.ListViewDiseaseResult, "感冒")))
                Assert.Equal({"急性上気道感染症", "急性上気道炎"}, Names(f.ListViewReplaced).OrderBy(Function(s) s).ToArray())
                Assert.Equal("感冒", f.TextBoxICDDetailName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadBaseINF_RejectsMissingKeyBadColourBadIntegerAndBadClass()
        Run(Sub(f)
                Dim good As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BYOMEI-KUN.ini"))
                Dim ini As String = Path.GetTempFileName()
                ' check copies the good INI with the key removed and, unless value is Nothing,
                ' adds the key back with that value. It then returns what ReadBaseINF gives: 0
                ' when the file is accepted and -1 when it is rejected.
                Dim check = Function(key As String, value As String) As Short
                                File.WriteAllLines(ini, good.Where(Function(l) Not l.StartsWith(key & "=")).Concat(If(value Is Nothing, New String() {}, {key & "=" & value})), System.Text.Encoding.UTF8)
                                Return CShort(Priv(f, "ReadBaseINF", ini))
                            End Function
                Assert.Equal(0S, check("キーワード上限", "5"))
                Assert.Equal(-1S, check("作業班サイト", Nothing))
                ' Each of these calls breaks one kind of value: a missing key, a colour component
                ' of 256, a colour with only two parts, a non-integer, and two lists that are not
                ' accepted.
                Assert.Equal(-1S, check("検索結果ラベルForeColor", "0,0,256"))
                Assert.Equal(-1S, check("ICD10情報BackColor", "0,0"))
                Assert.Equal(-1S, check("傷病名検索結果Grid", "x"))
                Assert.Equal(-1S, check("索引用語同義語区分", "1,2,3,4"))
                Assert.Equal(-1S, check("傷病名検索時採択区分", "1,a"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Search_LimitsKeywordsAndTreatsFullWidthSpacesAsSeparators()
        Run(Sub(f)
                ' With g_keyWordMax at 1 only the first word is searched, so "胃腸炎 骨折" gives the
                ' two 胃腸炎 hits instead of none.
                g_keyWordMax = 1
                Search(f, f.RadioSearchStdDisease, "胃腸炎 骨折")
                Assert.Equal(2, f.ListViewDiseaseResult.Items.Count)
                g_keyWordMax = 5
                ' Leading, trailing and doubled full-width spaces act only as separators and
                ' produce no empty keywords.
                Search(f, f.RadioSearchStdDisease, "　感染性　　胃腸炎　")
                Assert.Equal({"感染性胃腸炎"}, Names(f.ListViewDiseaseResult))
                ' ICD10 search with two words is refused with a single APP100012 message.
                Assert.StartsWith("APP100012", Search(f, f.RadioSearchICD10, "J00 J01").Single())
            End Sub)
    End Sub
End Class
