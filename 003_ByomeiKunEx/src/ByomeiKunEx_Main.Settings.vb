' Loads the application's key=value settings file into shared fields and checks them. It also
' handles two buttons: one starts an external application with the current ICD10 code, and one
' runs a disease-name search. ReadBaseINF first fills the g_iniF table, then walks the keys in a
' fixed order. It tests values with checkValue, ColorCheck and IntegerCheck, which each return 0
' for a good value and -1 for a bad one, as their summaries state. The external application path
' that ReadBaseINF makes absolute is kept in g_ExeFile, and RunAtApplication uses it at click
' time. The search click picks a search type from the radio buttons and the current view type,
' normalizes ICD10 keywords, calls Search, and then sets up the result columns.
Imports System.IO
Imports System.Text

Partial Public Class ByomeiKunEx_Main
    Inherits System.Windows.Forms.Form

    '検索種別
    '表示種別
    ''' <summary>
    ''' Reads the key=value settings file into g_iniF, then checks required keys in a fixed order.
    ''' Returns 0 only when every check passes; the first missing or invalid key returns -1.
    ''' Settings assigned before that point keep their new values.
    ''' </summary>
    Private Function ReadBaseINF(ByVal fileName As String) As Short
        ' Declared outside the Try so the Catch block can still close the reader when an exception
        ' stops the read part way.
        Dim allData As StreamReader = Nothing
        Try
            ' Preset to -1 so that every Exit Function below reports failure. Only the assignment
            ' after the column setup at the end of the Try changes the result to 0.
            ReadBaseINF = RETERR
            Dim fr As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            allData = New StreamReader(fr, Encoding.Default)
            ' A fresh table is built on each call, so keys from an earlier read do not carry over.
            ' The g_ fields set by an earlier call, however, keep their values until this call
            ' assigns them again.
            g_iniF = New Hashtable()
            Dim line As String
            While True
                line = allData.ReadLine
                ' A line "key=value" splits into exactly two parts. A line without "=" gives one
                ' part, and a value that itself contains "=" gives three or more, so both kinds
                ' are ignored. For an empty file ReadLine returns Nothing, and Split then yields a
                ' single empty element, which is ignored too.
                Dim data As String() = Split(line, "=")
                '文字列を配列に分ける
                If data IsNot Nothing AndAlso data.Length = 2 Then
                    ' Both halves pass through DelDbQuotation before they are trimmed. Key lookups
                    ' later are exact and case-sensitive, because the Hashtable uses its default
                    ' comparer.
                    Call DelDbQuotation(data(0))
                    Call DelDbQuotation(data(1))
                    ' A repeat of a key, spaces around it aside, keeps its first value.
                    If g_iniF.ContainsKey(Trim(data(0))) = False Then
                        '連想配列に値を追加
                        g_iniF.Add(Trim(data(0)), Trim(data(1)))
                    End If
                End If
                ' End of stream is tested after the line just read has been stored, so a last line
                ' without a trailing newline is still kept.
                If allData.EndOfStream = True Then
                    '終端に達したら、ループを抜ける
                    allData.Close()
                    Exit While
                End If
            End While
            allData.Close()

            ' The database settings file key is required, but an empty value is accepted and stays
            ' empty. A relative value is resolved against the application folder. For example,
            ' "db.ini" becomes folder + "\db.ini", and "\conf\db.ini" becomes folder +
            ' "\conf\db.ini", with no doubled backslash.
            If g_iniF.ContainsKey("DBアクセス設定ファイル") = True Then
                'DB接続情報INIファイル名取得
                g_strDBLibFile = g_iniF("DBアクセス設定ファイル").ToString()
                If g_strDBLibFile Is Nothing Then
                    g_strDBLibFile = ""
                End If
                ' A value containing ":\" is treated as a full drive path and left unchanged. The
                ' length test keeps an empty value from being turned into the bare folder path.
                If g_strDBLibFile.IndexOf(":\") < 0 AndAlso g_strDBLibFile.Length > 0 Then
                    If g_strDBLibFile.Substring(0, 1) <> "\" Then
                        g_strDBLibFile = My.Application.Info.DirectoryPath + "\" + g_strDBLibFile
                    Else
                        g_strDBLibFile = My.Application.Info.DirectoryPath + g_strDBLibFile
                    End If
                End If
            Else
                Exit Function
            End If

            'データ設定(必須設定項目)

            '最大検索件数の設定(必須設定項目)
            If g_iniF.ContainsKey("最大検索件数") = True Then
                ' A non-numeric value makes CInt throw, which ends in the Catch with -1. Zero and
                ' positive counts pass. Among negatives only -1 passes, so "-1" is accepted and
                ' "-5" is rejected.
                g_intMaxCount = CInt(g_iniF("最大検索件数").ToString())
                If (g_intMaxCount < 0 And g_intMaxCount <> -1) Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            '傷病名検索時同義語区分
            If g_iniF.ContainsKey("傷病名検索時同義語区分") = True Then
                ' Every 区分 key in this block follows the same rule: the key must exist and
                ' checkValue must accept its value, or the load stops with -1.
                g_strSearchSameKb = g_iniF("傷病名検索時同義語区分").ToString()
                If checkValue(g_strSearchSameKb) = RETERR Then
                    Exit Function
                End If

            Else
                Exit Function
            End If
            '傷病名検索時採択区分
            If g_iniF.ContainsKey("傷病名検索時採択区分") = True Then
                g_strSearchSatakuKb = g_iniF("傷病名検索時採択区分").ToString()
                If checkValue(g_strSearchSatakuKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            '代替候補同義語区分
            If g_iniF.ContainsKey("代替候補同義語区分") = True Then
                g_strDataSameKb = g_iniF("代替候補同義語区分").ToString()
                If checkValue(g_strDataSameKb) = RETERR Then
                    Exit Function
                End If

            Else
                Exit Function
            End If
            '代替候補採択区分
            If g_iniF.ContainsKey("代替候補採択区分") = True Then
                g_strDataSatakuKb = g_iniF("代替候補採択区分").ToString()
                If checkValue(g_strDataSatakuKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            '索引用語同義語区分デフォルト
            If g_iniF.ContainsKey("索引用語同義語区分デフォルト") = True Then
                g_strSakuinDefSameKb = g_iniF("索引用語同義語区分デフォルト").ToString()
                If checkValue(g_strSakuinDefSameKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            '索引用語カナ漢字区分デフォルト
            If g_iniF.ContainsKey("索引用語カナ漢字区分デフォルト") = True Then
                g_strSakuinDefKanaKb = g_iniF("索引用語カナ漢字区分デフォルト").ToString()
                If checkValue(g_strSakuinDefKanaKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            '索引用語同義語区分
            If g_iniF.ContainsKey("索引用語同義語区分") = True Then
                g_strSakuinSameKb = g_iniF("索引用語同義語区分").ToString()
                If checkValue(g_strSakuinSameKb) = RETERR Then
                    Exit Function
                End If

            Else
                Exit Function
            End If
            '索引用語カナ漢字区分
            If g_iniF.ContainsKey("索引用語カナ漢字区分") = True Then
                g_strSakuinKanaKb = g_iniF("索引用語カナ漢字区分").ToString()
                If checkValue(g_strSakuinKanaKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            'ICD10見出し同義語区分
            If g_iniF.ContainsKey("ICD10見出し同義語区分") = True Then
                g_strICSameDKb = g_iniF("ICD10見出し同義語区分").ToString()
                If checkValue(g_strICSameDKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            'ICD10見出し採択区分
            If g_iniF.ContainsKey("ICD10見出し採択区分") = True Then
                g_strICSatakuDKb = g_iniF("ICD10見出し採択区分").ToString()
                If checkValue(g_strICSatakuDKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '診断群分類アプリケーションパスの設定取得
            If g_iniF.ContainsKey("診断群分類アプリケーション") = True Then
                g_ExeFile = g_iniF("診断群分類アプリケーション").ToString()
                ' The stored path is made absolute first, so the existence flag below is set in the
                ' application folder for a relative path. RunAtApplication checks this absolute
                ' path again before launching.
                If InStr(g_ExeFile, ":\") = 0 AndAlso Not IO.Path.IsPathRooted(g_ExeFile) Then
                    '相対パス指定の場合、フルパスを設定する
                    g_ExeFile = My.Application.Info.DirectoryPath + "\" + g_ExeFile
                End If
                '診断群分類アプリケーションが存在するかチェック
                If Dir(g_ExeFile) = "" OrElse g_iniF("診断群分類アプリケーション").ToString().Trim() = "" Then
                    ' The flag is false when the resolved file is not found or the raw setting is
                    ' blank. A blank setting has already become the application folder path above,
                    ' so the raw value is tested separately. Neither case fails the load.
                    g_fukuFlg = False
                Else
                    g_fukuFlg = True
                End If
            Else
                ' A missing key fails the load, even though a missing application file only clears
                ' the flag.
                Exit Function
            End If

            'ユーザ設定(任意設定項目)

            '検索結果ラベルForeColor
            If g_iniF.ContainsKey("検索結果ラベルForeColor") = True Then
                ' Colors are stored as the checked "R,G,B" text. Every ForeColor and BackColor key
                ' in this block is required and must pass ColorCheck.
                g_strResultForeColor = g_iniF("検索結果ラベルForeColor").ToString()
                If ColorCheck(g_strResultForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '索引用語説明ラベルForeColor
            If g_iniF.ContainsKey("索引用語説明ラベルForeColor") = True Then
                g_strIndexForeColor = g_iniF("索引用語説明ラベルForeColor").ToString()
                If ColorCheck(g_strIndexForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報ForeColor
            If g_iniF.ContainsKey("ICD10情報ForeColor") = True Then
                g_strICD10ForeColor = g_iniF("ICD10情報ForeColor").ToString()
                If ColorCheck(g_strICD10ForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            'ICD10情報BackColor
            If g_iniF.ContainsKey("ICD10情報BackColor") = True Then
                g_strICD10BackColor = g_iniF("ICD10情報BackColor").ToString()
                If ColorCheck(g_strICD10BackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報代替ForeColor(代替候補からの選択時)
            If g_iniF.ContainsKey("ICD10情報代替ForeColor(代替候補からの選択時)") = True Then
                g_strICD10InfoForeColor = g_iniF("ICD10情報代替ForeColor(代替候補からの選択時)").ToString()
                If ColorCheck(g_strICD10InfoForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If
            'ICD10情報代替BackColor(代替候補からの選択時)
            If g_iniF.ContainsKey("ICD10情報代替BackColor(代替候補からの選択時)") = True Then
                g_strICD10InfoBackColor = g_iniF("ICD10情報代替BackColor(代替候補からの選択時)").ToString()
                If ColorCheck(g_strICD10InfoBackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報説明ラベル代替ForeColor(代替候補時)
            If g_iniF.ContainsKey("ICD10情報説明ラベル代替ForeColor(代替候補時)") = True Then
                g_strICD10LblForeColor = g_iniF("ICD10情報説明ラベル代替ForeColor(代替候補時)").ToString()
                If ColorCheck(g_strICD10LblForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報説明ラベル代替BackColor(代替候補時)
            If g_iniF.ContainsKey("ICD10情報説明ラベル代替BackColor(代替候補時)") = True Then
                g_strICD10LblBackColor = g_iniF("ICD10情報説明ラベル代替BackColor(代替候補時)").ToString()
                If ColorCheck(g_strICD10LblBackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報説明ラベル条件ForeColor(条件選択時)
            If g_iniF.ContainsKey("ICD10情報説明ラベル条件ForeColor(条件選択時)") = True Then
                g_strICD10LblJoukenForeColor = g_iniF("ICD10情報説明ラベル条件ForeColor(条件選択時)").ToString()
                If ColorCheck(g_strICD10LblJoukenForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報説明ラベル条件BackColor(条件選択時)
            If g_iniF.ContainsKey("ICD10情報説明ラベル条件BackColor(条件選択時)") = True Then
                g_strICD10LblJoukenBackColor = g_iniF("ICD10情報説明ラベル条件BackColor(条件選択時)").ToString()
                If ColorCheck(g_strICD10LblJoukenBackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '代替候補説明ラベルForeColor
            If g_iniF.ContainsKey("代替候補説明ラベルForeColor") = True Then
                g_strReplaceForeColor = g_iniF("代替候補説明ラベルForeColor").ToString()
                If ColorCheck(g_strReplaceForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報条件選択ForeColor
            If g_iniF.ContainsKey("ICD10情報条件選択ボタンForeColor") = True Then
                g_strICD10BtnForeColor = g_iniF("ICD10情報条件選択ボタンForeColor").ToString()
                If ColorCheck(g_strICD10BtnForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報条件選択BackColor
            If g_iniF.ContainsKey("ICD10情報条件選択ボタンBackColor") = True Then
                g_strICD10BtnBackColor = g_iniF("ICD10情報条件選択ボタンBackColor").ToString()
                If ColorCheck(g_strICD10BtnBackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '傷病名検索結果Grid
            If g_iniF.ContainsKey("傷病名検索結果Grid") = True Then
                ' IntegerCheck runs before CInt, so signs, spaces and decimals are rejected
                ' cleanly. A digit string too long for an Integer still passes the check, but CInt
                ' then throws and the Catch returns -1.
                If IntegerCheck(g_iniF("傷病名検索結果Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intDeseaseNameGrid = CInt(g_iniF("傷病名検索結果Grid").ToString())
            Else
                Exit Function
            End If

            '索引用語一覧Grid
            If g_iniF.ContainsKey("索引用語一覧Grid") = True Then
                If IntegerCheck(g_iniF("索引用語一覧Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intDeseaseIndexGrid = CInt(g_iniF("索引用語一覧Grid").ToString())
            Else
                Exit Function
            End If

            '代替候補一覧Grid
            If g_iniF.ContainsKey("代替候補一覧Grid") = True Then
                If IntegerCheck(g_iniF("代替候補一覧Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intReplaceGrid = CInt(g_iniF("代替候補一覧Grid").ToString())
            Else
                Exit Function
            End If


            '合成候補一覧Grid
            If g_iniF.ContainsKey("合成候補一覧Grid") = True Then
                If IntegerCheck(g_iniF("合成候補一覧Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intUnionListGrid = CInt(g_iniF("合成候補一覧Grid").ToString())
            Else
                Exit Function
            End If

            'ICD10条件選択Grid
            If g_iniF.ContainsKey("ICD条件選択Grid") = True Then
                If IntegerCheck(g_iniF("ICD条件選択Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intICDSelectGrid = CInt(g_iniF("ICD条件選択Grid").ToString())
            Else
                Exit Function
            End If

            'ICD10見出し選択Grid
            If g_iniF.ContainsKey("ICD10見出し一覧Grid") = True Then
                If IntegerCheck(g_iniF("ICD10見出し一覧Grid").ToString()) = RETERR Then
                    Exit Function
                End If
                g_intICD10ListGrid = CInt(g_iniF("ICD10見出し一覧Grid").ToString())
            Else
                Exit Function
            End If

            '奇数行BackColor
            If g_iniF.ContainsKey("奇数行BackColor") = True Then
                ' Row colors are kept already split into three strings. For example, "240,240,240"
                ' becomes {"240","240","240"}.
                Dim colorParam As String = g_iniF("奇数行BackColor").ToString()
                If ColorCheck(colorParam) = RETERR Then
                    Exit Function
                End If
                g_strListViewItemBackColor01 = colorParam.Split(","c)
            Else
                Exit Function
            End If
            '偶数行BackColor
            If g_iniF.ContainsKey("偶数行BackColor") = True Then
                Dim colorParam As String = g_iniF("偶数行BackColor").ToString()
                If ColorCheck(colorParam) = RETERR Then
                    Exit Function
                End If
                g_strListViewItemBackColor02 = colorParam.Split(","c)
            Else
                Exit Function
            End If
            ' 強調表示行BackColor/ForeColor(ICD10検索時／ ICD10条件選択)（2013）
            ' ICD10_2013強調表示行BackColor
            If g_iniF.ContainsKey("ICD10_2013強調表示行BackColor") = True Then
                ' These highlight and button colors are optional. A missing key or an empty value
                ' leaves the field Nothing. A present value is split without ColorCheck, so the
                ' array holds however many comma-separated parts were written.
                Dim colorParam As String = g_iniF("ICD10_2013強調表示行BackColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strListViewDiffCodeBackColor = colorParam.Split(","c)
                Else
                    g_strListViewDiffCodeBackColor = Nothing
                End If
            Else
                g_strListViewDiffCodeBackColor = Nothing
            End If

            ' ICD10_2013強調表示行ForeColor
            If g_iniF.ContainsKey("ICD10_2013強調表示行ForeColor") = True Then
                Dim colorParam As String = g_iniF("ICD10_2013強調表示行ForeColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strListViewDiffCodeForeColor = colorParam.Split(","c)
                Else
                    g_strListViewDiffCodeForeColor = Nothing
                End If
            Else
                g_strListViewDiffCodeForeColor = Nothing
            End If

            ' 複数分類強調表示行BackColor/ForeColor(ICD10検索時／ ICD10条件選択)（2013）
            ' ICD10_2013複数分類強調表示行BackColor
            If g_iniF.ContainsKey("ICD10_2013複数分類強調表示行BackColor") = True Then
                Dim colorParam As String = g_iniF("ICD10_2013複数分類強調表示行BackColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strListViewDiffPluralCodeBackColor = colorParam.Split(","c)
                Else
                    g_strListViewDiffPluralCodeBackColor = Nothing
                End If
            Else
                g_strListViewDiffPluralCodeBackColor = Nothing
            End If

            ' ICD10_2013複数分類強調表示行ForeColor
            If g_iniF.ContainsKey("ICD10_2013複数分類強調表示行ForeColor") = True Then
                Dim colorParam As String = g_iniF("ICD10_2013複数分類強調表示行ForeColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strListViewDiffPluralCodeForeColor = colorParam.Split(","c)
                Else
                    g_strListViewDiffPluralCodeForeColor = Nothing
                End If
            Else
                g_strListViewDiffPluralCodeForeColor = Nothing
            End If


            ' 背景色(2003)
            If g_iniF.ContainsKey("切替ボタン_2003_BackColor") = True Then
                Dim colorParam As String = g_iniF("切替ボタン_2003_BackColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strViewChangeButton2003BackColor = colorParam.Split(","c)
                Else
                    g_strViewChangeButton2003BackColor = Nothing
                End If
            Else
                g_strViewChangeButton2003BackColor = Nothing
            End If

            'BackColor/ForeColor(ICD10情報(2003)の表示／ICD10情報(2003)の表示（代替情報）)
            ' 背景色(2013)
            If g_iniF.ContainsKey("切替ボタン_2013_BackColor") = True Then
                Dim colorParam As String = g_iniF("切替ボタン_2013_BackColor").ToString()
                If Not String.IsNullOrEmpty(colorParam) Then
                    g_strViewChangeButton2013BackColor = colorParam.Split(","c)
                Else
                    g_strViewChangeButton2013BackColor = Nothing
                End If
            Else
                g_strViewChangeButton2013BackColor = Nothing
            End If

            'グループ表示
            If g_iniF.ContainsKey("グループ表示") = True Then
                g_strGroupView = g_iniF("グループ表示").ToString()
                ' The flag is true only when the OS reports theme support and the trimmed value is
                ' exactly "1". A value such as "01" or "true" gives False, but it does not fail
                ' the load.
                isRunningXPOrLater = OSFeature.Feature.IsPresent(OSFeature.Themes) And g_strGroupView.Equals("1")
            Else
                Exit Function

            End If

            '修飾語検索時同義語区分
            If g_iniF.ContainsKey("修飾語検索時同義語区分") = True Then
                ' Checked by the same checkValue rule as the search 区分 keys above.
                g_strModifierSameKb = g_iniF("修飾語検索時同義語区分").ToString()
                If checkValue(g_strModifierSameKb) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '非標準病名行BackColor
            If g_iniF.ContainsKey("非標準病名行BackColor") = True Then
                Dim colorParam As String = g_iniF("非標準病名行BackColor").ToString()
                ' An empty value falls back to white, "255,255,255", before the check. Only a
                ' malformed non-empty value fails the load.
                If colorParam = "" Then
                    colorParam = "255,255,255"
                End If
                If ColorCheck(colorParam) = RETERR Then
                    Exit Function
                End If
                g_strListViewItemBackColor03 = colorParam.Split(","c)
            Else
                Exit Function
            End If

            'ICD10情報合成ForeColor
            If g_iniF.ContainsKey("ICD10情報合成ForeColor") = True Then
                g_strCompundInfoForeColor = g_iniF("ICD10情報合成ForeColor").ToString()
                If ColorCheck(g_strCompundInfoForeColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            'ICD10情報合成BackColor
            If g_iniF.ContainsKey("ICD10情報合成BackColor") = True Then
                g_strCompundInfoBackColor = g_iniF("ICD10情報合成BackColor").ToString()
                If ColorCheck(g_strCompundInfoBackColor) = RETERR Then
                    Exit Function
                End If
            Else
                Exit Function
            End If


            'キーワード上限
            If g_iniF.ContainsKey("キーワード上限") = True Then
                ' Zero is accepted. Unlike the maximum search count, every negative value, -1
                ' included, fails the load.
                g_keyWordMax = CInt(g_iniF("キーワード上限").ToString())
                If g_keyWordMax < 0 Then
                    Exit Function
                End If
            Else
                Exit Function
            End If

            '修飾語区分1
            If g_iniF.ContainsKey("修飾語区分1") = True Then
                ' The nine modifier keys are required only to be present. Their values are not
                ' checked and may be empty.
                g_strmodifierdivision1 = CStr(g_iniF("修飾語区分1"))
            Else
                Exit Function
            End If

            '修飾語区分2
            If g_iniF.ContainsKey("修飾語区分2") = True Then
                g_strmodifierdivision2 = CStr(g_iniF("修飾語区分2"))
            Else
                Exit Function
            End If

            '修飾語区分3
            If g_iniF.ContainsKey("修飾語区分3") = True Then
                g_strmodifierdivision3 = CStr(g_iniF("修飾語区分3"))
            Else
                Exit Function
            End If

            '修飾語区分4
            If g_iniF.ContainsKey("修飾語区分4") = True Then
                g_strmodifierdivision4 = CStr(g_iniF("修飾語区分4"))
            Else
                Exit Function
            End If

            '修飾語区分5
            If g_iniF.ContainsKey("修飾語区分5") = True Then
                g_strmodifierdivision5 = CStr(g_iniF("修飾語区分5"))
            Else
                Exit Function
            End If

            '修飾語区分6
            If g_iniF.ContainsKey("修飾語区分6") = True Then
                g_strmodifierdivision6 = CStr(g_iniF("修飾語区分6"))
            Else
                Exit Function
            End If

            '修飾語区分7
            If g_iniF.ContainsKey("修飾語区分7") = True Then
                g_strmodifierdivision7 = CStr(g_iniF("修飾語区分7"))
            Else
                Exit Function
            End If

            '修飾語区分8
            If g_iniF.ContainsKey("修飾語区分8") = True Then
                g_strmodifierdivision8 = CStr(g_iniF("修飾語区分8"))
            Else
                Exit Function
            End If

            '修飾語区分9
            If g_iniF.ContainsKey("修飾語区分9") = True Then
                g_strmodifierdivision9 = CStr(g_iniF("修飾語区分9"))
            Else
                Exit Function
            End If

            'ヘルプファイル
            If g_iniF.ContainsKey("ヘルプファイル") = True Then
                ' The help file and site keys likewise must be present, but any value, including
                ' an empty one, is accepted as is.
                g_helpfile = CStr(g_iniF("ヘルプファイル"))
            Else
                Exit Function
            End If

            '作業班サイト
            If g_iniF.ContainsKey("作業班サイト") = True Then
                g_url = CStr(g_iniF("作業班サイト"))
            Else
                Exit Function
            End If

            '検索結果一覧列幅設定（標準病名）
            g_SearchResultColumnSizeD = {0, 250, 55, 60, 70, 70, 0}
            '検索結果一覧列幅設定（修飾語）
            g_SearchResultColumnSizeM = {75, 180, 60, 60, 70, 0, 0}

            ' 検索結果一覧列幅設定（標準病名）2013
            g_SearchResultColumnSizeD_2013 = {0, 250, 55, 55, 60, 70, 70}

            ' Reached only after every required key has passed. If this setup throws, the Catch
            ' still returns -1, even though all the fields above were already assigned.
            Call InitializeListViewColumnOfSearchResult(DiseaseSearchType.StdDisease)
            ReadBaseINF = RETOK
        Catch ex As Exception
            ' Any exception, such as a missing file or a failed CInt, gives the same -1 as a
            ' missing key. The reader, and with it the file, is closed.
            If allData IsNot Nothing Then allData.Close()
            ReadBaseINF = RETERR
        End Try
    End Function

    ''' <summary>
    ''' 区分の値チェック("1"～"1,2,3"のように数字をカンマ区切りで3個まで)
    ''' </summary>
    ''' <returns>0:正常／-1:異常</returns>
    Private Function checkValue(ByVal value As String) As Short
        ' The value is split on commas, and at most three parts are allowed, each made of digits
        ' only. "1" and "1,2,3" pass. "1,2,3,4" fails on the count, and "1,,2" or "" fail because
        ' an empty part has no digits.
        Dim data() As String = value.Split(","c)

        checkValue = RETERR
        If data.Length > 3 Then
            Exit Function
        End If
        For Each item As String In data
            If IntegerCheck(item) = RETERR Then
                Exit Function
            End If
        Next
        checkValue = RETOK
    End Function

    ''' <summary>
    ''' 色の値チェック("R,G,B"で各0～255)
    ''' </summary>
    ''' <returns>0:正常／-1:異常</returns>
    Private Function ColorCheck(ByVal value As String) As Short
        ' The value must have exactly three comma-separated parts, each 1 to 3 digits and at most
        ' 255. "255,128,0" passes. "256,0,0", "0255,0,0" and "255,0" fail.
        Dim data() As String = value.Split(","c)

        ColorCheck = RETERR
        If data.Length <> 3 Then
            Exit Function
        End If
        For Each item As String In data
            ' OrElse stops at the first failing test. The length limit therefore rejects a long
            ' digit string before CInt could overflow on it, and CInt only ever sees up to three
            ' digits.
            If IntegerCheck(item) = RETERR OrElse item.Length > 3 OrElse CInt(item) > 255 Then
                Exit Function
            End If
        Next
        ColorCheck = RETOK
    End Function

    ''' <summary>
    ''' 整数の値チェック(数字のみ)
    ''' </summary>
    ''' <returns>0:正常／-1:異常</returns>
    Private Function IntegerCheck(ByVal value As String) As Short
        IntegerCheck = RETERR
        ' Accepts only one or more ASCII digits. An empty string, a sign, a space or a decimal
        ' point fails, while leading zeros such as "007" pass.
        If Not System.Text.RegularExpressions.Regex.IsMatch(value, "^[0-9]+$") Then
            Exit Function
        End If
        IntegerCheck = RETOK
    End Function

    ''' <summary>
    ''' The application path is checked again at click time, so a file removed after loading shows a
    ''' message instead of a failed launch. When the ICD10 code box is blank after trimming, nothing
    ''' happens.
    ''' </summary>
    Private Function RunAtApplication() As Short
        If Dir(g_ExeFile) = "" OrElse g_ExeFile.Trim() = "" Then
            Call ShowMessage("APP100061")
        Else
            '現在選択している候補の_選択候補情報を取得
            If Trim(TextBoxICDDetailICD10.Text) <> "" Then
                ' Calls the Windows ShellExecute API with no owner window and the "open" verb. The
                ' trimmed ICD10 code is passed as the command-line argument, the working directory
                ' is empty, and show mode 1 opens a normal window.
                Call shellExecute(0, "open", g_ExeFile, Trim(TextBoxICDDetailICD10.Text), "", 1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Any exception from the launch is caught here and reported, so it does not reach the form's
    ''' message loop.
    ''' </summary>
    Private Sub ButtonFukuro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFukuro.Click
        Try
            Call RunAtApplication()
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ' Resets the cursor in case a wait cursor was left on. Err.Number and Err.Description
            ' carry the details of the caught exception into the message.
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, vbOKOnly + vbExclamation, "致命的なエラーが発生しました")
        End Try
    End Sub
    ''' <summary>
    ''' Picks the search type from the checked radio button, prepares the keyword, runs Search, and
    ''' then sets the detail list columns for that same type.
    ''' </summary>
    Private Sub ButtonDiseaseSearch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ButtonDiseaseSearch.Click
        Try
            ' Reset first, so a type from an earlier click does not linger when the ICD10 branch
            ' matches neither view type.
            m_searchType = 0
            '検索キーワード
            Dim strKeyWord As String

            '検索キーワードの半角スペースを削除
            strKeyWord = TextBoxDiseaseKeyword.Text
            ' The trimmed copy is used only for the ICD10 space test. For the other search types
            ' the keyword goes to Search exactly as typed, surrounding spaces included.
            Dim trimKeyWord As String = Trim(strKeyWord)

            ' The status text is cleared before any early exit, so a stale message does not remain
            ' after a rejected keyword.
            TSSLSearchInfo.Text = ""

            '検索対象の選択状態によって処理を分岐させる
            If RadioSearchStdDisease.Checked = True Then

                '標準病名検索
                m_searchType = DiseaseSearchType.StdDisease

            ElseIf RadioSearchWithUserDisease.Checked = True Then

                '病名検索(ユーザー対象含)
                m_searchType = DiseaseSearchType.WithUserDisease

            ElseIf RadioSearchICD10.Checked = True Then
                ''2003の場合
                If m_ViewType = ViewType.ICD10_2003 Then
                    'ICD10検索
                    m_searchType = DiseaseSearchType.ICD10
                ElseIf m_ViewType = ViewType.ICD10_2013 Then
                    'ICD10_2013検索
                    m_searchType = DiseaseSearchType.ICD10_2013
                End If


                'ICD検索時半角スペースを含んでいた場合警告
                If InStr(trimKeyWord, " ") > 0 OrElse InStr(trimKeyWord, "　") > 0 Then
                    ' An ICD10 keyword may not contain an inner half-width or full-width space.
                    ' The user is warned, focus returns to the box, and no search runs.
                    Call ShowMessage("APP100012")
                    TextBoxDiseaseKeyword.Focus()
                    Exit Sub
                End If

                strKeyWord = Trim(strKeyWord)

                '检索关键字大小写和全半角情况
                strKeyWord = StrConv(strKeyWord, VbStrConv.Uppercase + VbStrConv.Narrow)

            ElseIf RadioSearchModified.Checked = True Then

                '修飾語検索
                m_searchType = DiseaseSearchType.Modified

            Else
                ' Reached only when no search-target radio button is checked. A message is shown
                ' and Search is not called.
                Call ShowMessage("APP100011")
                Exit Sub
            End If

            ' The columns are set after Search, and both steps use the same m_searchType chosen
            ' above.
            Call Search(m_searchType, strKeyWord)

            ' 検索結果一覧情報の列設定を行う
            Call InitializeListViewColumnOfDetail(m_searchType)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, vbOKOnly + vbExclamation, "致命的なエラーが発生しました")
        End Try
    End Sub
End Class
