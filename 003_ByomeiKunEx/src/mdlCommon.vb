' Holds the program-wide state for the disease-name lookup: constants, settings loaded into
' globals (RGB color triplets, column widths, search category codes), cached search and ICD entry
' results, and small helper routines. The ListView coloring helpers read three-element string
' arrays as red, green and blue bytes, so those arrays must be filled before any coloring call.
' ShowMessage maps a message ID to a My.Settings entry and shows it in a critical dialog. The
' enums at the end supply the search kinds and the highlight kinds that
' SetListViewItemBackColor_ICD10_2013 switches on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ByomeiKunEx.My.Resources
Imports System.Runtime.InteropServices
Imports DispackExWrap
Imports DispackExStruct

''' <summary>
''' Members of a VB module are shared and can be used from anywhere in the project without
''' qualification, so each Public field here is one program-wide value that every form reads and
''' writes.
''' </summary>
Module mdlCommon

    '定数
    Public Const FILEKEY As String = "設定ファイル" '設定ファイルFIXデータ
    ''' <summary>
    ''' Character code 34 is the double quote; DelDbQuotation turns it into a one-character string
    ''' with Chr.
    ''' </summary>
    Public Const QUOTATION As Short = 34   'ダブルクォーテーション
    Public Const INIFILE As String = "BYOMEI-KUN.ini" 'DB設定初期化ファイル
    Public Const ERRMSG As String = "致命的なエラーが発生しました" '致命的なエラー
    'ini情報
    Public Const RETOK As Short = 0 '正常終了
    Public Const RETERR As Short = -1 '異常終了

    Public g_strDBLibFile As String 'データベースライブラリファイル名
    Public g_iniF As Hashtable 'parfile 
    Public g_intMaxCount As Integer 'DB抽出最大値
    Public g_strSearchSameKb As String '字句前方検索同義語区分
    Public g_strSearchSatakuKb As String '字句前方検索私択区分
    Public g_strDataSameKb As String '選択傷病名情報同義語区分
    Public g_strDataSatakuKb As String '選択傷病名情報私択区分
    Public g_strSakuinDefSameKb As String 'ICD索引検索同義語区分
    Public g_strSakuinDefKanaKb As String 'ICD索引カナ検索私択区分
    Public g_strSakuinSameKb As String 'ICD索引検索同義語区分
    Public g_strSakuinKanaKb As String 'ICD索引カナ検索私択区分
    Public g_strICSameDKb As String 'ICD標準傷病名区分
    Public g_fukuFlg As Boolean
    Public g_strICSatakuDKb As String 'ICD私択傷病名区分

    Public g_ExeFile As String
    Public g_strResultForeColor As String '検索結果の行色
    Public g_strIndexForeColor As String '索引の行色

    Public g_strICD10ForeColor As String 'ICD10のフォント色
    Public g_strICD10BackColor As String 'ICD10の背景色
    Public g_strICD10InfoForeColor As String 'ICD10(詳細情報)のフォント色
    Public g_strICD10InfoBackColor As String 'ICD10(詳細情報)の背景色
    Public g_strICD10LblForeColor As String 'ICD10のラベルフォント色
    Public g_strICD10LblBackColor As String 'ICD10のラベル背景色
    Public g_strICD10LblJoukenForeColor As String 'ICD10のラベル条件フォント色
    Public g_strICD10LblJoukenBackColor As String 'ICD10のラベル条件背景色
    Public g_strReplaceForeColor As String '置換・転帰の行色
    Public g_strICD10BtnForeColor As String 'ICD10ボタンフォント色
    Public g_strICD10BtnBackColor As String 'ICD10ボタン背景色

    Public g_intDeseaseNameGrid As Integer '傷病名グリッドの列幅
    Public g_intDeseaseIndexGrid As Integer '索引グリッドの列幅
    Public g_intReplaceGrid As Integer '置換・転帰グリッドの列幅
    Public g_intICD10ListGrid As Integer 'ICD10リストグリッドの列幅
    Public g_intICDSelectGrid As Integer 'ICD選択グリッドの列幅
    Public g_intUnionListGrid As Integer 'UNION選択リストの列幅

    ''' <summary>
    ''' Each color array holds three strings that CByte reads as red, green and blue. Each array
    ''' therefore needs at least three elements whose values convert to 0 through 255, or the
    ''' coloring routines throw.
    ''' </summary>
    Public g_strListViewItemBackColor01() As String 'ListViewデフォルトアイテムの背景色
    Public g_strListViewItemBackColor02() As String 'ListView奇数アイテムの背景色
    Public g_strListViewDiffCodeBackColor() As String '変更がある行の背景色
    Public g_strListViewDiffCodeForeColor() As String '変更がある行のフォント色
    Public g_strListViewDiffPluralCodeBackColor() As String '変更がある行(２レコード以上ある場合)の背景色
    Public g_strListViewDiffPluralCodeForeColor() As String '変更がある行(２レコード以上ある場合)のフォント色

    Public g_strViewChangeButton2003BackColor() As String 'ビュー切り替えボタン背景色(ICD10_2003表示中)
    Public g_strViewChangeButton2013BackColor() As String 'ビュー切り替えボタン背景色(ICD10_2013表示中)

    Public g_strGroupView As String 'グルーピング表示

    Public g_DBLib As BasicAccessWrap
    '検索結果を保持する
    Public g_SearchDiseaseResult() As StructDiseaseDetail
    Public g_SearchModifierResult() As StructModifier
    Public g_SearchCompundResult() As StructCompoundData
    Public g_SearchNonStdDiseaseResult() As StructDiseaseDetail

    '置換・転帰を保持する
    Public g_SubstituteDiseaseResult() As StructDiseaseDetail
    Public g_SubstituteResult As StructSubStituteicdData
    'ICDEntryを保持する
    Public g_ICDEntryChapter() As StructICDEntry
    Public g_ICDEntryDiseaseResult() As StructICDEntryMember
    Public g_ICDEntrySDiseaseResult() As StructDiseaseDetail
    Public g_strEntryName As String
    '辞書参照メニューFromByomei_kun
    Public g_DiaFlg As Boolean
    'diaからの引数
    Public g_kanriCode As String
    '複合語では表示する
    Public g_hyouji As String
    Public g_strICD10 As String

    'UNICODE対応
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    'F1ヘルプ対応
    Declare Function shellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpOperation As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFile As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Private strMsgFile As String 'ファイル構造体
    ''' <summary>
    ''' Used as the caption of every dialog that ShowMessage opens, including its fallback error
    ''' dialogs.
    ''' </summary>
    Public m_msgbox_title As String 'x.xxx.x バージョン文字列
    Public g_StrVersion As String


    ''' <summary>
    ''' Rewrites the caller's string in place through ByRef. Nothing or an empty string becomes "".
    ''' Otherwise every double quote is removed wherever it appears, so a value such as "A"B"
    ''' becomes AB.
    ''' </summary>
    Public Sub DelDbQuotation(ByRef strDbQuotation As String)
        '------------------------------------------------------------------------------
        '機能：DB値からダブルクォートを取り除く
        '　　：ダブルクォーテーションは２つ以上から取り除く
        '引数：
        '戻値：
        '   ：
        '備考：
        '------------------------------------------------------------------------------
        Dim strQuotation As String

        ' Turning Nothing into an empty string lets callers use the result without a null check.
        If strDbQuotation Is Nothing OrElse strDbQuotation = "" Then
            strDbQuotation = ""
            Exit Sub
        End If
        strQuotation = "" & Chr(QUOTATION)
        strDbQuotation = strDbQuotation.Replace(strQuotation, "")
    End Sub

    '##ModelId=3B7AF41D0009
    Public Sub ShowMessage(ByVal strMsgID As String)
        '##ModelId=3B7AF54E02DA
        Try
            Dim strMsgText As String
            ' IDs that start with "A" name a setting directly. Any other ID is looked up as "E"
            ' plus the ID, so ID 001 reads setting E001, while the dialog still shows 001 on its
            ' first line.
            If strMsgID.Substring(0, 1) = "A" Then
                strMsgText = strMsgID & vbCrLf & My.Settings.Item(strMsgID).ToString
            Else
                strMsgText = strMsgID & vbCrLf & My.Settings.Item("E" & strMsgID).ToString
            End If
            MsgBox(strMsgText, MsgBoxStyle.Critical, m_msgbox_title)
        Catch ex As Exception
            If strMsgID.Substring(0, 1) = "A" Then
                MsgBox(ERRMSG & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
            Else
                MsgBox(ERRMSG & vbCrLf & strMsgID, MsgBoxStyle.Critical, m_msgbox_title)
            End If
        End Try

    End Sub

    '背景色を一新
    Public Sub SetListViewBackColor(ByVal lv As ListView)
        ' Recolors every row by its position. With three rows, the first and third get the
        ' even-row color and the second gets the odd-row color. Calling this again after rows are
        ' inserted or removed keeps the stripes in step.
        Dim i As Integer
        'start from 0 indexed
        For i = 0 To lv.Items.Count - 1
            SetListViewItemBackColor(lv.Items.Item(i), i)
        Next
    End Sub

    ''' <summary>
    ''' Works like SetListViewBackColor, except that rows whose first column is exactly one space
    ''' get the third color and do not advance the stripe counter. For rows A, " ", B: A is stripe 0
    ''' (color 01), the blank row gets color 03, and B is stripe 1 (color 02).
    ''' </summary>
    Public Sub SetListViewBackColorNon(ByVal lv As ListView)

        ' Starts at minus one because it is incremented before use, which makes the first striped
        ' row stripe zero.
        Dim icnt As Integer = -1
        For cnt = 0 To lv.Items.Count - 1
            '傷病名のみ背景色を適用させない
            If lv.Items.Item(cnt).SubItems(0).Text = " " Then
                lv.Items(cnt).BackColor = _
                    System.Drawing.Color.FromArgb(CByte(g_strListViewItemBackColor03(0)), _
                        CByte(g_strListViewItemBackColor03(1)), _
                        CByte(g_strListViewItemBackColor03(2)))
            Else

                icnt = icnt + 1
            SetListViewItemBackColor(lv.Items.Item(cnt), icnt)
            End If
        Next

    End Sub

    ''' <summary>
    ''' If the focused row is also selected, it is scrolled into view. If a row is focused but not
    ''' selected, focus moves to the first row without selecting or scrolling. With no focused row,
    ''' nothing changes.
    ''' </summary>
    Public Sub SetEnsureVisible(ByVal lv As ListView)
        'TRAN伝票毎に選択状態を保持 BSK全体に影響あり
        If lv.FocusedItem IsNot Nothing And lv.SelectedItems.Contains(lv.FocusedItem) Then
            lv.FocusedItem.EnsureVisible()
        Else
            If lv.FocusedItem IsNot Nothing Then
                lv.FocusedItem = lv.Items(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' An even icnt takes g_strListViewItemBackColor01 and an odd one takes
    ''' g_strListViewItemBackColor02. Only the background is changed.
    ''' </summary>
    Public Sub SetListViewItemBackColor(ByVal lvitem As ListViewItem, ByVal icnt As Integer)
        If icnt Mod 2 = 0 Then
            lvitem.BackColor = _
             System.Drawing.Color.FromArgb(CByte(g_strListViewItemBackColor01(0)), _
                                CByte(g_strListViewItemBackColor01(1)), _
                                CByte(g_strListViewItemBackColor01(2)))
        Else
            lvitem.BackColor = _
            System.Drawing.Color.FromArgb(CByte(g_strListViewItemBackColor02(0)), _
                                CByte(g_strListViewItemBackColor02(1)), _
                                CByte(g_strListViewItemBackColor02(2)))
        End If
    End Sub

    ''' <summary>
    ''' Colors a row of the ICD10-2013 view according to highlightKind, which takes HighlightType
    ''' values. A highlight background replaces the stripe only when its color array has been
    ''' loaded; otherwise the row is striped by rowCount.
    ''' </summary>
    Public Sub SetListViewItemBackColor_ICD10_2013(listViewItem As ListViewItem, rowCount As Integer, highlightKind As Integer)

        Dim isDiffCodeColorSet As Boolean = False

        If highlightKind = HighlightType.DiffCode Then

            'ICDコードが異なる行の背景色
            If g_strListViewDiffCodeBackColor IsNot Nothing Then

                listViewItem.BackColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewDiffCodeBackColor(0)),
                        CByte(g_strListViewDiffCodeBackColor(1)),
                        CByte(g_strListViewDiffCodeBackColor(2)))
                ' Setting the flag keeps the stripe step below from overwriting the highlight
                ' background.
                isDiffCodeColorSet = True

            End If

            'ICDコードが異なる行の文字色
            If g_strListViewDiffCodeForeColor IsNot Nothing Then

                ' The text color does not set the flag. With the background array unset and the
                ' text array set, a DiffCode row at rowCount 3 gets highlight text on the odd-row
                ' stripe.
                listViewItem.ForeColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewDiffCodeForeColor(0)),
                        CByte(g_strListViewDiffCodeForeColor(1)),
                        CByte(g_strListViewDiffCodeForeColor(2)))

            End If

        ElseIf highlightKind = HighlightType.DiffPlularCode Then

            'ICDコードが異なる行(重複)の背景色
            If g_strListViewDiffPluralCodeBackColor IsNot Nothing Then

                listViewItem.BackColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewDiffPluralCodeBackColor(0)),
                        CByte(g_strListViewDiffPluralCodeBackColor(1)),
                        CByte(g_strListViewDiffPluralCodeBackColor(2)))
                isDiffCodeColorSet = True

            End If

            'ICDコードが異なる行(重複)の文字色
            If g_strListViewDiffPluralCodeForeColor IsNot Nothing Then

                listViewItem.ForeColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewDiffPluralCodeForeColor(0)),
                        CByte(g_strListViewDiffPluralCodeForeColor(1)),
                        CByte(g_strListViewDiffPluralCodeForeColor(2)))

            End If

        End If

        ' This step covers HighlightType.None, any other value, and highlight kinds whose
        ' background array was never loaded. ForeColor is not touched here, so the row keeps
        ' whatever text color it already had.
        If isDiffCodeColorSet = False Then

            If rowCount Mod 2 = 0 Then

                listViewItem.BackColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewItemBackColor01(0)),
                        CByte(g_strListViewItemBackColor01(1)),
                        CByte(g_strListViewItemBackColor01(2)))
            Else

                listViewItem.BackColor = _
                    System.Drawing.Color.FromArgb(
                        CByte(g_strListViewItemBackColor02(0)),
                        CByte(g_strListViewItemBackColor02(1)),
                        CByte(g_strListViewItemBackColor02(2)))

            End If

        End If

    End Sub

    '現在のOSを判断する
    Public isRunningXPOrLater As Boolean = False

    'set default col2 size 
    Public g_intReplacedColumn01 As Integer = 150
    ''' <summary>
    ''' These are the starting widths for the two replacement-list columns. As ordinary Public
    ''' fields they can be overwritten at run time.
    ''' </summary>
    Public g_intReplacedColumn02 As Integer = 280
    'set default col2 size 
    Public g_intICDColumn01 As Integer = 300
    Public g_intICDColumn02 As Integer = 370

    ''' <summary>
    ''' These are the default header captions for the two ICD columns.
    ''' </summary>
    Public g_strICDTitle01 As String = "ICD見出し"
    Public g_strICDTitle02 As String = "傷病名"

    Public g_SearchResultColumnSizeD() As Integer
    Public g_SearchResultColumnSizeM() As Integer
    Public g_SearchResultColumnSizeD_2013() As Integer

    Public g_url As String
    Public g_helpfile As String

    Public g_strmodifierdivision1 As String
    Public g_strmodifierdivision2 As String
    Public g_strmodifierdivision3 As String
    Public g_strmodifierdivision4 As String
    Public g_strmodifierdivision5 As String
    Public g_strmodifierdivision6 As String
    Public g_strmodifierdivision7 As String
    Public g_strmodifierdivision8 As String
    Public g_strmodifierdivision9 As String
    Public g_keyWordMax As Integer
    Public g_strCompundInfoForeColor As String
    Public g_strCompundInfoBackColor As String
    ''' <summary>
    ''' This is the third RGB triplet, used only by SetListViewBackColorNon for rows whose first
    ''' column is a single space.
    ''' </summary>
    Public g_strListViewItemBackColor03() As String
    Public g_strModifierSameKb As String
End Module

'行色設定
Friend Enum ViewType
    ''' <summary>
    ''' ICD10_2003 is 1, ICD10_2013 takes 2 implicitly, and Modified is fixed at 9.
    ''' </summary>
    ICD10_2003 = 1
    ICD10_2013
    Modified = 9
End Enum

'傷病名・修飾語・複合語検索種別
Friend Enum DiseaseSearchType
    ''' <summary>
    ''' The later members are numbered implicitly: WithUserDisease is 2, ICD10 is 3, Modified is 4
    ''' and ICD10_2013 is 5. Reordering them changes these values.
    ''' </summary>
    StdDisease = 1      '標準傷病名のみ
    WithUserDisease     '標準傷病名＋ユーザ傷病名
    ICD10
    Modified            ' 修飾語
    ICD10_2013
End Enum

'ICD10-2013強調表示種別(GetHighlightTypeの戻り値)
Friend Enum HighlightType
    ''' <summary>
    ''' Only DiffCode and DiffPlularCode get special colors in SetListViewItemBackColor_ICD10_2013.
    ''' None and any other value fall back to the alternating stripes.
    ''' </summary>
    None = 0            '強調表示なし
    DiffCode = 1        'ICD10コードが異なる
    DiffPlularCode = 2  '複数分類コードが異なる
End Enum
