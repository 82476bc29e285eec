Partial Public Class ByomeiKunEx_Main
    Inherits System.Windows.Forms.Form

    '索引用語の取得キー(類義語・カナ読み語の切替で取得し直す)
    Private m_IndexKey As String
    ''' <summary>
    ''' Together with m_IndexKey, this holds the type (1 disease name, 2 modifier) from the last
    ''' GetDiseaseIndexTerm call. Both are stored before any check, so even a rejected or empty-key
    ''' call overwrites them.
    ''' </summary>
    Private m_IndexType As Integer
    '合成候補一覧のクリック処理用
    Private m_CPFlg As Boolean

#Region "Windows フォーム デザイナーで必要です。"
#End Region

#Region "初期処理&終了化処理"
    ''' <summary>
    ''' Drops the form's references to the database wrapper and to the cached search, substitute and
    ''' ICD result arrays that the rest of the form reads.
    ''' </summary>
    Private Sub ByomeiKunEx_Main_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'オブジェクトの解放

        g_DBLib = Nothing
        g_SearchDiseaseResult = Nothing
        g_SubstituteDiseaseResult = Nothing
        g_SubstituteResult = Nothing
        g_ICDEntryChapter = Nothing
        g_ICDEntryDiseaseResult = Nothing
        g_ICDEntrySDiseaseResult = Nothing

    End Sub

    ''' <summary>
    ''' フォームのロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ByomeiKunEx_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form stays hidden under a wait cursor until Initialize has read the settings file
        ' and opened the master data. Only after that are the controls set up and the form shown.
        ' An exception anywhere in these steps shows the fatal box and closes the form.
        Try

            'カーソルをビジーにする
            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            'フォームの非表示
            Me.Visible = False

            ' Starts False; GetICD10Detail enables ButtonFukuro only when this flag is True and a
            ' 2003 ICD10 code is shown.
            g_fukuFlg = False

            'メッセージタイトルの取得
            If Not String.IsNullOrEmpty(My.Application.Info.Title) Then
                ' m_msgbox_title is the caption used by ShowMessage and by every MsgBox in this
                ' form, so it must be set before Initialize can report an error.
                m_msgbox_title = My.Application.Info.Title
            Else
                m_msgbox_title = String.Empty
            End If

            'フォームタイトルの表示
            Me.Text = m_msgbox_title

            'クリック処理用の定義(項目数まで)
            'この場合、0クリックを押した状態
            m_CurrentColumn = -1
            ' The composition list uses the same -1 meaning no current sort column; GetCompundData
            ' sets it back to -1 whenever it reloads that list.
            m_CurrentColumnCompund = -1
            ' m_Convert is the result list's sort direction passed to ListViewItemComparer, True
            ' for descending and False for ascending.
            m_Convert = False

            '初期処理
            If Initialize() = RETERR Then
                ' If Initialize returns -1, the still hidden form is closed and Load stops. No
                ' later setup step runs.
                Me.TopMost = False
                'カーソルを元に戻す
                Me.Cursor = Windows.Forms.Cursors.Arrow
                Me.Close()
                Exit Sub
            End If


            'タイトルにMAXキーワード数を追加する
            GroupDisease.Text = "①傷病名検索(ｷｰﾜｰﾄﾞはｽﾍﾟｰｽで区切って" & g_keyWordMax.ToString() & "個まで指定可能)"
            '標準病名で検索ボタンをチェック
            RadioSearchStdDisease.Checked = True
            '詳細項目見出しの設定
            InitializeListViewColumnOfDetail(DiseaseSearchType.StdDisease)


            '代行者指定は選択を無効にして更新を許可にする
            RadioSearchWithUserDisease.Enabled = True
            '国際のｺｰﾄﾞ参照可
            RadioSearchICD10.Enabled = True
            RadioSearchModified.Enabled = True

            'ICD10群の初期化
            InitDetailArea()

            'バージョン表示
            ToolStripApplicationName.Text = m_msgbox_title
            ' g_StrVersion was filled by Initialize from the master file version, so this line
            ' depends on Initialize having returned RETOK.
            ToolStripMasterVersion.Text = g_StrVersion


            '初期表示時、ListViewのグリッドがONなら表示する
            '------------------------------------------------------------------
            '検索傷病名グリッド
            If g_intDeseaseNameGrid = 1 Then
                ' Each grid setting turns lines on only when it is exactly 1; any other value,
                ' including 0, turns them off.
                ListViewDiseaseResult.GridLines = True
            Else
                ListViewDiseaseResult.GridLines = False
            End If

            '病名インデックスグリッド
            If g_intDeseaseIndexGrid = 1 Then
                ListViewDiseaseIndex.GridLines = True
            Else
                ListViewDiseaseIndex.GridLines = False
            End If

            '代替候補のグリッドの設定
            '代行者選択時：今は有効にする
            If g_intReplaceGrid = 1 And g_strGroupView.Equals("0") Then

                ' The replaced list must already have at least two columns.
                ListViewReplaced.Columns(0).Width = g_intReplacedColumn01
                ' Both widths come from the settings file read by Initialize.
                ListViewReplaced.Columns(1).Width = g_intReplacedColumn02

                ' Nonclickable headers raise no ColumnClick, so the replaced list offers no header
                ' sorting in this layout.
                ListViewReplaced.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable

                ' The header captions from the settings replace the designer text.
                ListViewReplaced.Columns(0).Text = g_strICDTitle01
                ListViewReplaced.Columns(1).Text = g_strICDTitle02

                ListViewReplaced.GridLines = True

            Else
                ' When the group view setting is not "0" or the grid setting is not 1, the columns
                ' keep their designer widths and captions and only the grid lines are turned off.
                ListViewReplaced.GridLines = False
            End If

            '国際の連結リストのグリッドの設定
            If g_intUnionListGrid = 1 Then
                ListViewComposition.GridLines = True
            Else
                ListViewComposition.GridLines = False
            End If

            'クリップボードのクリア
            Clipboard.Clear()

            'フォームの表示
            Me.Visible = True

            'フォーカスをキーワードに設定する
            TextBoxDiseaseKeyword.Focus()

            'カーソルを通常に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow

            ' TopMost is dropped before Activate so the form comes to the front without staying
            ' above other windows.
            Me.TopMost = False

            Me.Activate()

        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow

            ' The splash form is hidden and its TopMost dropped so the error box is not covered by
            ' it.
            ByomeiKunEX_Splash.TopMost = False
            ByomeiKunEX_Splash.Visible = False

            'メッセージ出力
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)

            'メインフォームを閉じる
            Me.Close()
        End Try

    End Sub


    ''' <summary>
    ''' 初期処理(設定ファイルとマスタの読み込み)
    ''' </summary>
    ''' <returns>0:正常終了／-1:異常終了</returns>
    Private Function Initialize() As Short
        ' intRet carries the wrapper's return code, where 0 means success and any other value is
        ' shown through ShowMessage.
        Dim intRet As Integer
        Dim version As New System.Text.StringBuilder

        ' The result starts as RETERR so that every early Exit Function reports failure; only the
        ' last line of the function sets RETOK.
        Initialize = RETERR

        '表示種別の初期値はICD10-2013
        m_ViewType = ViewType.ICD10_2013

        '設定ファイルの読み込み
        If ReadBaseINF(System.IO.Path.Combine(My.Application.Info.DirectoryPath, INIFILE)) = RETERR Then
            ByomeiKunEX_Splash.TopMost = False
            ByomeiKunEX_Splash.Visible = False
            ' The ID starts with "A", so ShowMessage reads the setting under this exact name.
            ShowMessage("APP100001")
            Exit Function
        End If

        'マスタの読み込みとバージョンの取得
        g_DBLib = New DispackExWrap.BasicAccessWrap
        ' GetFileVersion runs only when opening the master file returned 0. A nonzero code from
        ' either call is shown as a message ID.
        intRet = g_DBLib.Initialize(g_strDBLibFile)
        If intRet = 0 Then
            intRet = g_DBLib.GetFileVersion(version)
        End If
        If intRet <> 0 Then
            ByomeiKunEX_Splash.TopMost = False
            ByomeiKunEX_Splash.Visible = False
            ' CStr turns the code into the message ID, so ShowMessage looks up "E" followed by the
            ' digits.
            ShowMessage(CStr(intRet))
            Exit Function
        End If
        ' The builder was filled by GetFileVersion; Load later shows this text in the status
        ' strip.
        g_StrVersion = version.ToString

        '表示切替ボタンはキーワードの右に表示する
        ButtonViewModeChange.Visible = True
        ' The keyword box is narrowed to end 6 pixels left of the view button. For example, a box
        ' Left of 10 and a button Left of 400 give a width of 400 - 10 - 6 = 384.
        TextBoxDiseaseKeyword.Width = ButtonViewModeChange.Left - TextBoxDiseaseKeyword.Left - 6
        ' This must follow the m_ViewType assignment above, because the button caption and color
        ' are chosen from it.
        SetViewModeButton()

        'ICD10-2003の項目はICD10-2013の項目と同じ位置・同じ色で表示する
        LBICDDetailICD10.Location = icd10_2013Label.Location
        TextBoxICDDetailICD10.Location = icd10_2013DetailTextBox.Location
        LBICDDetailClassificationICD10.Location = detailClassificationIcd10_2013Label.Location
        TextBoxICDDetailClassificationICD10.Location = icd10_2013DetailClassificationTextBox.Location
        LBICDDetailICD10.ForeColor = icd10_2013Label.ForeColor
        LBICDDetailClassificationICD10.ForeColor = detailClassificationIcd10_2013Label.ForeColor

        ButtonFukuro.Visible = True
        ButtonCutKeywordSearch.Enabled = False
        ' GetColor throws when the setting is not three byte values separated by commas. There is
        ' no Try here, so the Load handler's Catch shows the fatal box.
        LBReplacedInfo.ForeColor = GetColor(g_strReplaceForeColor)

        Initialize = RETOK
    End Function

    ''' <summary>
    ''' 表示切替ボタンに表示中の版と色を設定する
    ''' </summary>
    Private Sub SetViewModeButton()
        ' The color settings are arrays of the R, G and B parts, and they are joined back with
        ' commas for GetColor. For example, {"255","200","0"} becomes "255,200,0".
        Dim colorParam() As String

        If m_ViewType = ViewType.ICD10_2003 Then
            ButtonViewModeChange.Text = "ICD10-2003"
            colorParam = g_strViewChangeButton2003BackColor
        Else
            ButtonViewModeChange.Text = "ICD10-2013"
            colorParam = g_strViewChangeButton2013BackColor
        End If

        If colorParam IsNot Nothing Then
            ButtonViewModeChange.BackColor = GetColor(String.Join(",", colorParam))
        Else
            ' With no color setting for the current version, the button falls back to the system
            ' control color and its themed look.
            ButtonViewModeChange.BackColor = System.Drawing.SystemColors.Control
            ButtonViewModeChange.UseVisualStyleBackColor = True
        End If
    End Sub

    ''' <summary>
    ''' "R,G,B"形式の色を取得する
    ''' </summary>
    Private Function GetColor(ByVal colorParam As String) As System.Drawing.Color
        ' Only the first three parts are read, and any extra parts are ignored. A part that is not
        ' a number from 0 to 255, or fewer than three parts, makes CByte or the index throw. For
        ' example, "0,128,255" gives R 0, G 128 and B 255, fully opaque.
        Dim colorParts() As String = colorParam.Split(","c)
        Return System.Drawing.Color.FromArgb(CByte(colorParts(0)), CByte(colorParts(1)), CByte(colorParts(2)))
    End Function

#End Region
    '画面の初期状態を設定するモジュール
    ''' <summary>
    ''' ICD10詳細の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitDetailArea()
        'ICD10名称
        Me.TextBoxICDDetailName.Text = ""
        ' Back colors are reset along with the text, so a color set elsewhere for an earlier
        ' selection does not carry over.
        Me.TextBoxICDDetailName.BackColor = System.Drawing.SystemColors.Window
        'プレコーディネーション
        Me.TextBoxICDDetailComposition.Text = ""
        Me.TextBoxICDDetailComposition.BackColor = System.Drawing.SystemColors.Window
        '選択された傷病名
        Me.TextBoxICDDetailICD10Title.Text = ""
        Me.TextBoxICDDetailICD10Title.BackColor = System.Drawing.SystemColors.Window
        'ICD10コード
        Me.TextBoxICDDetailICD10.Text = ""
        Me.TextBoxICDDetailICD10.BackColor = System.Drawing.SystemColors.Window
        '分類コード
        Me.TextBoxICDDetailClassificationICD10.Text = ""
        Me.TextBoxICDDetailClassificationICD10.BackColor = System.Drawing.SystemColors.Window
        'ICD10コード(2013年版)
        icd10_2013DetailTextBox.Text = String.Empty
        icd10_2013DetailTextBox.BackColor = System.Drawing.SystemColors.Window
        '分類コード(2013年版)
        icd10_2013DetailClassificationTextBox.Text = String.Empty
        icd10_2013DetailClassificationTextBox.BackColor = System.Drawing.SystemColors.Window
        'ICD10の交換番号
        Me.TextBoxICDDetailExchangeCode.Text = ""
        Me.TextBoxICDDetailExchangeCode.BackColor = System.Drawing.SystemColors.Window
        '犯罪行為の記載の有無
        Me.TextBoxICDDetailDiseaseCode.Text = ""
        Me.TextBoxICDDetailDiseaseCode.BackColor = System.Drawing.SystemColors.Window
        'ICD10固有ID
        Me.TextBoxICDDetailID.Text = ""
        Me.TextBoxICDDetailID.BackColor = System.Drawing.SystemColors.Window


        '病名インデックスのクリア
        Me.ListViewDiseaseIndex.Items.Clear()

        'ListView（代替候補）のクリア
        Me.ListViewReplaced.Items.Clear()

        ' The select button stays disabled until GetICD10Detail shows a record that has candidate
        ' plural ICD codes.
        Me.ButtonMaySelectICD.Enabled = False
        Me.ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
        ' Setting BackColor on a Button turns UseVisualStyleBackColor off, so it is set back to
        ' True afterwards to restore the themed look. This order must be kept.
        Me.ButtonMaySelectICD.UseVisualStyleBackColor = True

        ' Both buttons are enabled again by GetICD10Detail only when the detail area shows an
        ' ICD10 code.
        Me.ButtonICID10List.Enabled = False
        Me.ButtonFukuro.Enabled = False

        ' The hint labels are hidden and LBSelect emptied until a new selection fills them.
        Me.LBReplacedInfo.Visible = False
        Me.LBSelect.Visible = False

        Me.LBSelect.Text = ""

        ' The caption is reset because selecting a replacement candidate replaces it with a longer
        ' one.
        Me.GroupICD10Information.Text = "ICD10情報"
    End Sub


#Region "検索傷病名リストのカラムを選択する処理"
#Region "カラムクリック処理"
    Private Sub ListViewDiseaseResult_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewDiseaseResult.ColumnClick
        '傷病名検索のColumn部のクリック処理
        'クリック処理

        On Error Resume Next

        ' clickedColumn.Index equals e.Column; it is used only for the columns that are not
        ' sortable.
        Dim clickedColumn = ListViewDiseaseResult.Columns(e.Column)

        ' In the normal search modes column 0 cannot be sorted; in Modified mode column 6 cannot.
        ' Clicking the current column again flips the order, and a new column always starts
        ' descending (m_Convert True).
        If (m_searchType <> DiseaseSearchType.Modified) Then
            ' Column 0 has an empty heading in both standard-disease layouts set by
            ' InitializeListViewColumnOfSearchResult.
            If (clickedColumn.Index = 0) Then
                Return
            End If

            '既存ヘッダーとクリックされたヘッダーが一致したら
            If e.Column = m_CurrentColumn Then
                ' For example, clicking column 2 twice: the first click sets m_CurrentColumn to 2
                ' and m_Convert to True, and the second click matches and flips m_Convert to
                ' False.
                If m_Convert = True Then
                    '昇順（降順だったら昇順に）
                    m_Convert = False
                    ' Assigning ListViewItemSorter makes the ListView sort at once with the new
                    ' column and direction.
                    Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
                Else
                    '降順（昇順だったら降順に）
                    m_Convert = True
                    Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
                End If

            Else
                '一致しないなら降順に
                '新規クリックのときに降順
                m_Convert = True
                ' m_CurrentColumn starts at -1, so the first header click always counts as a new
                ' column and sorts descending.
                m_CurrentColumn = e.Column
                Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
            End If
        Else
            ' Column 6 has an empty heading in the Modified layout.
            If (clickedColumn.Index = 6) Then
                Return
            End If

            '既存ヘッダーとクリックされたヘッダーが一致したら
            If (e.Column = m_CurrentColumn) Then
                If m_Convert = True Then
                    '昇順（降順だったら昇順に）
                    m_Convert = False
                    Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
                Else
                    '降順（昇順だったら降順に）
                    m_Convert = True
                    Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
                End If

            Else
                '一致しないなら降順に
                '新規クリックのときに降順
                m_Convert = True
                m_CurrentColumn = e.Column
                Me.ListViewDiseaseResult.ListViewItemSorter = New ListViewItemComparer(e.Column, m_Convert)
            End If
        End If

        '背景色の切替

        If (m_searchType <> DiseaseSearchType.WithUserDisease) Then
            ' Row back colors are set again after every sort. The WithUserDisease search type uses
            ' SetListViewBackColorNon instead.
            SetListViewBackColor(ListViewDiseaseResult)
        Else
            SetListViewBackColorNon(ListViewDiseaseResult)
        End If

        SetEnsureVisible(ListViewDiseaseResult)

    End Sub
#End Region

#Region "クリック＆GetFocus処理"
    ''' <summary>
    ''' クリック処理(ListView[DiseaseResult])
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewDiseaseResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDiseaseResult.Click
        Try
            ' m_Flg is set only by GotFocus and cleared by SelectedIndexChanged. A click that
            ' changes the row has already loaded the details there, so this handler runs only when
            ' the list just got focus and the selection did not change, such as a click on the row
            ' that was already selected.
            If m_Flg = True Then
                Dim stdkey As String = ""
                Dim kanriCode As String = ""
                Dim selectIndex As Integer
                Dim ISearchType As Integer

                'クリック可能の行が1行以上あり、
                'フォーカスが得れられているアイテムが存在し、
                'リスト内で選択されたアイテムが存在する
                If ListViewDiseaseResult.Items.Count > 0 And
                ListViewDiseaseResult.FocusedItem IsNot Nothing And
                 ListViewDiseaseResult.SelectedItems.Count > 0 Then

                    'フォーカスが得られたアイテムのインデックスを取得
                    selectIndex = ListViewDiseaseResult.FocusedItem.Index

                    ' The caption is reset because a selection in the replaced list may have
                    ' changed it.
                    GroupICD10Information.Text = "ICD10情報"


                    If (m_searchType <> DiseaseSearchType.Modified) Then
                        'ICD10コード(2013年度版か否かで取得する列を選択する
                        If m_ViewType = ViewType.ICD10_2013 Then
                            ' These indices match InitializeListViewColumnOfSearchResult. In the
                            ' 2013 layout, sub-item 4 is the exchange code and 6 the management
                            ' number. The 2003 layout has no ICD10-2013 column, so both move left
                            ' to 3 and 5.
                            stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(4).Text
                            kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(6).Text
                        Else
                            stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(3).Text
                            kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(5).Text
                        End If


                        ISearchType = 1
                        ' The composition lookup is skipped for an empty key, but the index term
                        ' lookup below still runs with it. Any step that returns -1 stops the
                        ' steps after it.
                        If Not String.IsNullOrEmpty(stdkey) Then

                            ' Each helper clears only its own list before its lookup. When one
                            ' returns RETERR, the lists loaded by later helpers keep the previous
                            ' row's data.
                            If GetCompundData(stdkey) = RETERR Then
                                Exit Sub
                            End If
                        End If

                        '病名Index検索
                        If GetDiseaseIndexTerm(stdkey, ISearchType) = RETERR Then
                            Exit Sub
                        End If
                        ' kanriCode is the management number; an empty one leaves the replaced
                        ' list cleared without a lookup.
                        If GetSubstituteCandidate(kanriCode) = RETERR Then
                            Exit Sub
                        End If
                        ' Mode 1 means the key comes from the disease result list, and the item
                        ' Name must hold an integer.
                        GetICD10Detail(1, CInt(ListViewDiseaseResult.Items(selectIndex).Name))

                        ' The detail column headings are set again for the current search type
                        ' after the detail data is loaded.
                        InitializeListViewColumnOfDetail(m_searchType)
                    Else
                        '最終更新アイテム検索
                        stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(2).Text
                        kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(4).Text
                        ' Mode 2 is the last modified search. Only the index terms are reloaded,
                        ' and their result is not checked.
                        ISearchType = 2

                        GetDiseaseIndexTerm(stdkey, ISearchType)

                    End If

                End If
            End If
        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow

            'メッセージ出力
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)
        End Try
    End Sub

    Private Sub ListViewDiseaseResult_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDiseaseResult.GotFocus
        ' Marks that a following Click may have to load the details itself; SelectedIndexChanged
        ' clears the flag once it has loaded them.
        m_Flg = True
    End Sub
#End Region

    ''' <summary>
    ''' インデックスレベルが変わった時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewDiseaseResult_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewDiseaseResult.SelectedIndexChanged
        ' Runs the same load steps as the Click handler whenever the selected row changes. When
        ' the selection is cleared, SelectedItems is empty, nothing is loaded and the detail area
        ' keeps the last row.
        Try
            Dim stdkey As String
            Dim kanriCode As String
            Dim selectIndex As Integer
            Dim ISearchType As Integer

            'クリック可能の行が1行以上あり、
            'フォーカスが得れられているアイテムが存在し、
            'リスト内で選択されたアイテムが存在する
            If ListViewDiseaseResult.Items.Count > 0 And
            ListViewDiseaseResult.FocusedItem IsNot Nothing And
             ListViewDiseaseResult.SelectedItems.Count > 0 Then
                'フォーカスが得られたアイテムのインデックスを取得
                selectIndex = ListViewDiseaseResult.FocusedItem.Index

                'ListViewでのクリック動作を再度実行させない
                m_Flg = False


                GroupICD10Information.Text = "ICD10情報"

                If (m_searchType <> DiseaseSearchType.Modified) Then

                    'ICD10コード(2013年度版か否かで取得する列を選択する
                    If m_ViewType = ViewType.ICD10_2013 Then
                        stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(4).Text
                        kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(6).Text
                    Else
                        stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(3).Text
                        kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(5).Text
                    End If

                    ISearchType = 1
                    If Not String.IsNullOrEmpty(stdkey) Then
                        If GetCompundData(stdkey) = RETERR Then
                            Exit Sub
                        End If
                    End If

                    '病名Index検索
                    If GetDiseaseIndexTerm(stdkey, ISearchType) = RETERR Then
                        Exit Sub
                    End If
                    'ICD10詳細情報の検索
                    If GetSubstituteCandidate(kanriCode) = RETERR Then
                        Exit Sub
                    End If
                    ' The item Name is the row's position in the search results. In
                    ' WithUserDisease mode GetICD10Detail counts the non-standard results first.
                    GetICD10Detail(1, CInt(ListViewDiseaseResult.Items(selectIndex).Name))

                    InitializeListViewColumnOfDetail(m_searchType)
                Else
                    '最終更新アイテム検索
                    stdkey = ListViewDiseaseResult.Items(selectIndex).SubItems(2).Text
                    kanriCode = ListViewDiseaseResult.Items(selectIndex).SubItems(4).Text
                    ISearchType = 2

                    GetDiseaseIndexTerm(stdkey, ISearchType)

                End If
            End If

            '更新日2010/11/10 ID:1911116 ----------------------------Start----
        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow
            'メッセージ出力
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)
            '更新日2010/11/10 ID:1911116 ----------------------------End------
        End Try

    End Sub
#End Region

#Region "クリック＆SelectedIndexChanged処理（ListView[Replaced]）"
    Private Sub ListViewReplaced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewReplaced.Click
        Try
            Dim selectIndex As Integer
            ' m_RVFlg is set by GotFocus and cleared at the end of SelectedIndexChanged, so a
            ' click only reloads when the selection did not change since the list got focus.
            If m_RVFlg = True Then
                If ListViewReplaced.Items.Count > 0 And
                ListViewReplaced.FocusedItem IsNot Nothing And
                ListViewReplaced.SelectedItems.Count > 0 Then
                    Dim listItem As Windows.Forms.ListViewItem = ListViewReplaced.SelectedItems(0)
                    ' Rows whose Name contains "Title" are heading rows, not candidates. A click
                    ' on them does nothing here, while SelectedIndexChanged shows them with key
                    ' -1.
                    If listItem.Name.IndexOf("Title") >= 0 Then
                        Exit Sub
                    End If
                    selectIndex = ListViewReplaced.FocusedItem.Index
                    'ICD10詳細情報の検索

                    ButtonMaySelectICD.Enabled = False
                    ' The select button is reset here and again inside GetICD10Detail, which
                    ' enables it only for a candidate with plural ICD codes.
                    ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
                    ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
                    ButtonMaySelectICD.UseVisualStyleBackColor = True

                    ' The caption shows that the detail area holds a replacement candidate, not
                    ' the searched name; the result list handlers and InitDetailArea set it back.
                    GroupICD10Information.Text = "ICD10情報(代替候補から選択された傷病名の情報です)"
                    ' The item Name must hold an integer, because CInt throws otherwise and the
                    ' Catch below shows the fatal error box.
                    GetICD10Detail(2, CInt(ListViewReplaced.Items(selectIndex).Name))
                    ' The key comes from the exchange code box rather than from the row, so this
                    ' call must stay after GetICD10Detail.
                    GetCompundData(TextBoxICDDetailExchangeCode.Text)
                End If
            End If
        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow
            'メッセージ出力
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)

        End Try
    End Sub

    Private Sub ListViewReplaced_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewReplaced.SelectedIndexChanged
        Try
            Dim selectIndex As Integer
            'クリック可能の行が1行以上あり、
            'フォーカスが得れられているアイテムが存在し、
            'リスト内で選択されたアイテムが存在する
            If ListViewReplaced.Items.Count > 0 And
           ListViewReplaced.FocusedItem IsNot Nothing And
            ListViewReplaced.SelectedItems.Count > 0 Then
                ' The heading test is a case-sensitive substring match on the item Name.
                If ListViewReplaced.SelectedItems(0).Name.IndexOf("Title") >= 0 Then

                    ButtonMaySelectICD.Enabled = False
                    ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
                    ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
                    ButtonMaySelectICD.UseVisualStyleBackColor = True

                    GroupICD10Information.Text = "ICD10情報(代替候補から選択された傷病名の情報です)"
                    ' Heading rows carry no usable Name, so -1 is passed instead of a row key.
                    GetICD10Detail(2, -1)
                    ' With index -1, GetICD10Detail leaves the exchange code box empty, so
                    ' GetCompundData gets an empty key and only clears the composition list.
                    GetCompundData(TextBoxICDDetailExchangeCode.Text)
                Else
                    'フォーカスが得られたアイテムのインデックスを取得

                    selectIndex = ListViewReplaced.FocusedItem.Index
                    'ICD10詳細情報の検索

                    ButtonMaySelectICD.Enabled = False
                    ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
                    ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
                    ButtonMaySelectICD.UseVisualStyleBackColor = True


                    GroupICD10Information.Text = "ICD10情報(代替候補から選択された傷病名の情報です)"
                    ' GetSubstituteCandidate names each row with its array position, so the Name
                    ' maps straight to g_SubstituteDiseaseResult.
                    GetICD10Detail(2, CInt(ListViewReplaced.Items(selectIndex).Name))
                    GetCompundData(TextBoxICDDetailExchangeCode.Text)
                End If
                ' Cleared after loading so the Click event from the same mouse press does not
                ' repeat the work.
                m_RVFlg = False
            End If
            '更新日2010/11/10 ID:1911116 ----------------------------Start----
        Catch ex As Exception
            'カーソルを元に戻す
            Me.Cursor = Windows.Forms.Cursors.Arrow
            'メッセージ出力
            MsgBox("致命的なエラーが発生しました" & vbCrLf &
                   Err.Number & vbCrLf & Err.Description,
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, m_msgbox_title)
            '更新日2010/11/10 ID:1911116 ----------------------------End----
        End Try

    End Sub

    Private Sub ListViewReplaced_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewReplaced.GotFocus
        m_RVFlg = True

    End Sub

#End Region

#Region "検索結果・ICD10詳細の列設定"
    ''' <summary>
    ''' 検索結果一覧の列見出しと列幅を検索種別と表示種別に合わせて設定する
    ''' </summary>
    Private Sub InitializeListViewColumnOfSearchResult(ByVal searchType As DiseaseSearchType)
        ' The seven headers take their captions and widths position by position, so each width
        ' array from the settings must hold at least seven values or the loop throws.
        Dim columns() As ColumnHeader = {ColumnDiseaseResult01, ColumnDiseaseResult02, ColumnDiseaseResult03, ColumnDiseaseResult04, _
                                         ColumnDiseaseResult05, ColumnDiseaseResult06, ColumnDiseaseResult07}
        Dim titles() As String
        Dim sizes() As Integer

        ' Modified wins over the view type. The 2013 standard layout inserts an ICD10-2013 column
        ' at position 3, which pushes the exchange code, disease code and management number one
        ' place right.
        If searchType = DiseaseSearchType.Modified Then
            '修飾語
            titles = {"区分", "修飾語", "交換用ｺｰﾄﾞ", "修飾語ｺｰﾄﾞ", "管理番号", "", ""}
            sizes = g_SearchResultColumnSizeM
        ElseIf m_ViewType = ViewType.ICD10_2013 Then
            '標準病名(2013)
            titles = {"", "傷病名", "ICD10", "ICD10-2013", "交換用ｺｰﾄﾞ", "傷病名ｺｰﾄﾞ", "管理番号"}
            sizes = g_SearchResultColumnSizeD_2013
        Else
            '標準病名
            titles = {"", "傷病名", "ICD10", "交換用ｺｰﾄﾞ", "傷病名ｺｰﾄﾞ", "管理番号", ""}
            sizes = g_SearchResultColumnSizeD
        End If

        For i As Integer = 0 To columns.Length - 1
            columns(i).Text = titles(i)
            columns(i).Width = sizes(i)
        Next
    End Sub

    ''' <summary>
    ''' ICD10情報の項目を検索種別と表示種別に合わせて設定する
    ''' </summary>
    Private Sub InitializeListViewColumnOfDetail(ByVal searchType As DiseaseSearchType)
        ' Only one pair of ICD10 code boxes is shown at a time. Initialize placed both pairs at
        ' the same position, so switching the view type swaps them in place.
        Dim is2003 As Boolean = (m_ViewType = ViewType.ICD10_2003)

        LBICDDetailICD10.Visible = is2003
        TextBoxICDDetailICD10.Visible = is2003
        LBICDDetailClassificationICD10.Visible = is2003
        TextBoxICDDetailClassificationICD10.Visible = is2003
        icd10_2013Label.Visible = Not is2003
        icd10_2013DetailTextBox.Visible = Not is2003
        detailClassificationIcd10_2013Label.Visible = Not is2003
        icd10_2013DetailClassificationTextBox.Visible = Not is2003

        If is2003 Then
            ButtonMaySelectICD.Text = "ICD10-2003決定の条件選択"
            ButtonICID10List.Text = "ICD10-2003見出し一覧表示"
        Else
            ButtonMaySelectICD.Text = "ICD10-2013決定の条件選択"
            ButtonICID10List.Text = "ICD10-2013見出し一覧表示"
        End If

        '修飾語にはICD10情報・合成候補・代替候補がない
        GroupICD10Information.Enabled = (searchType <> DiseaseSearchType.Modified)
        GroupComposition.Enabled = (searchType <> DiseaseSearchType.Modified)
        GroupReplacedICD10.Enabled = (searchType <> DiseaseSearchType.Modified)
    End Sub
#End Region

#Region "合成候補・索引用語・代替候補・ICD10詳細の取得"
    ''' <summary>
    ''' 合成候補の取得
    ''' </summary>
    ''' <param name="searchKey">交換用コード</param>
    ''' <returns>0:正常終了／-1:異常終了</returns>
    Private Function GetCompundData(ByVal searchKey As String) As Short
        Dim intRet As Integer
        Dim result As New ArrayList
        Dim lvl As ListViewItem

        ' The list, its sorter, the compound sort column and the cached result are all cleared
        ' before any check. An empty key or a no-candidates code therefore leaves the list empty
        ' and still returns RETOK.
        GetCompundData = RETOK
        ListViewComposition.Items.Clear()
        ListViewComposition.ListViewItemSorter = Nothing
        m_CurrentColumnCompund = -1
        g_SearchCompundResult = Nothing

        '交換用コードがない(非標準病名)場合は合成候補なし
        If String.IsNullOrEmpty(searchKey) Then
            Exit Function
        End If

        Try
            ' The wrapper fills result, and its first element is taken below as the array of
            ' candidate records.
            intRet = g_DBLib.GetCompundCandidate(searchKey, result)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ' Unlike ShowMessage, this box shows only the error number, without settings text.
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical, m_msgbox_title)
            GetCompundData = RETERR
            Exit Function
        End Try

        '100181:合成候補なし
        If intRet = 100181 Then
            Exit Function
        End If
        If intRet <> 0 Then
            ShowMessage(CStr(intRet))
            GetCompundData = RETERR
            Exit Function
        End If

        ' Each row's Name is its array position, which lets a later selection find the record in
        ' g_SearchCompundResult.
        g_SearchCompundResult = result(0)
        For i As Integer = 0 To g_SearchCompundResult.Length - 1
            lvl = ListViewComposition.Items.Add(g_SearchCompundResult(i).nameofcompoundnotation)
            lvl.Name = CStr(i)
            lvl.SubItems.Add(g_SearchCompundResult(i).compoundicd10)
            lvl.SubItems.Add(g_SearchCompundResult(i).cordfornameofcompoundexchange)
            lvl.SubItems.Add(g_SearchCompundResult(i).compoundmanagementnumber)
            SetListViewItemBackColor(lvl, i)
        Next
    End Function

    ''' <summary>
    ''' 索引用語の取得
    ''' </summary>
    ''' <param name="searchKey">交換用コード</param>
    ''' <param name="searchType">1:傷病名 2:修飾語</param>
    ''' <returns>0:正常終了／-1:異常終了</returns>
    Private Function GetDiseaseIndexTerm(ByVal searchKey As String, ByVal searchType As Integer) As Short
        Dim intRet As Integer
        Dim result As New ArrayList
        Dim indexTerm() As DispackExStruct.StructIndexTerm
        Dim strSameKb As String
        Dim strKanaKb As String
        Dim lvl As ListViewItem

        ' The list is cleared before the checks, so a rejected type or an empty key leaves it
        ' empty.
        GetDiseaseIndexTerm = RETOK
        ListViewDiseaseIndex.Items.Clear()

        '類義語・カナ読み語の切替で取得し直すため保持する
        m_IndexKey = searchKey
        m_IndexType = searchType

        ' For example, a searchType of 3 shows the message and returns RETERR, but m_IndexType
        ' already holds 3.
        If searchType <> 1 And searchType <> 2 Then
            ShowMessage("APP100021")
            GetDiseaseIndexTerm = RETERR
            Exit Function
        End If

        '交換用コードがない(非標準病名)場合は索引用語なし
        If String.IsNullOrEmpty(searchKey) Then
            Exit Function
        End If

        '類義語を含む全ての索引用語・カナ読み語
        If CheckBoxRuIGi.Checked Then
            ' Each check box chooses between its settings value and a default settings value, and
            ' the chosen strings go straight to GetIndexTerms.
            strSameKb = g_strSakuinSameKb
        Else
            strSameKb = g_strSakuinDefSameKb
        End If
        If CheckBoxKaNa.Checked Then
            strKanaKb = g_strSakuinKanaKb
        Else
            strKanaKb = g_strSakuinDefKanaKb
        End If

        Try
            ' The type is passed as text, so 1 becomes "1".
            intRet = g_DBLib.GetIndexTerms(searchKey, CStr(searchType), strSameKb, strKanaKb, result)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical, m_msgbox_title)
            GetDiseaseIndexTerm = RETERR
            Exit Function
        End Try

        '100111:索引用語なし
        If intRet = 100111 Then
            Exit Function
        End If
        If intRet <> 0 Then
            ShowMessage(CStr(intRet))
            GetDiseaseIndexTerm = RETERR
            Exit Function
        End If

        ' The first element of result is the array of index terms. Each term becomes a row with an
        ' empty first column and the term in the second.
        indexTerm = result(0)
        For i As Integer = 0 To indexTerm.Length - 1
            lvl = ListViewDiseaseIndex.Items.Add("")
            lvl.SubItems.Add(indexTerm(i).indexterm)
            SetListViewItemBackColor(lvl, i)
        Next
    End Function

    ''' <summary>
    ''' 代替候補の取得
    ''' </summary>
    ''' <param name="diseaseNo">管理番号</param>
    ''' <returns>0:正常終了／-1:異常終了</returns>
    Private Function GetSubstituteCandidate(ByVal diseaseNo As String) As Short
        Dim intRet As Integer
        Dim substituteData As New ArrayList
        Dim result As New ArrayList
        Dim lvl As ListViewItem

        ' Items, groups, sorter, the info label and both cached arrays are cleared first. Any
        ' early return therefore leaves the replaced list empty and the detail lookups of type 2
        ' without data.
        GetSubstituteCandidate = RETOK
        ListViewReplaced.Items.Clear()
        ListViewReplaced.Groups.Clear()
        ListViewReplaced.ListViewItemSorter = Nothing
        LBReplacedInfo.Visible = False
        g_SubstituteResult = Nothing
        g_SubstituteDiseaseResult = Nothing

        '管理番号がない(非標準病名)場合は代替候補なし
        If String.IsNullOrEmpty(diseaseNo) Then
            Exit Function
        End If

        Try
            ' There are two outputs: substituteData(0) carries the explanation text shown in
            ' LBReplacedInfo, and result(0) holds the candidate disease records.
            intRet = g_DBLib.GetSubstituteCandidate(diseaseNo, g_strDataSatakuKb, substituteData, result)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical, m_msgbox_title)
            GetSubstituteCandidate = RETERR
            Exit Function
        End Try

        '100051:代替候補なし
        If intRet = 100051 Then
            Exit Function
        End If
        If intRet <> 0 Then
            ShowMessage(CStr(intRet))
            GetSubstituteCandidate = RETERR
            Exit Function
        End If

        g_SubstituteResult = substituteData(0)
        g_SubstituteDiseaseResult = result(0)

        '代替候補の説明
        LBReplacedInfo.Text = g_SubstituteResult.Message
        LBReplacedInfo.Visible = True

        '1列目はICD見出し、2列目は傷病名
        For i As Integer = 0 To g_SubstituteDiseaseResult.Length - 1
            ' The first column joins the ICD10 code and its heading with one space, so code "A00"
            ' and heading "X" give "A00 X".
            lvl = ListViewReplaced.Items.Add(g_SubstituteDiseaseResult(i).icd10 & " " & g_SubstituteDiseaseResult(i).icd10entry)
            lvl.Name = CStr(i)
            lvl.SubItems.Add(g_SubstituteDiseaseResult(i).nameofdiseasenotation)
            SetListViewItemBackColor(lvl, i)
        Next

        'ICD見出しでグループ表示する
        If ListViewReplaced.Items.Count > 0 AndAlso isRunningXPOrLater Then
            ' There is one group table per column, so SetGroups can group by any column;
            ' groupColumn chooses which one is used.
            groupTables = New Hashtable(ListViewReplaced.Columns.Count) {}
            For column As Integer = 0 To ListViewReplaced.Columns.Count - 1
                groupTables(column) = CreateGroupsTable(column)
            Next
            SetGroups(groupColumn)
        End If
    End Function

    ''' <summary>
    ''' 代替候補をグループに振り分ける(グループは見出しの昇順)
    ''' </summary>
    Private Sub SetGroups(ByVal column As Integer)
        ' Groups are added in ascending order of their text, and then each row is moved into the
        ' group matching its text in the chosen column. For example, texts "B", "A", "B" give
        ' group A and then group B, with two rows in B.
        ListViewReplaced.Groups.Clear()

        Dim groups As Hashtable = groupTables(column)
        ' The key array is sized to the number of distinct texts; for example, three groups give
        ' indices 0 to 2.
        Dim keys(groups.Count - 1) As String
        groups.Keys.CopyTo(keys, 0)
        Array.Sort(keys)
        For Each key As String In keys
            ListViewReplaced.Groups.Add(CType(groups(key), ListViewGroup))
        Next

        For Each item As ListViewItem In ListViewReplaced.Items
            item.Group = CType(groups(item.SubItems(column).Text), ListViewGroup)
        Next
    End Sub

    ''' <summary>
    ''' 列の値毎のGroupオブジェクトを作成する
    ''' </summary>
    Private Function CreateGroupsTable(ByVal column As Integer) As Hashtable
        ' Builds one ListViewGroup per distinct text in the column, headed by that text; later
        ' rows with the same text reuse it. The table reflects the items present now, so it must
        ' be rebuilt after the list is refilled.
        Dim groups As New Hashtable()

        For Each item As ListViewItem In ListViewReplaced.Items
            Dim subItemText As String = item.SubItems(column).Text
            If Not groups.Contains(subItemText) Then
                groups.Add(subItemText, New ListViewGroup(subItemText, HorizontalAlignment.Left))
            End If
        Next

        Return groups
    End Function

    ''' <summary>
    ''' ICD10詳細情報の表示
    ''' </summary>
    ''' <param name="searchType">1:検索結果 2:代替候補 3:合成候補</param>
    ''' <param name="index">表示する結果の番号(-1:表示なし)</param>
    ''' <returns>0:正常終了／-1:異常終了</returns>
    Private Function GetICD10Detail(ByVal searchType As Integer, ByVal index As Integer) As Short
        Dim detail As DispackExStruct.StructDiseaseDetail = Nothing
        Dim strForeColor As String
        Dim strBackColor As String
        Dim boxes() As TextBox = {TextBoxICDDetailName, TextBoxICDDetailComposition, TextBoxICDDetailICD10Title, _
                                  TextBoxICDDetailICD10, TextBoxICDDetailClassificationICD10, icd10_2013DetailTextBox, _
                                  icd10_2013DetailClassificationTextBox, TextBoxICDDetailExchangeCode, _
                                  TextBoxICDDetailDiseaseCode, TextBoxICDDetailID}

        ' All ten boxes and the select label and button are cleared before the case is chosen.
        ' Index -1 therefore leaves the area blank, though it is still recolored below.
        GetICD10Detail = RETOK
        For Each box As TextBox In boxes
            box.Text = ""
        Next
        LBSelect.Visible = False
        LBSelect.Text = ""
        ButtonMaySelectICD.Enabled = False
        ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
        ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
        ButtonMaySelectICD.UseVisualStyleBackColor = True

        If searchType = 1 Then
            '検索結果(非標準病名は標準病名の前に並ぶ)
            strForeColor = g_strICD10ForeColor
            strBackColor = g_strICD10BackColor
            If index >= 0 Then
                ' In WithUserDisease mode with non-standard results, the index runs over both
                ' arrays with the non-standard results first. For example, with 3 non-standard
                ' results, index 2 reads g_SearchNonStdDiseaseResult(2) and index 5 reads
                ' g_SearchDiseaseResult(2).
                If m_searchType = DiseaseSearchType.WithUserDisease AndAlso g_SearchNonStdDiseaseResult IsNot Nothing Then
                    If index < g_SearchNonStdDiseaseResult.Length Then
                        detail = g_SearchNonStdDiseaseResult(index)
                    Else
                        detail = g_SearchDiseaseResult(index - g_SearchNonStdDiseaseResult.Length)
                    End If
                Else
                    detail = g_SearchDiseaseResult(index)
                End If
            End If
        ElseIf searchType = 2 Then
            '代替候補
            strForeColor = g_strICD10InfoForeColor
            strBackColor = g_strICD10InfoBackColor
            If index >= 0 Then
                detail = g_SubstituteDiseaseResult(index)
            End If
            ' LBSelect marks the shown data as a replacement candidate, in the label colors from
            ' the settings.
            LBSelect.Text = "代替候補"
            LBSelect.ForeColor = GetColor(g_strICD10LblForeColor)
            LBSelect.BackColor = GetColor(g_strICD10LblBackColor)
            LBSelect.Visible = True
        ElseIf searchType = 3 Then
            '合成候補
            strForeColor = g_strCompundInfoForeColor
            strBackColor = g_strCompundInfoBackColor
            If index >= 0 Then
                ' Compound candidates fill their own set of boxes here and leave detail as
                ' Nothing, so the block below is skipped. The two classification boxes and the
                ' disease code stay empty, and the compound code goes into both ICD10 boxes.
                TextBoxICDDetailName.Text = g_SearchCompundResult(index).nameofcompoundnotation
                TextBoxICDDetailComposition.Text = g_SearchCompundResult(index).nameofcompoundnotationconnection
                TextBoxICDDetailICD10Title.Text = g_SearchCompundResult(index).icd10entry
                TextBoxICDDetailICD10.Text = g_SearchCompundResult(index).compoundicd10
                icd10_2013DetailTextBox.Text = g_SearchCompundResult(index).compoundicd10
                TextBoxICDDetailExchangeCode.Text = g_SearchCompundResult(index).cordfornameofcompoundexchange
                TextBoxICDDetailID.Text = g_SearchCompundResult(index).compoundmanagementnumber
            End If
        Else
            ' Any other type returns RETERR before colors and buttons are set, leaving the boxes
            ' cleared.
            ShowMessage("APP100031")
            GetICD10Detail = RETERR
            Exit Function
        End If

        If detail IsNot Nothing Then
            TextBoxICDDetailName.Text = detail.nameofdiseasenotation
            TextBoxICDDetailICD10Title.Text = detail.icd10entry
            TextBoxICDDetailICD10.Text = detail.icd10
            TextBoxICDDetailClassificationICD10.Text = detail.pluralicd10classificationcord
            icd10_2013DetailTextBox.Text = detail.icd10_2013
            icd10_2013DetailClassificationTextBox.Text = detail.pluralIcd10_2013ClassIficationCode
            TextBoxICDDetailExchangeCode.Text = detail.cordfornameofdiseaseexchange
            TextBoxICDDetailDiseaseCode.Text = detail.receiptcomputationcord
            TextBoxICDDetailID.Text = detail.diseasemanagementnumber

            '候補複数ICDがあれば条件選択できる
            If detail.candidatepluralicd <> "" Then
                ' The button gets its enabled colors from the settings only when the record lists
                ' candidate plural ICD codes.
                ButtonMaySelectICD.Enabled = True
                ButtonMaySelectICD.ForeColor = GetColor(g_strICD10BtnForeColor)
                ButtonMaySelectICD.BackColor = GetColor(g_strICD10BtnBackColor)
            End If
        End If

        ' Every box gets the colors of the chosen case; for example, search results use the ICD10
        ' colors and replacement candidates the ICD10Info colors.
        Dim foreColor As System.Drawing.Color = GetColor(strForeColor)
        Dim backColor As System.Drawing.Color = GetColor(strBackColor)
        For Each box As TextBox In boxes
            box.ForeColor = foreColor
            box.BackColor = backColor
        Next

        'ICD10コードがあれば見出し一覧表示・診断群分類表示ができる
        If m_ViewType = ViewType.ICD10_2003 Then
            ' The heading list button checks the code box of the current view type. ButtonFukuro
            ' always checks the 2003 box and also needs g_fukuFlg, which Load sets to False.
            ButtonICID10List.Enabled = (Trim(TextBoxICDDetailICD10.Text) <> "")
        Else
            ButtonICID10List.Enabled = (Trim(icd10_2013DetailTextBox.Text) <> "")
        End If
        ButtonFukuro.Enabled = g_fukuFlg AndAlso Trim(TextBoxICDDetailICD10.Text) <> ""
    End Function
#End Region

End Class
