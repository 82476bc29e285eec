using System;
using System.Collections;
using System.Text;
using System.Runtime.InteropServices;
using System.IO;
using Microsoft.VisualBasic;
using System.Text.RegularExpressions; //2014.07.28 異表記変換対応

namespace DisPackEx
{
	/// <summary>
	/// DisAccessクラスのクラス説明
	/// </summary>
	public partial class DisAccess : IDisposable
	{
		/// <summary>
		/// Version text that GetFileVersion appends to the caller's buffer; an empty or null value
		/// makes that method return 300001.
		/// </summary>
		private string g_Version;
		/// <summary>
		/// Code of the most recent operation; nearly every public method sets it to 0 on entry and
		/// to the same value it returns, so callers can read it after a bool or void path as well.
		/// </summary>
		private int g_LngErrorCode;
		/// <summary>
		/// Gate for the public lookup methods: while false they return 900001 at once. The
		/// constructor leaves it at its default of false.
		/// </summary>
		private bool g_Initialize;
		/// <summary>
		/// Disease index ordered for binary search by management number with CompareNumber;
		/// Create_Disease_Index rebuilds this array from g_StructDiseaseDetail in detail order.
		/// </summary>
		private DispackExStruct.StructDiseaseIndex[] g_StructDiseaseIndex_management_number;
		/// <summary>
		/// Disease index ordered for binary search by exchange code with CompareChange in
		/// SearchDiseaseIndexChange, so it must keep the order that comparer expects.
		/// </summary>
		private DispackExStruct.StructDiseaseIndex[] g_StructDiseaseIndex_cord_for_name_of_disease_exchange;
		/// <summary>
		/// Disease index walked linearly by the four ICD-code search methods; their final
		/// SortByDisKatakana sort sets the order of what they return.
		/// </summary>
		private DispackExStruct.StructDiseaseIndex[] g_StructDiseaseIndex_icd10;
		/// <summary>
		/// Index-term table scanned in full by SearchIndexTerm, GetIndexTerms and
		/// SearchModifierIndexTermDate; kanjimodifierdivision "1" rows lead to disease names and
		/// "2" rows to modifiers.
		/// </summary>
		private DispackExStruct.StructIndexTerm[] g_StructIndexTerm;
		private DispackExStruct.StructSubStituteicdData[] g_StructSubStituteicdData;
		/// <summary>
		/// Chapter array of the ICD tree; each chapter's macrotaxonomy holds blocks, each block's
		/// lowrankingmember holds sub-blocks, and each sub-block's lowrankingmember holds the
		/// detailed codes.
		/// </summary>
		private DispackExStruct.StructICDEntry[] g_StructICDEntry;
		/// <summary>
		/// Flat list of ICD members left once GetStructICDEntry has taken out chapters, blocks and
		/// sub-blocks. Several methods binary-search it, so it must be sorted by from code and, for
		/// equal codes, by division.
		/// </summary>
		private DispackExStruct.StructICDEntryMember[] g_StructICDEntryIndex;
		/// <summary>
		/// 2013 edition of the chapter tree, handed out whole by GetICD10_2013EntryNameChapter.
		/// </summary>
		private DispackExStruct.StructICDEntry[] g_StructICD_2013Entry;
		private DispackExStruct.StructICDEntryMember[] g_StructICD_2013EntryIndex;
		/// <summary>
		/// Replacement pairs that ConvertWord applies in array order.
		/// </summary>
		private DispackExStruct.StructVariantCharacter[] g_StructVariantCharacter;
		private DispackExStruct.StructDiseaseDetail[] g_StructDiseaseDetail;
		private DispackExStruct.StructDiseaseBasic[] g_StructDiseaseBasic;
		private DispackExStruct.StructDiseaseSub[] g_StructDiseaseSub;
		private DispackExStruct.StructSubStituteicd[] g_StructSubStituteicd;
		/// <summary>
		/// Disease details keyed by their data position as a boxed Int64; GetDiseaseDetail looks
		/// entries up here.
		/// </summary>
		private Hashtable g_structDiseaseDetail;
		/// <summary>
		/// Work list that Create_Disease_Index fills before converting it to
		/// g_StructDiseaseIndex_management_number.
		/// </summary>
		private ArrayList diseaseIndexList;
		/// <summary>
		/// Work list that CreateDiseaseSubToDetail and Set_Disease_Detail only append to, so it has
		/// to be created before either runs.
		/// </summary>
		private ArrayList diseaseDetailList;
		private ArrayList indexTermList;
		/// <summary>
		/// Master file paths keyed by DisCommon name constants; CheckMasterFile(string) replaces it
		/// with a fresh table on each call before ReadIniFile fills it.
		/// </summary>
		private Hashtable htPath;
		/// <summary>
		/// Folder of the settings file including its trailing backslash, or "" when the name has no
		/// backslash; passed to ReadIniFile.
		/// </summary>
		private string AllPath;
		private DispackExStruct.StructModifierIndexMaster[] g_StructModifierIndexMaster;
		private DispackExStruct.StructModifierMaster[] g_StructModifierMaster;
		private DispackExStruct.StructCompoundData[] g_StructCompoundData;
		private DispackExStruct.StructModifier[] g_StructModifier;
		private DispackExStruct.StructModifierIndex[] g_StructModifierIndexms;
		/// <summary>
		/// Work list that CreateStructModifier and Set_StructModifier only append to.
		/// </summary>
		private ArrayList modifierList;
		private ArrayList modifierIndexList;
		/// <summary>
		/// Modifier index scanned by SearchModifier; each row's detailedinformationdataposition is
		/// the key into g_structModifier.
		/// </summary>
		private DispackExStruct.StructModifierIndex[] g_StructModifierIndex;
		/// <summary>
		/// Compound-word rows scanned by GetCompundCandidate.
		/// </summary>
		private DispackExStruct.StructCompoundData[] g_StructCompound;
		/// <summary>
		/// Non-standard disease names searched by SearchNonStdDiseaseTreatment and given ICD entry
		/// names by SetNonStdDisease.
		/// </summary>
		private DispackExStruct.StructDiseaseDetail[] g_StructNonStdDisease;
		/// <summary>
		/// Modifier details keyed by data position as a boxed long; GetModifierDetail looks entries
		/// up here.
		/// </summary>
		private Hashtable g_structModifier;
		/// <summary>
		/// Fields ending in File hold full paths of source files in the original folder; the other
		/// m_sz path fields hold full paths of generated output. DevelopmentTool sets both kinds by
		/// prefixing the normalized folders.
		/// </summary>
		private string m_szDisBasicFile;
		private string m_szDisSubFile;
		private string m_szModBasicFile;
		private string m_szModSubFile;
		private string m_szKeywordFile;
		private string m_szFullICDCodeFile;
		private string m_szChangeICDcodeFile;
		private string m_szICDEntryFile;
		private string m_szICD5BitDerectoryFile;
		private string m_szICD_2013EntryFile;
		private string m_szICD_2013_5BitDerectoryFile;
		private string m_szVariantDictionaryFile;
		private string m_szDisIndex;
		private string m_szDisDetail;
		private string m_szModIndex;
		private string m_szModDetail;
		private string m_szKeyIndex;
		private string m_szFullICDCode;
		private string m_szChangeIcdCode;
		private string m_szICDEntry;
		private string m_szICD5BitDerectory;
		private string m_szICD_2013Entry;
		private string m_szICD_2013_5BitDerectory;
		private string m_szVariantDictionary;
		private string m_szOrgFileDerectory;
		private string m_szNewFileDerectory;
		/// <summary>
		/// Version text passed to DevelopmentTool as pszVersion.
		/// </summary>
		private string m_szFileVision;

		/// <summary>
		/// Builds an empty object: g_Initialize stays false, so every guarded public method returns
		/// 900001 until the flag is set.
		/// </summary>
		public DisAccess()
		{
		}

        /// <summary>
        /// 変換テーブル検索（一般傷病名）
        /// </summary>
        /// <param name="structIndexTerm">見出し語データ</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="maxRetrieveNum">最大検索件数</param>
        /// <param name="list">変換データ（傷病名検索情報）</param>
        /// <returns>エラーコード</returns>
        private int SearchDiseaseDetail( DispackExStruct.StructIndexTerm[] structIndexTerm, 
			                             string adoptiondivision,
			                             int maxRetrieveNum,
			                             ArrayList list,
			                             ArrayList numOver)
        {
            // Runs SearchDisease with master kind "1" once per index term, keyed by the term's
            // correspondence code, and concatenates the first array each call returns. It then
            // sorts the whole set with SortByDisKatakana and applies the limit. Example: terms
            // giving 3 and 4 details with maxRetrieveNum 5 give 7 sorted rows, of which the first
            // 5 are returned with numOver true. -1 means no limit.
            g_LngErrorCode = 0;

            // Starts empty and grows once per matching term, so the concatenation keeps term order
            // until the sort.
            DispackExStruct.StructDiseaseDetail[] structDiseaseDetail = new DispackExStruct.StructDiseaseDetail[0];
			ArrayList diseaseDetailList = new ArrayList();

            int intCnt = 0;
            if (structIndexTerm.Length > 0)
            {
                do
                {
					// Receives SearchDisease's last argument; this method never reads it.
					ArrayList reflist = new ArrayList();
					//2014.07.28 異表記変換対応
					diseaseDetailList = new ArrayList();
					// The return code is not inspected; a term whose search adds nothing just
					// contributes no rows.
					SearchDisease("1", structIndexTerm[intCnt].correspondencetermcord, "", adoptiondivision, -1, diseaseDetailList, reflist);
					
					if (diseaseDetailList.Count > 0)
					{
						//diseaseDetailList.Count > 0のばあい
						//structDiseaseDetailに格納する

						//accum 格納した件数
						//structDiseaseDetail変換データ（傷病名検索情報）を全件抽出
						DispackExStruct.StructDiseaseDetail[] tmpStructDiseaseDetail = (DispackExStruct.StructDiseaseDetail[])diseaseDetailList[0];

						// The old length is both the copy offset and the growth base. Example: 3
						// rows held and 4 new gives a resize to 7, with the new rows copied in
						// from index 3.
						int accum = structDiseaseDetail.Length;

						// 要素数を変更し
						Array.Resize(ref structDiseaseDetail, tmpStructDiseaseDetail.Length + accum);

						// コピーする
						tmpStructDiseaseDetail.CopyTo(structDiseaseDetail, accum);
					}
                    intCnt++;
                } while (intCnt < structIndexTerm.Length);
            }

            // Sorting only after every term is merged gives one global katakana order, so
            // truncation keeps the first rows in that order, not the first rows found.
            IComparer compareClass = new SortByDisKatakana();

            System.Array.Sort(structDiseaseDetail, compareClass);

            //閾値判定
            //structDiseaseDetailLngCntとmaxRetrieveNumチェック
            int structDiseaseDetailLngCnt = structDiseaseDetail.Length;//変換データ（傷病名検索情報）の件数

            // Reached both when no terms were passed and when none produced rows; list and numOver
            // are left untouched, unlike the non-standard search, which still adds an empty array.
            if (structDiseaseDetailLngCnt < 1)
            {
                g_LngErrorCode = 100011;//検索結果0件
                return 100011;
            }

            //structDiseaseDetailLngCntとmaxRetrieveNumのチェック
            if (maxRetrieveNum != -1 &&
                structDiseaseDetailLngCnt > maxRetrieveNum)
            {
                // Keeps the first maxRetrieveNum sorted rows; a limit of 0 with any hits yields an
                // empty array flagged as over the limit.
                DispackExStruct.StructDiseaseDetail[] tmpstructDiseaseDetail = new DispackExStruct.StructDiseaseDetail[maxRetrieveNum];
                Array.Copy(structDiseaseDetail, tmpstructDiseaseDetail, maxRetrieveNum);
                list.Add(tmpstructDiseaseDetail);//検索情報(配列)
                numOver.Add(true);//閾値超過
                return 0;
            }

            list.Add(structDiseaseDetail);//検索情報(配列)
            numOver.Add(false);//閾値超過

            return 0;
        }

        /// <summary>
        /// 見出し語検索
        /// </summary>
        /// <param name="indexterm">見出し語</param>
        /// <param name="synonymdivision">同義語区分</param>
        /// <param name="structIndexTerm">見出し語(重複削除)</param>
        /// <returns>エラーコード</returns>
        private int SearchIndexTerm(string[] indexterm, 
                                    string[] synonymdivision,
                                    ref DispackExStruct.StructIndexTerm[] structIndexTerm)
        {
            // Scans every index-term row and keeps the first row for each correspondence code that
            // passes all tests: its synonym division is one of those given, kanjimodifierdivision
            // is "1", and its kana reading satisfies CompareIndexTerm. A single empty search word
            // drops the reading test. Codes already collected are skipped, so a later row for the
            // same code is taken only if no earlier row for that code matched.
            g_LngErrorCode = 0;

            ArrayList structIndexTermList = new ArrayList();

            //ハッシュテーブル定義
            Hashtable htIndexTerm = new Hashtable();

            //全件数検索処理を行う。
            int intCnt = 0;
            if (g_StructIndexTerm.Length > 0)
            {
                do
                {
                    string strCorrespondencetermcord = g_StructIndexTerm[intCnt].correspondencetermcord;
                    if (!htIndexTerm.ContainsKey(strCorrespondencetermcord))
                    {
						//登録区分が"1"の傷病名を対象とする
						//見出し語が0件の場合は、見出し語以外抽出を行う。
						if (indexterm.Length == 1 && 
                        indexterm[0] == "" &&
                        CompareSynonymdivision(synonymdivision,
                        g_StructIndexTerm[intCnt].synonymdivision) &&
                        g_StructIndexTerm[intCnt].kanjimodifierdivision == "1")
                        {
                            structIndexTermList.Add(g_StructIndexTerm[intCnt]);
                            htIndexTerm.Add(strCorrespondencetermcord, "");
                        }
                        else
                        {
                            // Matching is done against the kana reading, so search words are
                            // expected in the same kana form as indextermkana.
                            String strIndexterm = g_StructIndexTerm[intCnt].indextermkana;
                            if (CompareIndexTerm(indexterm, strIndexterm) &&
                                CompareSynonymdivision(synonymdivision,
                                g_StructIndexTerm[intCnt].synonymdivision) &&
                                g_StructIndexTerm[intCnt].kanjimodifierdivision == "1")
                            {
								structIndexTermList.Add(g_StructIndexTerm[intCnt]);
                                htIndexTerm.Add(strCorrespondencetermcord, "");
                            }
                        }
                    }
                    intCnt++;
                } while (intCnt < g_StructIndexTerm.Length);
            }

            htIndexTerm.Clear();

            // With nothing found the ref array is left as the caller passed it and 100011 is
            // returned.
            if (structIndexTermList.Count < 1)
            {
                g_LngErrorCode = 100011;
                return 100011;
            }

            // Rows come out in master-table order; this method does no sorting.
            structIndexTerm = (DispackExStruct.StructIndexTerm[])structIndexTermList.ToArray(typeof(DispackExStruct.StructIndexTerm));

            return 0;

        }

        /// <summary>
        /// 見出し語検索
        /// </summary>
        /// <param name="indexterm">見出し語</param>
        /// <param name="synonymdivision">同義語区分</param>
        /// <param name="structIndexTerm">見出し語(重複削除)</param>
        /// <returns>エラーコード</returns>
        private int SearchIndexTerm(string indexterm,
                                    string synonymdivision,
                                    ref DispackExStruct.StructIndexTerm[] structIndexTerm)
        {
            //全角スペースで分割
            //複数検索語をAND検索対応するため
            string[] IndextermArray = new string[1];
            if (indexterm.IndexOf("　") > 0)
            {
                indexterm = indexterm.Replace("　", " ");
                IndextermArray = indexterm.Split(' ');
            }
            else
            {
                IndextermArray[0] = indexterm;
            }

            //同義語は、複数のカンマ区切りを使用出来るように対応。
            string[] SynonymdivisionArray = new string[1];
            // Commas give several accepted synonym divisions: "1,2" gives ["1", "2"], while ",1"
            // is not split because the comma sits at position 0.
            if (synonymdivision.IndexOf(",") > 0)
            {
                SynonymdivisionArray = synonymdivision.Split(',');
            }
            else
            {
                SynonymdivisionArray[0] = synonymdivision;
            }
            return SearchIndexTerm(IndextermArray, SynonymdivisionArray, ref structIndexTerm);
        }

        /// <summary>
        /// 見出し語比較処理
        /// </summary>
        /// <param name="indextermS">比較元見出し語</param>
        /// <param name="indextermD">比較先見出し語</param>
        /// <returns>True 成功 False 失敗</returns>
        private bool CompareIndexTerm(string[] indextermS, string indextermD)
        {
            // Two modes. If any word starts with the full-width "？", that word and all after it
            // are rejoined with full-width spaces and must equal the reading exactly, ignoring the
            // leading "？". Every earlier word must then occur in that rejoined text. Without a "？"
            // word, each word is matched on its own by CompareString. Example ["？ガン"] against
            // "ガン": the joined text is "？ガン", CompareString_Same strips "？", and "ガン" equals "ガン".
            int intCnt;
            string strIndexterm = "";
            int intCnt2;
            int intSwitch = 1;
            //否定型を先にチェックする
            intCnt = 0;
            if (indextermS.Length > 0)
            {
                do
                {
                    if (indextermS[intCnt].StartsWith("？"))
                    {
                        intSwitch = -1;
                        for (intCnt2 = intCnt; intCnt2 < indextermS.Length; intCnt2++)
                        {
                            strIndexterm += indextermS[intCnt2];
                            //2014.07.28 異表記変換対応
                            strIndexterm += "　";
                        }

                        // Drops the full-width space appended after the last rejoined word.
                        strIndexterm = strIndexterm.Remove(strIndexterm.Length - 1, 1);

                        // Words before the "？" word are tested against the rejoined query text,
                        // not against the reading. Example ["ガ", "？ガン"] passes this loop because
                        // "ガ" occurs in "？ガン".
                        for (intCnt2 = 0; intCnt2 < intCnt; intCnt2++)
                        {
                            if (!strIndexterm.Contains(indextermS[intCnt2]))
                            {
                                return false;
                            }
                        }

                        if (!CompareString_Same(strIndexterm, indextermD))
                        {
                            return false;
                        }
                    }

                    intCnt++;
                } while (intCnt < indextermS.Length);

                //否定型があれば比較終了
                if (intSwitch <= 0)
                {
                    return true;
                }
            }

            //not型なければこちらで比較
            intCnt = 0;
            if (indextermS.Length > 0)
            {
                do
                {
                    // Plain mode is an AND: the first word that fails rejects the row; an empty
                    // word array matches everything.
                    if (!CompareString(indextermS[intCnt], indextermD))
                    {
                        return false;
                    }

                    intCnt++;
                } while (intCnt < indextermS.Length);
            }

            return true;

        }

        /// <summary>
        /// 同義語区分比較処理
        /// </summary>
        /// <param name="synonymdivisionS">比較元同義語区分</param>
        /// <param name="synonymdivisionD">比較先同義語区分</param>
        /// <returns>True 成功 False 失敗</returns>
        private bool CompareSynonymdivision(string[] synonymdivisionS, String synonymdivisionD)
        {

            // True when any listed division equals the row's value exactly; an empty list matches
            // nothing.
            int intCnt = 0;
            if (synonymdivisionS.Length > 0)
            {
                do
                {
                    if (synonymdivisionS[intCnt] == synonymdivisionD)
                    {
                        return true;
                    }

                    intCnt++;
                } while (intCnt < synonymdivisionS.Length);
            }

            return false;
        }

        /// <summary>
        /// 文字列比較処理
        /// </summary>
        /// <param name="strA">比較元文字列</param>
        /// <param name="strB">比較先文字列</param>
        /// <returns>True 成功 False 失敗</returns>
        private bool CompareString(String strA, String strB)
        {

            //空白文字は全てOK
            if (String.IsNullOrEmpty(strA))
            {
                // An empty pattern matches any text, so blank words left by repeated separators
                // never reject a row.
                return true;
            }

            //比較元文字列は空、比較先文字列は空以外の場合、失敗
            if (String.IsNullOrEmpty(strB))
            {
                // A non-empty pattern never matches an empty or null reading.
                return false;
            }

            //前方一致
            String strMaeString;
            // Full-width "＊" marks the match kind: trailing means prefix, leading means suffix,
            // both means contains. Example "ガン＊" on "ガンセイ" tests the prefix "ガン" and passes. A
            // half-width "*" gets no special meaning here and is matched as a character.
            if (strA.StartsWith("＊") == false && strA.EndsWith("＊") == true)
            {
                strMaeString = CutStar(strA, 3);
                if (strB.StartsWith(strMaeString) == false)
                {
                    return false;
                }
                //後方一致
            }
            else if (strA.StartsWith("＊") == true && strA.EndsWith("＊") == false)
            {
                String strAtoString = CutStar(strA, 2);
                if (strB.EndsWith(strAtoString) == false)
                {
                    return false;
                }
                //部分一致
            }
            else if (strA.StartsWith("＊") == true && strA.EndsWith("＊") == true)
            {
                // A pattern of only "＊" or "＊＊" cuts down to "", and Contains("") is true, so it
                // matches every reading.
                String strBufString = CutStar(strA, 1);
                if (!strB.Contains(strBufString))
                {
                    return false;
                }
                //完全一致
            }
            else
            {
                // A pattern without stars is also a containment test, so plain words match
                // anywhere in the reading.
                if (!strB.Contains(strA))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// 部分一致比較するために、先頭か末尾の＊を削除
        /// </summary>
        /// <param name="str"></param>
        /// <param name="type"></param>
        /// <returns>文字列</returns>
        private String CutStar(String str, int type)
        {
            // Type 1 strips both ends, 2 the first character, 3 the last. Strings too short to
            // keep anything become "", such as "＊＊" under type 1. The character removed is not
            // checked, which lets CompareString_Same reuse type 2 to strip "？". Any other type
            // returns the text unchanged.
            switch (type)
            {
                case 1: //両端*の場合
                    if (str.Length > 2)
                    {
                        str = str.Remove(0, 1);
                        str = str.Remove(str.Length - 1, 1);
                    }
                    else
                    {
                        str = "";
                    }
                    break;
                case 2: //先頭の*を削除の場合
                    if (str.Length > 1)
                    {
                        str = str.Remove(0, 1);
                    }
                    else
                    {
                        str = "";
                    }
                    break;
                case 3: //末尾の*を削除の場合
                    if (str.Length > 1)
                    {
                        str = str.Remove(str.Length - 1, 1);
                    }
                    else
                    {
                        str = "";
                    }
                    break;
            }

            return str;
        }

        /// <summary>
        /// 接続方式チェック
        /// </summary>
        /// <param name="IniFileName">設定情報ファイル名</param>
        /// <returns>エラーコード</returns>
        private int CheckInitMethod(String IniFileName)
        {
            // Checks the settings file and every master path it names. AllPath, the folder part of
            // IniFileName with its trailing "\", is set before CheckMasterFile because ReadIniFile receives it.
            g_LngErrorCode = 0;

            // Null検査
            if (String.IsNullOrEmpty(IniFileName))
            {
                // Fails before AllPath or htPath are touched, so earlier path settings remain.
                g_LngErrorCode = 100001;
                return 100001;
            }

            // ファイル存在検査
            int intStatus =  DisFileAccess.CheckFileExists(IniFileName);

            // Any non-zero result from the existence check is reported as 100002.
            if (intStatus != 0)
            {
                g_LngErrorCode = 100002;//指定マスタファイルが存在しない
                return 100002;
            }

            //*dat,*.iniファイルのパスを取得
            AllPath = IniFileName.Substring(0, IniFileName.LastIndexOf("\\") + 1);

            // マスタパス検査
            if (CheckMasterFile(IniFileName) != 0)
            {
                // The code comes from whichever inner check failed, so it may be 100002 or 100003.
                return g_LngErrorCode;
            }

            return 0;
        }


        /// <summary>
        /// 各種マスターファイルのパス存在チェック
        /// </summary>
        /// <returns>エラーコード</returns>
        private int CheckMasterFile()
        {
            // Checks the paths in htPath in a fixed order and stops at the first problem, so the
            // code returned describes only the first failure. Files must exist (100002) and end in
            // ".dat" (100003); the two ICD five-character folders only need to exist.
            g_LngErrorCode = 0;

            string strFilePath;

			//傷病名索引情報
            strFilePath = (string)htPath[DisCommon.DISEASEINDEX_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                // EndsWith is case-sensitive, so an existing file named with ".DAT" is still
                // rejected with 100003.
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//傷病名検索情報
            strFilePath = (string)htPath[DisCommon.DISEASEDETAIL_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//見出し語情報
            strFilePath = (string)htPath[DisCommon.INDEXTERM_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//ICD代替指定情報
            strFilePath = (string)htPath[DisCommon.STITUTEICDDATA_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//ICD代替情報リスト
            strFilePath = (string)htPath[DisCommon.STITUTEICD_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//診断群ICDコード分類表情報
            strFilePath = (string)htPath[DisCommon.ICD5INFOROOT_NAME];
            // Path.GetFullPath resolves a relative folder against the process's current directory
            // before the existence check.
            if (DisFileAccess.CheckDirectoryExists(Path.GetFullPath(strFilePath)) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }

			//ICD代替情報リスト_2013
            strFilePath = (string)htPath[DisCommon.STITUTEICD_2013_NAME];
            if (DisFileAccess.CheckFileExists(strFilePath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }
            else
            {
                if (!strFilePath.EndsWith(".dat"))
                {
                    g_LngErrorCode = 100003;
                    return 100003;
                }
            }

			//診断群ICDコード分類表情報_2013
            strFilePath = (string)htPath[DisCommon.ICD_20135INFOROOT_NAME];
            if (DisFileAccess.CheckDirectoryExists(Path.GetFullPath(strFilePath)) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }

			//異表記変換情報
			strFilePath = (string)htPath[DisCommon.VARIANTCHARACTER_NAME];
			if (DisFileAccess.CheckFileExists(strFilePath) != 0)
			{
				g_LngErrorCode = 100002;
				return 100002;
			}
			else
			{
				if (!strFilePath.EndsWith(".dat"))
				{
					g_LngErrorCode = 100003;
					return 100003;
				}
			}

			//修飾部インデックス情報
			strFilePath = (string)htPath[DisCommon.MODIFIERINDEX_NAME];
			if (DisFileAccess.CheckFileExists(strFilePath) != 0)
			{
				g_LngErrorCode = 100002;
				return 100002;
			}
			else
			{
				if (!strFilePath.EndsWith(".dat"))
				{
					g_LngErrorCode = 100003;
					return 100003;
				}
			}

			//修飾部詳細情報
			strFilePath = (string)htPath[DisCommon.MODIFIERDETAIL_NAME];
			if (DisFileAccess.CheckFileExists(strFilePath) != 0)
			{
				g_LngErrorCode = 100002;
				return 100002;
			}
			else
			{
				if (!strFilePath.EndsWith(".dat"))
				{
					g_LngErrorCode = 100003;
					return 100003;
				}
			}
			//複合語データ
			strFilePath = (string)htPath[DisCommon.COMPOUNDDATA_NAME];
			if (DisFileAccess.CheckFileExists(strFilePath) != 0)
			{
				g_LngErrorCode = 100002;
				return 100002;
			}
			else
			{
				if (!strFilePath.EndsWith(".dat"))
				{
					g_LngErrorCode = 100003;
					return 100003;
				}
			}
            
			return 0;
        }

        /// <summary>
        /// 接続方式チェック
        /// </summary>
        /// <param name="IniFileName">設定情報ファイル名</param>
        /// <returns>エラーコード</returns>
        private int CheckMasterFile(String IniFileName)
        {
            // Builds a new path table and fills it with ReadIniFile, using the AllPath that
            // CheckInitMethod set beforehand. A read failure is reported as 100002 and the
            // per-file checks are skipped.
            g_LngErrorCode = 0;

            htPath = new Hashtable();
            if (DisFileAccess.ReadIniFile(IniFileName, htPath,AllPath) != 0)
            {
                g_LngErrorCode = 100002;
                return 100002;
            }

            // マスタパスチェック
            if (CheckMasterFile() != 0)
            {
                return g_LngErrorCode;
            }
            return 0;
        }

        /// <summary>
        /// ファイル拡張子チェック処理
        /// </summary>
        /// <param name="fileName">ファイル名</param>
        /// <returns>0 成功 1 失敗</returns>
        private int CheckFileFormat(String fileName)
        {
            // Returns 0 or 1, not a library error code; the ".dat" test is case-sensitive.
            if (!fileName.EndsWith(".dat"))
            {
                return 1;
            }

            return 0;
        }

        /// <summary>
        /// ファイル検査処理
        /// </summary>
        /// <param name="fileName">ファイル名</param>
        /// <returns>0 成功 1 失敗</returns>
        private int CheckMasterFileExists(String fileName)
        {
            // Turns every non-zero existence result into 1.
            if (DisFileAccess.CheckFileExists(fileName) == 0)
            {
                return 0;
            }

            return 1;
        }

        /// <summary>
        /// ディレクトリ検査処理
        /// </summary>
        /// <param name="fileName">ファイル名</param>
        /// <returns>0 成功 1 失敗</returns>
        private int CheckMasterDirectoryExists(String fileName)
        {
            // Resolves the name to a full path first, so relative folder names depend on the
            // current directory.
            if (DisFileAccess.CheckDirectoryExists(Path.GetFullPath(fileName)) == 0)
            {
                return 0;
            }

            return 1;
        }
        
		/// <summary>
        /// 大分類検索処理
        /// </summary>
        /// <param name="icdEntryMemberList">ICD分類中間リスト</param>
        /// <param name="structICDEntry">ICD分類</param>
        private void GetDaibunrui(ref ArrayList icdEntryMemberList,
                                  ref DispackExStruct.StructICDEntry[] structICDEntry)
        {
            int intCnt;

            ArrayList tmpIcdEntryList = new ArrayList();

            for (intCnt = 0; intCnt < structICDEntry.Length; intCnt++)
            {
                if (icdEntryMemberList.Count > 0)
                {
                    do
                    {
                        DispackExStruct.StructICDEntryMember tmpstructICDEntryMember =
                          (DispackExStruct.StructICDEntryMember)icdEntryMemberList[0];

                        if (tmpstructICDEntryMember.division == "2" &&
                            tmpstructICDEntryMember.chapter == structICDEntry[intCnt].chapter)
                        {
                            tmpIcdEntryList.Add(tmpstructICDEntryMember);
                            icdEntryMemberList.RemoveAt(0);
                        }
                        else
                        {
                            break;
                        }
                    } while (icdEntryMemberList.Count > 0);
                }

                // Every chapter gets an array, possibly empty, so later loops over macrotaxonomy
                // never see null.
                structICDEntry[intCnt].macrotaxonomy =
                    (DispackExStruct.StructICDEntryMember[])tmpIcdEntryList.ToArray(typeof(DispackExStruct.StructICDEntryMember));

                tmpIcdEntryList = new ArrayList();
            }
        }


		/// <summary>
        /// 下位分類検索処理
        /// </summary>
        /// <param name="icdEntryMemberList">ICD分類中間リスト</param>
        /// <param name="structICDEntry">ICD分類</param>
        private void GetSyoubunnrui(ref ArrayList icdEntryMemberList,
                                    ref DispackExStruct.StructICDEntry[] structICDEntry)
        {
            // For every block it scans the remaining list from the front up to the first member
            // whose division is not "3". A member joins the block when its chapter equals the
            // block's chapter and its from code lies between the block's from and To
            // (string.Compare). Joined members are not removed, so the next block scans them
            // again. Example: block A00-A09 in chapter "1" takes member "1"/"A05".
            int intCnt;

            ArrayList tmpIcdEntryList = new ArrayList();

            for (intCnt = 0; intCnt < structICDEntry.Length; intCnt++)
            {
                for (int intCnt1 = 0; intCnt1 < structICDEntry[intCnt].macrotaxonomy.Length; intCnt1++)
                {
                    if (icdEntryMemberList.Count > 0)
                    {
                        for (int intCnt2 = 0; intCnt2 < icdEntryMemberList.Count; intCnt2++)
                        {
                            DispackExStruct.StructICDEntryMember tmpstructICDEntryMember =
                                 (DispackExStruct.StructICDEntryMember)icdEntryMemberList[intCnt2];

                            string tmpDivstructICDEntryMember = tmpstructICDEntryMember.division;
                            DispackExStruct.StructICDEntryMember tmpstructICDEntryMemberTaxonomy =
                                         structICDEntry[intCnt].macrotaxonomy[intCnt1];

                            string tmpChapterstructICDEntryMemberTaxonomy = tmpstructICDEntryMemberTaxonomy.chapter;

                            string tmpFromstructICDEntryMemberTaxonomy = tmpstructICDEntryMemberTaxonomy.from;

                            string tmpTostructICDEntryMemberTaxonomy = tmpstructICDEntryMemberTaxonomy.To;

                            string tmpChapterstructICDEntryMember = tmpstructICDEntryMember.chapter;
                            string tmpFromstructICDEntryMember = tmpstructICDEntryMember.from;

                            //下位分類以外が出たら終了する
                            if (tmpDivstructICDEntryMember != "3")
                            {
                                break;
                            }

                            if (tmpChapterstructICDEntryMemberTaxonomy == tmpChapterstructICDEntryMember &&
                                string.Compare(tmpFromstructICDEntryMemberTaxonomy,
                                      tmpFromstructICDEntryMember) <= 0 &&
                                string.Compare(tmpFromstructICDEntryMember,
                                       tmpTostructICDEntryMemberTaxonomy) <= 0)
                            {
                                tmpIcdEntryList.Add(tmpstructICDEntryMember);
                            }
                            else if (string.Compare(tmpChapterstructICDEntryMemberTaxonomy.PadLeft(3, '0'),
                                tmpChapterstructICDEntryMember.PadLeft(3, '0')) > 0)
                            {
                                icdEntryMemberList.RemoveAt(intCnt2);
                                // Steps back because RemoveAt shifted the next member into the
                                // current slot.
                                intCnt2 = intCnt2 - 1;
                            }
                            else if (string.Compare(tmpChapterstructICDEntryMemberTaxonomy.PadLeft(3, '0'),
                                tmpChapterstructICDEntryMember.PadLeft(3, '0')) < 0 ||

                                tmpChapterstructICDEntryMemberTaxonomy == tmpChapterstructICDEntryMember &&
                                string.Compare(tmpFromstructICDEntryMember,
                                       tmpTostructICDEntryMemberTaxonomy) > 0)
                            {
                                break;
                            }
                        }
                    }

                    DispackExStruct.StructICDEntryMember[] icdEntryMember =
                        (DispackExStruct.StructICDEntryMember[])tmpIcdEntryList.ToArray(typeof(DispackExStruct.StructICDEntryMember));

                    structICDEntry[intCnt].macrotaxonomy[intCnt1].lowrankingmember = icdEntryMember;

                    tmpIcdEntryList = new ArrayList(); ;
                }
            }

            // Drops the division "3" members still at the front, so the list then starts with the
            // first member of another division.
            if (icdEntryMemberList.Count > 0)
            {
                do
                {
                    if (((DispackExStruct.StructICDEntryMember)icdEntryMemberList[0]).division == "3")
                    {
                        icdEntryMemberList.RemoveAt(0);
                    }
                    else
                    {
                        break;
                    }

                    if (icdEntryMemberList.Count <= 0)
                    {
                        break;
                    }
                } while (icdEntryMemberList.Count > 0);
            }
        }

		/// <summary>
        /// 下位分類ICDコード検索処理
        /// </summary>
        /// <param name="icdEntryMemberList">ICD分類中間リスト</param>
        /// <param name="structICDEntry">ICD分類</param>
        private void GetSyoubunnruiICD(ref ArrayList icdEntryMemberList,
                                       ref DispackExStruct.StructICDEntry[] structICDEntry)
        {
            // For every sub-block it scans the whole remaining list. A division "4" member joins
            // when its chapter matches and its from code begins with the sub-block's from, e.g.
            // parent "A00" takes "A001". Each member's from must be at least as long as its
            // parent's, since the prefix is taken with Substring.
            int intCnt;

            ArrayList tmpIcdEntryList = new ArrayList();

            for (intCnt = 0; intCnt < structICDEntry.Length; intCnt++)
            {
                DispackExStruct.StructICDEntryMember[] tmpStructICDEntryMemberTaxonomy = structICDEntry[intCnt].macrotaxonomy;

                for (int intCnt1 = 0; intCnt1 < tmpStructICDEntryMemberTaxonomy.Length; intCnt1++)
                {
                    for (int intCnt2 = 0; intCnt2 < tmpStructICDEntryMemberTaxonomy[intCnt1].lowrankingmember.Length; intCnt2++)
                    {
                        for (int intCnt3 = 0; intCnt3 < icdEntryMemberList.Count; intCnt3++)
                        {
                            DispackExStruct.StructICDEntryMember tmpstructICDEntryMember =
                                (DispackExStruct.StructICDEntryMember)icdEntryMemberList[intCnt3];

                            string tmpDivstructICDEntryMember = tmpstructICDEntryMember.division;

                            DispackExStruct.StructICDEntryMember tmpstructICDEntryMemberTaxonomy =
                                 structICDEntry[intCnt].macrotaxonomy[intCnt1].lowrankingmember[intCnt2];

                            string tmpChapterstructICDEntryMemberTaxonomy = tmpstructICDEntryMemberTaxonomy.chapter;
                            string tmpFromstructICDEntryMemberTaxonomy = tmpstructICDEntryMemberTaxonomy.from;
                            string tmpChapterstructICDEntryMember = tmpstructICDEntryMember.chapter;
                            string tmpFromstructICDEntryMember = tmpstructICDEntryMember.from;

                            if (tmpDivstructICDEntryMember == "4" &&
                                tmpChapterstructICDEntryMember == tmpChapterstructICDEntryMemberTaxonomy &&
                                tmpFromstructICDEntryMemberTaxonomy == tmpFromstructICDEntryMember.Substring(0, tmpFromstructICDEntryMemberTaxonomy.Length))
                            {
                                tmpIcdEntryList.Add(tmpstructICDEntryMember);
                            }
                            else if (tmpDivstructICDEntryMember == "4" &&
                                string.Compare(tmpChapterstructICDEntryMemberTaxonomy.PadLeft(3, '0'),
                                    tmpChapterstructICDEntryMember.PadLeft(3, '0')) > 0)
                            {
                                icdEntryMemberList.RemoveAt(intCnt3);
                                intCnt3 = intCnt3 - 1;
                            }
                            else if (string.Compare(tmpFromstructICDEntryMember.Substring(0,
                                    tmpFromstructICDEntryMemberTaxonomy.Length),
                                    tmpFromstructICDEntryMemberTaxonomy) > 0)
                            {
                                break;
                            }
                        }

                        DispackExStruct.StructICDEntryMember[] icdEntryMember
                            = (DispackExStruct.StructICDEntryMember[])tmpIcdEntryList.ToArray(typeof(DispackExStruct.StructICDEntryMember));

                        structICDEntry[intCnt].macrotaxonomy[intCnt1].lowrankingmember[intCnt2].lowrankingmember = icdEntryMember;

                        tmpIcdEntryList = new ArrayList(); ;
                    }
                }
            }
        }

		/// <summary>
        /// ICD分類情報作成処理
        /// </summary>
        /// <param name="icdEntryMemberList">ICD分類中間リスト</param>
        /// <param name="structICDEntry">ICD分類</param>
        /// <param name="structICDEntryIndex">ICD分類採録リスト</param>
        private void GetStructICDEntry(ref ArrayList icdEntryMemberList,
                                       ref DispackExStruct.StructICDEntry[] structICDEntry,
                                       ref DispackExStruct.StructICDEntryMember[] structICDEntryIndex)
        {
            // Turns the flat member list into the chapter tree. The list must hold its division
            // "1" members first, then "2", "3" and "4", because each step consumes one division
            // from the front. Chapters come from the leading "1" members, then blocks, then
            // sub-blocks are attached. What remains is copied to structICDEntryIndex before codes
            // are attached, so removals in the last step do not reach the index.
            ArrayList tmpIcdEntryList = new ArrayList();

            if (icdEntryMemberList.Count > 0)
            {
                do
                {
                    DispackExStruct.StructICDEntryMember tmpstructICDEntryMember =
                                              (DispackExStruct.StructICDEntryMember)icdEntryMemberList[0];

                    if (tmpstructICDEntryMember.division != "1")
                    {
                        break;
                    }

                    DispackExStruct.StructICDEntry tmpstructICDEntry =
                       new DispackExStruct.StructICDEntry();

                    tmpstructICDEntry.chapter = tmpstructICDEntryMember.chapter;
                    tmpstructICDEntry.entryname = tmpstructICDEntryMember.entryname;

                    tmpIcdEntryList.Add(tmpstructICDEntry);

                    icdEntryMemberList.RemoveAt(0);
                } while (icdEntryMemberList.Count > 0);
            }

            // Chapters carry only chapter and entry name at this point; their block arrays are
            // filled next.
            structICDEntry = (DispackExStruct.StructICDEntry[])tmpIcdEntryList.ToArray(typeof(DispackExStruct.StructICDEntry));

            GetDaibunrui(ref icdEntryMemberList, ref structICDEntry);

            GetSyoubunnrui(ref icdEntryMemberList, ref structICDEntry);

            // ToArray copies the member references into a new array, so later RemoveAt calls on
            // the list leave this index intact.
            structICDEntryIndex =
                (DispackExStruct.StructICDEntryMember[])icdEntryMemberList.ToArray(typeof(DispackExStruct.StructICDEntryMember));

            GetSyoubunnruiICD(ref icdEntryMemberList, ref structICDEntry);
        }

        #region 逆引き検索（旧バージョン稼動のためのコード）

        /// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（病名変更用）
        /// </summary>
        /// <param name="searchKey">検索文字列</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
        private void SearchDiseaseIndexChange(string searchKey,
                                              string adoptiondivision,
                                              ref ArrayList arrBlListDisInfomation)
        {
            // Repeats a binary search of the exchange-code index with CompareChange, whose
            // search-position setting changes between tries. After each hit the position is set to
            // 1 and the search repeats. The first miss after a hit sets it to -1 and retries. Any
            // other miss ends the loop. The search key carries both the text and the adoption
            // division for the comparer.
            int intCnt;
			CompareChange comparechange = new CompareChange();

            ArrayList RetList = new ArrayList();

            DispackExStruct.StructSearchDisease structSearchDisease =
                    new DispackExStruct.StructSearchDisease();

            structSearchDisease.adoptiondivision = adoptiondivision;
            structSearchDisease.searchKey = searchKey;

            RetList = new ArrayList();

            int tmpAddress;
            do
            {
                tmpAddress = Array.BinarySearch(g_StructDiseaseIndex_cord_for_name_of_disease_exchange,
                                                 structSearchDisease, comparechange);

                if (tmpAddress < 0)
                {
					if (1 == comparechange.GetSearchPosition() && RetList.Count > 0)
					{
						comparechange.SetSearchPosition(-1);
						continue;
					}
					break;
                }
                //補完検索したアドレスを格納する
                RetList.Add(tmpAddress);

				comparechange.SetSearchPosition(1);
            } while (tmpAddress >= 0 || comparechange.GetSearchPosition() == -1);
            


            if (RetList.Count != 0)
            {
                //変換テーブル情報を抽出（補完対応の為）
                int[] intRetindexkey = (int[])RetList.ToArray(typeof(int));

                Array.Sort(intRetindexkey);

                int intMaxNum = intRetindexkey[intRetindexkey.Length - 1];

                // Every row from the lowest to the highest hit index is fetched, including rows
                // between them. Example: hits at 10, 14 and 12 fetch rows 10 to 14, five rows.
                for (intCnt = intRetindexkey[0]; intCnt <= intMaxNum; intCnt++)
                {
                    ArrayList buflist = new ArrayList();

                    // Rows whose detail cannot be fetched (position 0 or no entry) are left out
                    // without an error.
                    if (GetDiseaseDetail(g_StructDiseaseIndex_cord_for_name_of_disease_exchange[intCnt].detailedinformationdataposition,
                        buflist) == 0)
                    {
                        arrBlListDisInfomation.Add(buflist[0]);
                    }
                }
            }
        }
		
		/// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（傷病名管理番号用）
        /// </summary>
        /// <param name="searchKey">検索文字列</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
		private void SearchDiseaseIndexNumber(string searchKey,
                                              string adoptiondivision,
                                              ref ArrayList arrBlListDisInfomation)
        {
            // Same collection as SearchDiseaseIndexChange, but over the management-number index
            // with CompareNumber.
            int intCnt;
			CompareNumber comparenumber = new CompareNumber();

            ArrayList RetList = new ArrayList();

            DispackExStruct.StructSearchDisease structSearchDisease =
                    new DispackExStruct.StructSearchDisease();

            structSearchDisease.adoptiondivision = adoptiondivision;
            structSearchDisease.searchKey = searchKey;

            RetList = new ArrayList();

            int tmpAddress;
            do
            {
                tmpAddress = Array.BinarySearch(g_StructDiseaseIndex_management_number,
                                                 structSearchDisease, comparenumber);

                if (tmpAddress < 0)
                {
					if (1 == comparenumber.GetSearchPosition() && RetList.Count > 0)
					{
						comparenumber.SetSearchPosition(-1);
						continue;
					}
					break;
                }
                //補完検索したアドレスを格納する
                RetList.Add(tmpAddress);

				comparenumber.SetSearchPosition(1);
            } while (tmpAddress >= 0 || comparenumber.GetSearchPosition() == -1);
            


            if (RetList.Count != 0)
            {
                //変換テーブル情報を抽出（補完対応の為）
                int[] intRetindexkey = (int[])RetList.ToArray(typeof(int));

                Array.Sort(intRetindexkey);

                int intMaxNum = intRetindexkey[intRetindexkey.Length - 1];

                for (intCnt = intRetindexkey[0]; intCnt <= intMaxNum; intCnt++)
                {
                    ArrayList buflist = new ArrayList();

                    if (GetDiseaseDetail(g_StructDiseaseIndex_management_number[intCnt].detailedinformationdataposition,
                        buflist) == 0)
                    {
                        arrBlListDisInfomation.Add(buflist[0]);
                    }
                }
            }
        }

        /// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（一般病名検索用）
        /// </summary>
        /// <param name="strICD103">ICD10 2003フラグ</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
        private void SearchDiseaseIndexIcd10null(String strICD103,
                                                 String adoptiondivision,
							                     ArrayList arrBlListDisInfomation)
        {
            // Walks every ICD index row. The adoption filter is a substring test, so "1,2,3"
            // accepts a row marked "2", and a row with an empty division passes any filter because
            // IndexOf("") is 0. Flag "2" keeps only rows with no ICD code; any other flag keeps
            // every row that passes the filter. The whole list, including entries the caller had
            // already put in it, is then sorted by katakana.
            int intCnt = 0;
            DispackExStruct.StructDiseaseIndex[] buffTable = g_StructDiseaseIndex_icd10;
            if (buffTable.Length > 0)
            {
                do
                {
                    string buff = buffTable[intCnt].adoptiondivision;
                    if (adoptiondivision.IndexOf(buff) >= 0)
                    {
                        if (strICD103 == "2")
                        {
                            if (g_StructDiseaseIndex_icd10[intCnt].icd10.Equals(""))
                            {
                                ArrayList buff2 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff2) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff2[0]);
                                }
                            }
                        }
                        else
                        {
                            ArrayList buff3 = new ArrayList();
                            if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                            {
                                arrBlListDisInfomation.Add(buff3[0]);
                            }
                        }
                    }
                    intCnt++;
                }
                while (intCnt < buffTable.Length);
            }

            IComparer compareClass = new SortByDisKatakana();

            arrBlListDisInfomation.Sort(compareClass);
        }

        /// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（一般病名検索用）
        /// </summary>
        /// <param name="strICD103">ICD10 2003フラグ</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
        private void SearchDiseaseIndexIcd10_2013Null(String strICD103,
                                                 String adoptiondivision,
							                     ArrayList arrBlListDisInfomation)
        {
            // Same as SearchDiseaseIndexIcd10null, but flag "2" picks rows whose 2013 ICD code is
            // empty.
            int intCnt = 0;
            DispackExStruct.StructDiseaseIndex[] buffTable = g_StructDiseaseIndex_icd10;
            if (buffTable.Length > 0)
            {
                do
                {
                    string buff = buffTable[intCnt].adoptiondivision;
                    if (adoptiondivision.IndexOf(buff) >= 0)
                    {
                        if (strICD103 == "2")
                        {
                            if (g_StructDiseaseIndex_icd10[intCnt].icd10_2013.Equals(""))
                            {
                                ArrayList buff2 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff2) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff2[0]);
                                }
                            }
                        }
                        else
                        {
                            ArrayList buff3 = new ArrayList();
                            if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                            {
                                arrBlListDisInfomation.Add(buff3[0]);
                            }
                        }
                    }
                    intCnt++;
                }
                while (intCnt < buffTable.Length);
            }

            IComparer compareClass = new SortByDisKatakana();

            arrBlListDisInfomation.Sort(compareClass);
        }

        /// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（ICD分類検索用）
        /// </summary>
        /// <param name="searchKey">検索文字列</param>
        /// <param name="strICD103">ICD10 2003フラグ</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
        private void SearchDiseaseIndexIcd10(string searchKey,
                                             string strICD103,
                                             string adoptiondivision,
                                             ArrayList arrBlListDisInfomation)
        {
            // Flag "1" strips one trailing star and prefix-matches the ICD code. Flag "2" does the
            // same for keys longer than 3 characters and requires exact equality for shorter ones.
            // Example: "A00*" under "2" prefix-matches "A00", while "A00" must equal the code
            // exactly. Other flags add nothing, but the list is still sorted.
            if (strICD103 == "1") //1はICD10 ICD10-2003
            {
                // An empty key prefix-matches every code, so every row passing the adoption filter
                // is returned.
                searchKey = cutStrSeachKey(searchKey); //末尾の*を取る
                for (int intCnt = 0;
                     intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                {
                    if (g_StructDiseaseIndex_icd10[intCnt].icd10.StartsWith(searchKey))
                    {
                        string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                        if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                        {
                            ArrayList buff3 = new ArrayList();
                            if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                 buff3) == 0)
                            {
                                arrBlListDisInfomation.Add(buff3[0]);
                            }
                        }
                    }
                }
            }
            else if (strICD103 == "2") //2はICD10 ICD10-2013
            {
                if (searchKey.Length > 3)
                {
                    searchKey = cutStrSeachKey(searchKey); //末尾の*を取る
                    for (int intCnt = 0;
                         intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                    {
                        if (g_StructDiseaseIndex_icd10[intCnt].icd10.StartsWith(searchKey))
                        {
                            string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                            if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                            {
                                ArrayList buff3 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff3[0]);
                                }
                            }
                        }
                    }
                }
                else
                {
                    for (int intCnt = 0;
                        intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                    {
                        if (g_StructDiseaseIndex_icd10[intCnt].icd10.Equals(searchKey))
                        {
                            string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                            if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                            {
                                ArrayList buff3 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff3[0]);
                                }
                            }
                        }
                    }
                }
            }

            IComparer compareClass = new SortByDisKatakana();

            arrBlListDisInfomation.Sort(compareClass);
        }

        /// <summary>
        /// 旧バージョン検索処理用 傷病名検索処理（ICD分類検索用）
        /// </summary>
        /// <param name="searchKey">検索文字列</param>
        /// <param name="strICD103">ICD10 2003フラグ</param>
        /// <param name="adoptiondivision">採録区分</param>
        /// <param name="arrBlListDisInfomation">傷病名検索情報</param>
        private void SearchDiseaseIndexIcd10_2013(string searchKey,
                                                 string strICD103,
                                                 string adoptiondivision,
                                                 ArrayList arrBlListDisInfomation)
        {
            // Same rules as SearchDiseaseIndexIcd10, applied to the 2013 ICD code column.
            if (strICD103 == "1") //1はICD10 ICD10-2003
            {
                searchKey = cutStrSeachKey(searchKey); //末尾の*を取る
                for (int intCnt = 0;
                     intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                {
                    if (g_StructDiseaseIndex_icd10[intCnt].icd10_2013.StartsWith(searchKey))
                    {
                        string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                        if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                        {
                            ArrayList buff3 = new ArrayList();
                            if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                 buff3) == 0)
                            {
                                arrBlListDisInfomation.Add(buff3[0]);
                            }
                        }
                    }
                }
            }
            else if (strICD103 == "2") //2はICD10 ICD10-2013
            {
                if (searchKey.Length > 3)
                {
                    searchKey = cutStrSeachKey(searchKey); //末尾の*を取る
                    for (int intCnt = 0;
                         intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                    {
                        if (g_StructDiseaseIndex_icd10[intCnt].icd10_2013.StartsWith(searchKey))
                        {
                            string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                            if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                            {
                                ArrayList buff3 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff3[0]);
                                }
                            }
                        }
                    }
                }
                else
                {
                    for (int intCnt = 0;
                        intCnt < g_StructDiseaseIndex_icd10.Length; intCnt++)
                    {
                        if (g_StructDiseaseIndex_icd10[intCnt].icd10_2013.Equals(searchKey))
                        {
                            string tmpAdoptiondivision = g_StructDiseaseIndex_icd10[intCnt].adoptiondivision;
                            if (adoptiondivision.IndexOf(tmpAdoptiondivision) >= 0)
                            {
                                ArrayList buff3 = new ArrayList();
                                if (GetDiseaseDetail(g_StructDiseaseIndex_icd10[intCnt].detailedinformationdataposition,
                                                     buff3) == 0)
                                {
                                    arrBlListDisInfomation.Add(buff3[0]);
                                }
                            }
                        }
                    }
                }
            }

            IComparer compareClass = new SortByDisKatakana();

            arrBlListDisInfomation.Sort(compareClass);
        }

        /// <summary>
        /// 採録区分比較処理
        /// </summary>
        /// <param name="strA">比較元文字列</param>
        /// <param name="strB">比較先文字列</param>
        /// <returns>True 成功 false 失敗</returns>
        private bool CompareAdoptiondivision(String strA, String strB)
        {
            // Substring semantics: strA "1,2,3" accepts strB "2", and an empty strB is always
            // accepted.
            if (strA.IndexOf(strB) >= 0)
            {
                return true;
            }

           return false;
        }

        /// <summary>
        /// 検索文字列調整処理
        /// </summary>
        /// <param name="strA">検索文字列</param>
        /// <returns>検索文字列</returns>
        private String cutStrSeachKey(String strA)
        {
            // Removes only one trailing star, half- or full-width, so "A0**" becomes "A0*"; an
            // empty string is returned as it is.
            if (strA.EndsWith("*") ||
                strA.EndsWith("＊"))
            {
                strA = strA.Remove(strA.Length - 1, 1);

            }
            return strA;
        }

        /// <summary>
        /// 場所情報取得
        /// </summary>
        /// <param name="detailedinformationdataposition">詳細情報 </param>
        /// <param name="liststructDiseaseDetail">傷病名検索情報</param>
        /// <returns>エラーコード</returns>
        public int GetDiseaseDetail(Int64 detailedinformationdataposition, 
                                    ArrayList liststructDiseaseDetail)
        {
            // Looks the position up in g_structDiseaseDetail and adds at most one detail to the
            // caller's list. Position 0 means no data (100021), and Create_Disease_Index sets
            // every row to 0. The key is boxed as Int64, so entries must have been stored with
            // Int64 keys to be found.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            //詳細情報の場所情報判定
            if (detailedinformationdataposition == 0)
            {
                g_LngErrorCode = 100021;//指定データが存在しない
                return 100021;
            }

            // A missing key gives null from the Hashtable, which the check below reports as
            // 100022.
            object objDiseaseDetail = (DispackExStruct.StructDiseaseDetail)g_structDiseaseDetail[detailedinformationdataposition];
            
            //非値判定
            if(objDiseaseDetail == null)
            {
                g_LngErrorCode = 100022;//指定データが0件
                return 100022;
            }

            //傷病名検索情報リストに格納する
            liststructDiseaseDetail.Add(objDiseaseDetail);

            return 0;
        }
        #endregion

        #region ICD検索
        /// <summary>
        /// ICD名採録情報取得
        /// </summary>
        /// <param name="strIcd10">ICDコード </param>
        /// <param name="structICDEntryMember">ICD分類採録情報</param>
        /// <returns>エラーコード</returns>
        public int GetICD10EntryName(String strIcd10, ArrayList structICDEntryMember)
        {
            // Binary-searches g_StructICDEntryIndex with CompareIcd10EntryName against the code
            // string, so the index must be sorted in that comparer's order. At most one member is
            // added.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            IComparer compareClass =
				new CompareIcd10EntryName();
                
            DispackExStruct.StructSearchDisease structSearchDisease =
                new DispackExStruct.StructSearchDisease();

            int intRetnum;
            //ICDコード
            intRetnum = Array.BinarySearch(g_StructICDEntryIndex,
                                               strIcd10, compareClass);

            if (intRetnum >= 0)
            {
                structICDEntryMember.Add(g_StructICDEntryIndex[intRetnum]);
            }

            //戻り値の判定
            if (structICDEntryMember.Count == 0)
            {
                g_LngErrorCode = 100101;
                return 100101;
            }
            else if (structICDEntryMember.Count == -1)
            {
                g_LngErrorCode = 800101;
                return 800101;
            }

            return 0;
        }

        /// <summary>
        /// 大分類名採録情報取得
        /// </summary>
        /// <param name="listStructICDEntry">ICD分類情報</param>
        /// <returns>エラーコード</returns>
        public int GetICD10EntryNameChapter(ArrayList listStructICDEntry)
        {
            // Adds the chapter array itself, not a copy, so any change the caller makes to its
            // elements shows up in the master tree.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            DispackExStruct.StructICDEntry[] RetStructICDEntry = g_StructICDEntry;

            if (RetStructICDEntry.Length == 0)
            {
                g_LngErrorCode = 100071;
                return 100071;
            }

            //採録情報リストに格納する
            listStructICDEntry.Add(RetStructICDEntry);

            return 0;
        }

        /// <summary>
        /// ICD 2013大分類名採録情報取得
        /// </summary>
        /// <param name="listStructICDEntry">ICD 2013分類情報</param>
        /// <returns>エラーコード</returns>
        public int GetICD10_2013EntryNameChapter(ArrayList listStructICDEntry)
        {
            // Same as GetICD10EntryNameChapter for the 2013 tree.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            DispackExStruct.StructICDEntry[] RetStructICDEntry = g_StructICD_2013Entry;

            if (RetStructICDEntry.Length == 0)
            {
                g_LngErrorCode = 100071;
                return 100071;
            }

            //採録情報リストに格納する
            listStructICDEntry.Add(RetStructICDEntry);

            return 0;
        }

        /// <summary>
        /// 分類名採録情報取得
        /// </summary>
        /// <param name="strChapter">大文字分類名</param>
        /// <param name="blistStructICDEntryMember">ICD分類情報配列</param>
        /// <returns>エラーコード</returns>
        public int GetICD10EntryNameMacrotaxonomy(String strChapter, ArrayList blistStructICDEntryMember)
        {
            // Adds the block array of the first chapter whose code equals strChapter exactly, or
            // returns 100081 when the caller's list is still empty.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            for (int intCnt = 0;
                intCnt < g_StructICDEntry.Length; intCnt++)
            {
                if (g_StructICDEntry[intCnt].chapter == strChapter)
                {
                    blistStructICDEntryMember.Add(g_StructICDEntry[intCnt].macrotaxonomy);
                    break;
                }
            }

            //戻り値の判定
            if (blistStructICDEntryMember.Count == 0)
            {
                g_LngErrorCode = 100081;
                return 100081;
            }
            else if (blistStructICDEntryMember.Count == -1)
            {
                g_LngErrorCode = 800081;
                return 800081;
            }

            return 0;
        }

        /// <summary>
        /// 下位分類名取得
        /// </summary>
        /// <param name="strChapter">大分類名</param>
        /// <param name="strIcd10">ICDコード</param>
        /// <param name="slistStructICDEntryMember">ICD分類情報配列</param>
        /// <returns>エラーコード</returns>
        public int GetICD10EntryNameSubdivisions(String strChapter, 
                                                 String strIcd10,
                                                 ArrayList slistStructICDEntryMember)
        {
            // Gathers every chapter equal to strChapter but uses only the first. It then adds the
            // sub-block array of every block whose from-To range contains the code, so overlapping
            // blocks add several arrays. String.Compare sets the bounds: "A05" lies in A00-A09,
            // but "A09.1" sorts after "A09" and falls outside.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            ArrayList macrotaxonomy = new ArrayList();

            int intCnt;

            //目的の大分類を取得
            for (intCnt = 0;
                intCnt < g_StructICDEntry.Length; intCnt++)
            {
                if (g_StructICDEntry[intCnt].chapter == strChapter)
                {
                    macrotaxonomy.Add(g_StructICDEntry[intCnt].macrotaxonomy);
                }
            }

            //該当する大分類なし
            if (macrotaxonomy.Count == 0)
            {
                g_LngErrorCode = 100091;
                return 100091;
            }

            DispackExStruct.StructICDEntryMember[] icdEntryMember;

            icdEntryMember = (DispackExStruct.StructICDEntryMember[])macrotaxonomy[0];

            for (intCnt = 0;
                intCnt < icdEntryMember.Length; intCnt++)
            {
                if (String.Compare(strIcd10, icdEntryMember[intCnt].from) >= 0 &&
                    String.Compare(strIcd10, icdEntryMember[intCnt].To) <= 0)
                {
                    slistStructICDEntryMember.Add(icdEntryMember[intCnt].lowrankingmember);
                }
            }

            //戻り値の判定
            if (slistStructICDEntryMember.Count == 0)
            {
                g_LngErrorCode = 100091;
                return 100091;
            }
            else if (slistStructICDEntryMember.Count == -1)
            {
                g_LngErrorCode = 800091;
                return 800091;
            }

            return 0;
        }
        #endregion
        #region 見出し語インデックス検索
        /// <summary>
        /// 見出し語情報リスト取得
        /// </summary>
        /// <param name="strCorrespondencetermcord">対象見出し語コード</param>
        /// <param name="strKanjimodifierdivision">漢字修飾語区分</param>
        /// <param name="strSynonymdivision">同義語区分</param>
        /// <param name="strKatakanakanjidivision">カタカナ漢字区分</param>
        /// <param name="listStructIndexTerm">見出し語情報</param>
        /// <returns>エラーコード</returns>
        public int GetIndexTerms(String strCorrespondencetermcord,
                                 String strKanjimodifierdivision,
                                 String strSynonymdivision,
                                 string strKatakanakanjidivision,
                               ArrayList listStructIndexTerm)
        {
            // Keeps rows whose correspondence code and kanji/modifier division are equal to those
            // given. Their synonym division and katakana/kanji division must each be one of up to
            // three comma-separated values. The nine branches spell out every pairing of one, two
            // or three values. Results are sorted with SortByIndexTerms_kata and added as one
            // array.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {  
                g_LngErrorCode = 900001;
                return 900001;
            }

            ArrayList liststructIndexTerm = new ArrayList();

            int intCount;

            //同義語区分の分割
            String[] strSynonymdivisionArray;
            String[] strKatakanakanjidivisionArray;
            String strSyno2 = "";
            String strSyno3 = "";
            char[] semi = { ',' };
            int intSCnt = 0;

            int intSynonymdivLength;
            int intActiveCount = 0;
            // Split keeps empty pieces: "1,,2" gives three values, the middle one "", and "" alone
            // gives one empty value.
            strSynonymdivisionArray = strSynonymdivision.Split(semi);
            String strSyno = "";
            strSyno2 = strSyno;
            strSyno3 = strSyno;

            intSynonymdivLength = strSynonymdivisionArray.Length;
            // intActiveCount starts at 0, so four or more synonym values match no branch and the
            // call ends with 100111.
            intActiveCount = intSCnt;

            if (intSynonymdivLength == 1)
            {
                intActiveCount = 1;
            }

            if (intSynonymdivLength == 2)
            {
                intActiveCount = 2;
                strSyno = strSynonymdivisionArray[0];
                strSyno2 = strSynonymdivisionArray[1];
            }

            if (intSynonymdivLength == 3)
            {
                intActiveCount = 3;
                strSyno = strSynonymdivisionArray[0];
                strSyno2 = strSynonymdivisionArray[1];
                strSyno3 = strSynonymdivisionArray[2];
            }

            //カタカナ漢字区分の分割
            int iLng = 0;
            String strkana2 = "";
            String strkana3 = "";
            strKatakanakanjidivisionArray = strKatakanakanjidivision.Split(semi);
            String strkana = "";
            strkana2 = strkana;
            strkana3 = strkana;
            int intkatakanLength = strKatakanakanjidivisionArray.Length;
            // iLng starts at the piece count, so four or more katakana values also match no
            // branch.
            iLng = intkatakanLength;

            if (intkatakanLength == 1)
            {
                iLng = 1;
            }

            if (intkatakanLength == 2)
            {
                iLng = 2;
                strkana = strKatakanakanjidivisionArray[0];
                strkana2 = strKatakanakanjidivisionArray[1];
            }

            if (intkatakanLength == 3)
            {
                iLng = 3;
                strkana = strKatakanakanjidivisionArray[0];
                strkana2 = strKatakanakanjidivisionArray[1];
                strkana3 = strKatakanakanjidivisionArray[2];
            }

            if (intActiveCount == 1) //同義語区分１個
            {
                if (iLng == 1) //カタカナ漢字区分１個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        // With one synonym value the unsplit argument is compared, which equals
                        // that single value.
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            g_StructIndexTerm[intCount].synonymdivision == strSynonymdivision &&
                            g_StructIndexTerm[intCount].katakanakanjidivision == strKatakanakanjidivision)
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 2) //カタカナ漢字区分2個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            g_StructIndexTerm[intCount].synonymdivision == strSynonymdivision &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2))
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 3) //カタカナ漢字区分3個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            g_StructIndexTerm[intCount].synonymdivision == strSynonymdivision &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2 ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana3))
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
            }
            else if (intActiveCount == 2) //同義語区分2個
            {
                if (iLng == 1) //カタカナ漢字区分１個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2) &&
                            g_StructIndexTerm[intCount].katakanakanjidivision == strKatakanakanjidivision)
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 2) //カタカナ漢字区分2個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2) &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2))
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 3) //カタカナ漢字区分3個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2) &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2 ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana3))
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
            }
            else if (intActiveCount == 3) //同義語区分3個
            {
                if (iLng == 1) //カタカナ漢字区分１個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2 ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno3) &&
                            g_StructIndexTerm[intCount].katakanakanjidivision == strKatakanakanjidivision)
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 2) //カタカナ漢字区分2個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2 ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno3) &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2))
                        {
						    liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
                else if (iLng == 3) //カタカナ漢字区分3個
                {
                    for (intCount = 0; intCount < g_StructIndexTerm.Length; intCount++)
                    {
                        if (g_StructIndexTerm[intCount].correspondencetermcord == strCorrespondencetermcord &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == strKanjimodifierdivision &&
                            (g_StructIndexTerm[intCount].synonymdivision == strSyno ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno2 ||
                             g_StructIndexTerm[intCount].synonymdivision == strSyno3) &&
                            (g_StructIndexTerm[intCount].katakanakanjidivision == strkana ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana2 ||
                             g_StructIndexTerm[intCount].katakanakanjidivision == strkana3))
                        {
                            liststructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        }
                    }
                }
            }
            DispackExStruct.StructIndexTerm[] RetListStructIndexTerm =
                 (DispackExStruct.StructIndexTerm[])liststructIndexTerm.ToArray(typeof(DispackExStruct.StructIndexTerm));

            IComparer compareClass =
                		 new SortByIndexTerms_kata();

            Array.Sort(RetListStructIndexTerm, compareClass);

            //戻り値の判定
            if (RetListStructIndexTerm.Length == 0)
            {
                // On an empty result the caller's list is cleared, removing anything it held
                // before.
                listStructIndexTerm.Clear();
                g_LngErrorCode = 100111;
                return 100111;
            }

            //格納処理
            listStructIndexTerm.Add(RetListStructIndexTerm);

            return 0;
        }
        #endregion
        
		#region バージョン情報取得
        /// <summary>
        /// バージョン情報取得処理
        /// </summary>
        /// <param name="version">バージョン情報</param>
        /// <returns>エラーコード</returns>
        public int GetFileVersion(StringBuilder version)
        {
            // Appends to the buffer without clearing it, so the caller must pass an empty builder
            // to get only the version.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }
            else
            {
                //nullチェック
                if (String.IsNullOrEmpty(g_Version))
                {
                    g_LngErrorCode = 300001;
                    return 300001;
                }

                version.Append(g_Version);

                g_LngErrorCode = 0;
                return 0;
            }
        }
        #endregion

        #region 大文字・小文字変換

        /// <summary>
        /// 大文字・小文字変換処理
        /// </summary>
        /// <param name="iType">1:大文字→小文字 2:小文字→大文字</param>
        /// <param name="oValue">大文字・小文字変換前文字列</param>
        /// <param name="nValue">大文字・小文字変換後文字列</param>
        /// <returns>エラーコード</returns>
        public int ConvertUpperLower(int iType,
		                             string oValue,
                                     StringBuilder nValue)
        {
            // Clears the output first, so nValue is empty after any failure. 1 lowers, 2 raises,
            // each using the current culture; any other type returns 300011.
            g_LngErrorCode = 0;

            //大文字・小文字変換後文字列のクリア処理
            nValue.Remove(0, nValue.Length);

            //大文字・小文字変換前文字列のnullチェック
            if (String.IsNullOrEmpty(oValue))
            {
                g_LngErrorCode = 300012;
                return 300012;
            }

            switch (iType)
            {
                case 1: //大文字→小文字
                    //大文字→小文字
                    nValue.Append(oValue.ToLower());
                    break;

                case 2: //小文字→大文字
                    //小文字→大文字
                    nValue.Append(oValue.ToUpper());
                    break;

                default:
                    g_LngErrorCode = 300011;
                    return 300011;
            }

            g_LngErrorCode = 0;
            return 0;
        }

        #endregion

        #region 全角・半角変換

        /// <summary>
        /// 全角・半角変換処理
        /// </summary>
        /// <param name="iType">1:カナ 2:英数記号 3:全文字</param>
        /// <param name="iMed">全角・半角変換区分
		///                    1.全～半角変換 2.半～全角変換</param>
        /// <param name="oValue">全角・半角変換前文字列</param>
        /// <param name="nValue">全角・半角変換後文字列</param>
        /// <returns>エラーコード</returns>
        public int ConvertDoubleSingleWord(int iType, 
                                           int iMed,
		                                   string oValue,
                                           StringBuilder nValue)
        {
			// Type 3 converts every character with StrConv: iMed 2 widens, any other iMed value
			// narrows. Types 1 and 2 fall through to table mapping below, limited to katakana or
			// to ASCII and punctuation. Other types return 300021 with an empty output.
			string strHankaku_Zenkaku = null;

            g_LngErrorCode = 0;

            //全角・半角変換後文字列のクリア処理
            nValue.Remove(0, nValue.Length);

            //全角・半角変換前文字列のnullチェック
            if (String.IsNullOrEmpty(oValue))
            {
                g_LngErrorCode = 300022;
                return 300022;
            }

            switch (iType)
            {
                case 1:
                case 2:
					break;

                case 3:
					if (iMed == 2)
					{
                        //半角 > 全角取得
                        strHankaku_Zenkaku = Strings.StrConv(oValue,
						                                     VbStrConv.Wide,
                                                             0);
                        nValue.Append(strHankaku_Zenkaku); //格納
					}
					else
					{
                        //全角 > 半角取得
                        strHankaku_Zenkaku = Strings.StrConv(oValue,
						                                     VbStrConv.Narrow,
                                                             0);
                        nValue.Append(strHankaku_Zenkaku); //格納
					}

					g_LngErrorCode = 0;
					return 0;
                 default:
                    g_LngErrorCode = 300021;
                    return 300021;
            }

            if (iType == 1) 
            {
                // The two tables line up by position, so index k in one names the same kana in the
                // other; the half-width prolonged mark maps to "ー".
                string strExeFrom = "ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ";
                string strExeTo = "ヲァィゥェォャュョッーアイウエオカキクケコサシスセソタチツテトナニヌネノハヒフヘホマミムメモヤユヨラリルレロワン゛゜";
                // Each entry is three characters, base kana, mark and comma, so a match at j maps
                // to strDAkutentuki[j / 3]. Example: "ﾊﾟ" becomes "ハ゜" in the first pass, "ハ゜," is
                // found at 60, and 60 / 3 = 20 selects "パ".
                string strDakuSetuShi = "カ゛,キ゛,ク゛,ケ゛,コ゛,サ゛,シ゛,ス゛,セ゛,ソ゛,タ゛,チ゛,ツ゛,テ゛,ト゛,ハ゛,ヒ゛,フ゛,ヘ゛,ホ゛,ハ゜,ヒ゜,フ゜,ヘ゜,ホ゜,";
                string strDAkutentuki = "ガギグゲゴザジズゼゾダヂヅデドバビブベボパピプペポ";
                
				int intCount;

                if (iMed == 2)//半→全
                {
                    for (int n = 0; n < oValue.Length; n++)   //半 > 全角1文字づつ取得
                    {
                        // Ordinal search so each half-width kana is found by its exact code.
                        int k = strExeFrom.IndexOf(oValue.Substring(n, 1), StringComparison.Ordinal);

                        if (k >= 0)
                        {
                            //半 > 全
                            strHankaku_Zenkaku += strExeTo.Substring(k, 1); 
                        }
                        else
                        {
                            //全
                            strHankaku_Zenkaku += oValue.Substring(n, 1);
                        }
                    }

                    // The padding lets the last real character start a two-character window; the
                    // loop stops before the padding, so the space never reaches the result.
                    // Example "カ" is tested as "カ " and copied unchanged.
                    string st = strHankaku_Zenkaku + " ";   //2文字ずつ比較するため末尾に半角スペースを付加
                    strHankaku_Zenkaku = "";

                    for (intCount = 0; intCount < st.Length - 1; intCount++)
                    {
                        int j = strDakuSetuShi.IndexOf(st.Substring(intCount, 2) + ",", StringComparison.Ordinal);

                        if (j >= 0)
                        {
                            //濁点付き文字に置き換え、濁点の1文字を読み飛ばす
                            strHankaku_Zenkaku += strDAkutentuki.Substring(j / 3, 1);   
                            // Skips the voicing mark just merged into the preceding kana.
                            intCount = intCount + 1;
                        }
                        else
                        {
                            strHankaku_Zenkaku += st.Substring(intCount, 1);
                        }
                    }
                }
                else //全→半
                {
                    // Splits each voiced kana into base plus mark using k * 3, then maps every
                    // full-width kana to half width. Example "ガ" becomes "カ゛" and then "ｶﾞ".
                    // Characters in neither table, such as hiragana, are copied as they are.
                    int i;
					
                    for (i = 0; i < oValue.Length; i++)   //全 > 半角1文字づつ取得
                    {
                        int k = strDAkutentuki.IndexOf(oValue.Substring(i, 1), StringComparison.Ordinal);
                        
						if (k >= 0)
                        {
                            //濁点付き文字を分解
                            strHankaku_Zenkaku += strDakuSetuShi.Substring(k * 3, 2);
                        }
                        else
                        {
                            //そのまま
                            strHankaku_Zenkaku += oValue.Substring(i, 1);
                        }
                    }

                    string st = strHankaku_Zenkaku;
                    strHankaku_Zenkaku = "";
                    int intKoukei;
                    
					for (intKoukei = 0; intKoukei < st.Length; intKoukei++)
                    {
                        int j = strExeTo.IndexOf(st.Substring(intKoukei, 1), StringComparison.Ordinal);

                        if (j >= 0)
                        {                             
							strHankaku_Zenkaku += strExeFrom.Substring(j, 1);
                        }
                        else
                        {
                            //そのまま
                            strHankaku_Zenkaku += st.Substring(intKoukei, 1);
                        }
                    }
                }
            }
            else if (iType == 2)
            {
                // Printable ASCII plus five half-width punctuation marks, paired by position with
                // full-width forms; the half-width space pairs with the ideographic space.
                // Characters in neither table pass through unchanged.
                string str3Ascii = " !\"#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\\]^_`abcdefghijklmnopqrstuvwxyz{|}~｡｢｣､･";
                string str4Asc = "　！”＃＄％＆’（）＊＋，－．／０１２３４５６７８９：；＜＝＞？＠ＡＢＣＤＥＦＧＨＩＪＫＬＭＮＯＰＱＲＳＴＵＶＷＸＹＺ［＼］＾＿‘ａｂｃｄｅｆｇｈｉｊｋｌｍｎｏｐｑｒｓｔｕｖｗｘｙｚ｛｜｝～。「」、・";

                if (iMed == 2) //半→全
                {
					for (int i = 0; i < oValue.Length; i++)
					{
						int k = str3Ascii.IndexOf(oValue.Substring(i, 1));

						if (k >= 0)
						{
							//半→全
							strHankaku_Zenkaku += str4Asc.Substring(k, 1);
						}
						else
						{
							//そのまま
							strHankaku_Zenkaku += oValue.Substring(i, 1);
						}
					}
                }
                else
                {
                    //全 > 半角1文字づつ取得

					int intCount;
                    for (intCount = 0; intCount < oValue.Length; intCount++)
                    {
                        int j = str4Asc.IndexOf(oValue.Substring(intCount, 1));

                        if (j >= 0)
                        {
                            //全 > 半
                            strHankaku_Zenkaku += str3Ascii.Substring(j, 1);                                 
                        }
                        else
                        {
                            //そのまま
                            strHankaku_Zenkaku += oValue.Substring(intCount, 1);
                        }
                    }
                }
            }

            // String concatenation treated the initial null as empty, so this appends the built
            // text.
            nValue.Append(strHankaku_Zenkaku);

            g_LngErrorCode = 0;
            return 0;
        }

        #endregion

        #region カタカナ。ひらがな相互変換処理

        /// <summary>
        /// カタカナ。ひらがな相互変換処理
        /// </summary>
        /// <param name="iType">1:カナ→かな 2:かな→カナ</param>
        /// <param name="oValue">カタカナ。ひらがな変換前文字列</param>
        /// <param name="nValue">カタカナ。ひらがな変換後文字列</param>
        /// <returns>エラーコード</returns>
        public int ConvertHirakanaKatakana(int iType,
						                   string oValue,
                                           StringBuilder nValue)
        {
            //カタカナ。ひらがな変換後文字列のクリア処理
            nValue.Remove(0, nValue.Length);

            // Clears the output, then converts with StrConv using locale 0: 1 turns katakana into
            // hiragana, 2 the reverse, and any other type returns 300031.
            g_LngErrorCode = 0;

            //カタカナ。ひらがな変換前文字列のnullチェック
            if (String.IsNullOrEmpty(oValue))
            {
                g_LngErrorCode = 300032;
                return 300032;
            }

            switch (iType)
            {
                case 1://カナ→かな
                    nValue.Append(Strings.StrConv(oValue, VbStrConv.Hiragana, 0));//カナ→かな取得
                    break;

                case 2://かな→カナ
                    nValue.Append(Strings.StrConv(oValue, VbStrConv.Katakana, 0));//かな → カナ取得
                    break;

                default:
                    g_LngErrorCode = 300031;
                    return 300031;
            }

            g_LngErrorCode = 0;//正常
            return 0;
        }

        #endregion

        #region 記号変換処理

        /// <summary>
        /// 記号変換処理
        /// </summary>
        /// <param name="oValue">記号変換前文字列</param>
        /// <param name="nValue">記号変換後文字列</param>
        /// <returns>エラーコード</returns>
        public int ConvertHyphen(String oValue,
                                 StringBuilder nValue)
        {
            // Replaces five hyphen-like characters with the katakana prolonged mark "ー". Example
            // "A-B" gives "AーB", and "ー" itself stays as it is. The loop bound 5 is the length of
            // strDef.
            g_LngErrorCode = 0;

            //記号変換後文字列のクリア処理
            nValue.Remove(0, nValue.Length);

            //記号変換前文字列のnullチェック
            if (String.IsNullOrEmpty(oValue))
            {
                g_LngErrorCode = 300081;
                return 300081;
            }

            string strResult = oValue;

			int intCnt;

            string strHenka = "ー";  //変換後記号
            string strDef = "-ｰ―‐－"; //変換前記号

            for (intCnt = 0; intCnt < 5; intCnt++)
            {
                strResult = strResult.Replace(strDef.Substring(intCnt, 1), strHenka);
            }

            nValue.Append(strResult);

            g_LngErrorCode = 0;//正常
            return 0;
        }

        #endregion

        #region 異表記変換処理

        /// <summary>
        /// 異表記変換処理
        /// </summary>
        /// <param name="oValue">異表記変換前文字列</param>
        /// <param name="nValue">異表記変換後文字列</param>
        /// <returns>エラーコード</returns>
        public int ConvertWord(String oValue,
                               StringBuilder nValue)
        {
            // Applies every pair in table order, each to the output of the one before, so a later
            // pair can rewrite an earlier one's result. Example: pairs A→B then B→C turn "A" into
            // "C". Each beforeconversion must be non-empty, since String.Replace rejects an empty
            // search string.
            g_LngErrorCode = 0;

            //異表記変換後文字列のクリア処理
            nValue.Remove(0, nValue.Length);

            //異表記変換前文字列のnullチェック
            if (String.IsNullOrEmpty(oValue))
            {
                g_LngErrorCode = 300041;
                return 300041;
            }

            string strResult = oValue;

            foreach (DispackExStruct.StructVariantCharacter structVariantCharacter in g_StructVariantCharacter)
            {
                strResult = strResult.Replace(structVariantCharacter.beforeconversion, structVariantCharacter.afterconversion);
            }

            nValue.Append(strResult);

            g_LngErrorCode = 0;//正常

            return 0;
        }

        #endregion

        #region null判定

        /// <summary>
        /// 空文字・NULL判定
        /// </summary>
        /// <param name="oValue">判定文字列</param>
        /// <returns>1 空文字または、Null 0 文字あり</returns>
        private int IsStrEmpty(String oValue)
        {
            // Trim removes Unicode white space, the ideographic space included, so text of only
            // full-width spaces also returns 1.
            if (String.IsNullOrEmpty(oValue))
            {
                return 1;   //nullだったら1
            }

            if (String.IsNullOrEmpty(oValue.Trim()))
            {
                return 1;   //空白のみも1
            }

            return 0;
        }

        #endregion

        #region 総合変換処理

        /// <summary>
        /// 総合変換処理
        /// </summary>
        /// <param name="oValue">変換元文字列</param>
        /// <param name="LPType">0:変換処理を行わない 1:大文字→小文字 2:小文字→大文字</param>
        /// <param name="ZKType">0:変換処理を行わない 1:カナ 2:英数記号 3:全文字</param>
        /// <param name="ZKEnType">1:全～半角変換 2:半～全角変換</param>
        /// <param name="HYType">0:変換処理を行わない 1:変換処理を行う</param>
        /// <param name="HKType">0:変換処理を行わない 1:カナ→かな 2:かな→カナ</param>
        /// <param name="WType">0:変換処理を行わない 1:変換処理を行う</param>
        /// <param name="nValue">変換戻り値</param>
        /// <returns>エラーコード</returns>
		/// <remarks>
		/// 記号変換→大文字/小文字変換→全角/半角変換→カタカナ/ひらがな変換→異表記変換
		/// </remarks>
        public int CollectiveConversion(String oValue,
                                        int LPType,
                                        int ZKType,
                                        int ZKEnType,
                                        int HYType,
                                        int HKType,
                                        int WType,
                                        StringBuilder nValue)
        {
            // Checks all six codes before converting anything; any out-of-range code returns
            // 300071. ZKEnType must be 1 or 2 even when ZKType is 0. With every step off nothing
            // is appended, so nValue ends empty rather than holding the input.
            nValue.Remove(0, nValue.Length);

            //区分の妥当性チェック

            if (!(LPType == 0 || LPType == 1 || LPType == 2))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            if (!(ZKType == 0 || ZKType == 1 || ZKType == 2 || ZKType == 3))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            if (!(ZKEnType == 1 || ZKEnType == 2))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            if (!(HYType == 0 || HYType == 1))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            if (!(HKType == 0 || HKType == 1 || HKType == 2))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            if (!(WType == 0 || WType == 1))
            {
                g_LngErrorCode = 300071;
                return 300071;
            }

            //記号変換
            if (HYType != 0)
            {
                // Empty input fails in the first active step, and every step's failure is reported
                // as 900071.
                if (this.ConvertHyphen(oValue, nValue) != 0)
                {
                    g_LngErrorCode = 900071;
                    return 900071;
                }

                // Each step clears nValue before writing, so its output is carried forward through
                // oValue.
                oValue = nValue.ToString();
            }

            //大文字・小文字変換
            if (LPType != 0)
            {
                if (this.ConvertUpperLower(LPType, oValue, nValue) != 0)
                {
                    g_LngErrorCode = 900071;
                    return 900071;
                }

                oValue = nValue.ToString();
            }

            //全角・半角変換
            if (ZKType != 0)
            {
                if (this.ConvertDoubleSingleWord(ZKType, ZKEnType, oValue, nValue) != 0)
                {
                    g_LngErrorCode = 900071;
                    return 900071;
                }

                oValue = nValue.ToString();
            }

            //カタカナ・ひらがな変換
            if (HKType != 0)
            {
                if (this.ConvertHirakanaKatakana(HKType, oValue, nValue) != 0)
                {
                    g_LngErrorCode = 900071;
                    return 900071;
                }

                oValue = nValue.ToString();
            }

            //異表記変換
            if (WType != 0)
            {
                if (this.ConvertWord(oValue, nValue) != 0)
                {
                    g_LngErrorCode = 900071;
                    return 900071;
                }

                oValue = nValue.ToString();
            }

            g_LngErrorCode = 0;
            return 0;
        }


        #endregion

        #region 入力展開機能

        /// <summary>
        /// 括弧判定展開処理
        /// </summary>
        /// <param name="strDevelopWords">片仮名正規化文字列</param>
        /// <returns>エラーコード</returns>
        private int DevelopBracket(ref string strDevelopWords)
        {
			// Requires equal counts of "[" and "]" and of "(" and ")", then rewrites
			// square-bracket groups into round alternatives one at a time until none remain.
			// Example "ア[イ]ウ" becomes "ア(イ,)ウ", marking "イ" as optional. Returns 1 on unequal
			// counts or a failed rewrite.
			int Cnt;
			int Tail;
            Cnt = GetStrCnt(strDevelopWords, (sbyte)'[');
            Tail = GetStrCnt(strDevelopWords, (sbyte)']');
            if (Cnt != Tail)
            {
                return 1;
            }

            Cnt = GetStrCnt(strDevelopWords, (sbyte)'(');
            Tail = GetStrCnt(strDevelopWords, (sbyte)')');

            if (Cnt != Tail)
            {
                return 1;
            }

            if (strDevelopWords.IndexOf("[") != -1)
            {
                do
                {
                    if (MakeNewStrBracket(ref strDevelopWords) != 0)
                    {
                        return 1;
                    }
                } while (strDevelopWords.IndexOf("[") != -1);
            }
            return 0;
        }

		/// <summary>
        /// 括弧展開処理
        /// </summary>
        /// <param name="strDevelopWords">片仮名正規化文字列</param>
        /// <returns>エラーコード</returns>
        private int MakeNewStrBracket(ref string strDevelopWords)
        {
			// Finds the first "[" and the first "]"; if another "[" lies between them it retries
			// from just past the "[", reaching the innermost group of the first nest. Example
			// "[ア[イ]]" becomes "[ア(イ,)]" and on the next call "(ア(イ,),)". A "]" before every "["
			// returns 1.
			int head;
			int buf;
			int Tail;

            head = -1;

            while (true)
            {
                int start = head + 1;
                head = strDevelopWords.IndexOf("[", start);
                Tail = strDevelopWords.IndexOf("]", start);

                if ((Tail > head))
                {
                    if (strDevelopWords.Substring(head + 1, Tail - head - 1).IndexOf("[") != -1)
                    {
                        continue;
                    }
                    else
                    {
                        buf = strDevelopWords.Length;
                        string Head = strDevelopWords.Substring(0, head);
                        string Tails = strDevelopWords.Substring(Tail + 1, buf - Tail - 1);
                        string Middle = strDevelopWords.Substring(head + 1, Tail - head - 1);


                        strDevelopWords = Head + "(" + Middle + ",)" + Tails;
                    }

                    return 0;
                }

                break;
            }

            return 1;
        }

		/// <summary>
        /// 括弧再起処理
        /// </summary>
        /// <param name="strDevelop">片仮名正規化文字列</param>
        /// <param name="listTmp">返却格納文字列</param>
        /// <returns>エラーコード</returns>
        private int MakeNewStrCurve(String strDevelop, ref ArrayList listTmp)
        {
			// Finds the innermost round group in the same way and adds one string per
			// comma-separated alternative, each with the text before and after the group. Example
			// "ア(イ,)ウ" adds "アイウ" and "アウ". Only one group is expanded per call, and text without
			// a complete "(...)" pair returns 1.
			int head;
			int Tail;
            int  intCount;
            string tmpTail;
            char[] pf = { ',' };
            string[] tmpStrArray;

            head=-1;

			while(true)
			{
                int intDevelop=head+1;
				
				head=strDevelop.IndexOf("(",intDevelop);

                Tail = strDevelop.IndexOf(")", intDevelop);

				if(Tail<=head ) 
				{
					return 1;
				}

				tmpTail=strDevelop.Substring(head+1,Tail-head-1);

				if(tmpTail.IndexOf("(")==-1) 
				{
					break;
				}
			}

			tmpStrArray=tmpTail.Split(pf);

			string HeadStr; 
			string TailStr; 

			int len = strDevelop.Length;

			HeadStr  = strDevelop.Substring(0,head);
            TailStr = strDevelop.Substring(Tail + 1, len - Tail - 1);

			for(intCount=0;intCount<tmpStrArray.Length;intCount++)
			{
				listTmp.Add(HeadStr+tmpStrArray[intCount]+TailStr);
			}

			return 0;
		}

		/// <summary>
        /// 同義語同語削除処理
        /// </summary>
        /// <param name="list">同義語</param>
        private void UpdSynonymWord(ref ArrayList list)
        {
			int intR;
			int intS;

            // Strings are compared through ToString(), and the earlier occurrence is kept.
            // intKetasu shrinks with each removal so the loops stay inside the list, and intS
            // steps back so the element moved into the removed slot is compared too.
            int intKetasu=list.Count;

			// Example ["A", "B", "A", "A"] becomes ["A", "B"].
			for(intR=0;intR<intKetasu;intR++)
			{
                String ObjStr = list[intR].ToString();

                //以降の同じ文字列を削除
				for(intS=intR+1;intS<intKetasu;intS++)
				{
                    if (list[intS].ToString().Equals(ObjStr))
					{
						list.RemoveAt(intS );
						intKetasu = intKetasu - 1;	  
						intS = intS - 1;
					}
				}
			}
        }
		#endregion

        #region マッチング判定

		/// <summary>
        /// 入力展開確認検索
        /// </summary>
		/// <param name="strPreCmpDiseaseName">確認病名文字列</param>
		/// <param name="strSufCmpDiseaseName">比較病名文字列</param>
		/// <param name="arrBlCmpResult">判定結果</param>
        /// <returns>エラーコード</returns>
		public int EqualsSynonym(String strPreCmpDiseaseName, 
                                 String strSufCmpDiseaseName, 
                                 ArrayList arrBlCmpResult)
        {
            // Runs only when both names are non-empty. It expands the first name with
            // SynonymousNotationDevelopment and adds true if the second equals any produced string
            // exactly. Only the first name is expanded, so swapping the arguments can change the
            // result. One bool is added on success.
            bool blNull = true;

			g_LngErrorCode = 0;
            ArrayList listComparedDisName = new ArrayList();
            ArrayList tmpListError = new ArrayList();
            bool blResult;
            blResult = false;

			//比較病名またはDB病名文字が空白、空文の場合終了する。
			if (String.IsNullOrEmpty(strPreCmpDiseaseName) != blNull
                && String.IsNullOrEmpty(strSufCmpDiseaseName) != blNull)
            {
                if (SynonymousNotationDevelopment(strPreCmpDiseaseName, listComparedDisName, tmpListError) != 0)
                {
                    // Returns whatever g_LngErrorCode holds after the expansion call.
                    return g_LngErrorCode;
                }

                foreach (object buf in listComparedDisName)
                {
                    if (strSufCmpDiseaseName.Equals(buf))    //一致判定
                    {
                        blResult = true;
                        break;
                    }
                }
                
                arrBlCmpResult.Add(blResult);

            }
			else
			{
			    //確認病名文字、比較病名文字のどちらかが空の場合 
				g_LngErrorCode = 300061;
				return 300061;
			}

			return 0;
		}

        #endregion

        #region 複数ICDコード取得
        /// <summary>
        /// 複数ICDコード取得
        /// </summary>
        /// <param name="strDiseaseNameNo">傷病名管理番号</param>
        /// <param name="lstStructCandidatePluralICD">候補複数ICDレコード</param>
        /// <returns>エラーコード</returns>
		public int GetCandidatePluralICD(string strDiseaseNameNo, 
                                         ArrayList lstStructCandidatePluralICD)
        {
            // Searches master kind "2" by management number across adoption divisions "1,2,3" with
            // no limit. It keeps details whose management number equals the argument and parses
            // their candidate ICD text. Entries are separated by ";" and name and code by "=".
            // Example "X=A01;B02" yields code A01 with name X and code B02 with no name. One array
            // is added even when it is empty.
            g_LngErrorCode = 0;

			ArrayList detailList;
            DispackExStruct.StructCandidatePluralICD structCandidatePluralICD;

			int intCount;
            ArrayList detailsArrayList = new ArrayList();
            String[] tmpArray;
			String[] tmpHenkaArray;
			DispackExStruct.StructDiseaseDetail[] structTmpDiseaseDetail;
            char[] semi = { ';' };
            char[] pf = { '=' };
            String tmpStr;
			ArrayList listCandidatePluralICD = new ArrayList();
            ArrayList numOver = new ArrayList();
            listCandidatePluralICD = new ArrayList();

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            //施策マスタ区分="2"傷病名構造台帳
            if (SearchDisease("2", strDiseaseNameNo, "", "1,2,3", -1, detailsArrayList, numOver) != 0)
            {
               //戻り値の判定
                return g_LngErrorCode;
            }

            //戻り値の判定
            if (detailsArrayList.Count == 0)
            {
                g_LngErrorCode = 100061;  //検索対象文字が指定されていない場合の戻り値
                return 100061;
            }

			//戻り値を内部変数structDiseaseDetailに格納する
            structTmpDiseaseDetail =
                       (DispackExStruct.StructDiseaseDetail[])detailsArrayList[0];

			detailList = new ArrayList();

			//抽出した傷病名データから傷病名管理番号が一致するデータを探し出す
            for (intCount = 0; intCount < structTmpDiseaseDetail.Length; intCount++)
            {
                if (structTmpDiseaseDetail[intCount].diseasemanagementnumber.Equals(strDiseaseNameNo))
                {
                    detailList.Add(structTmpDiseaseDetail[intCount]);
                }
            }

			//戻り値の判定
			if (detailList.Count == 0)
			{
				g_LngErrorCode = 100061;  //検索対象文字が指定されていない場合の戻り値
				return 100061;
			}

            int intCnt;

			//構造体StructDiseaseDetailに格納したデータから候補複数ICDを抜き出して戻り値（配列）に格納する
			//抜き出した候補複数ICDを分割してICDコードとエントリー名を取得する


			for (intCount = 0; intCount < detailList.Count; intCount++)
			{
                tmpStr = ((DispackExStruct.StructDiseaseDetail)detailList[intCount]).candidatepluralicd;
               
                //候補が登録されていない場合はスルー
				if (tmpStr != "")
				{
				    tmpArray = tmpStr.Split(semi);//セミコロン区切りで分割する

				    for (intCnt = 0; intCnt < tmpArray.Length; intCnt++)
					{
                        tmpHenkaArray = tmpArray[intCnt].Split(pf);//イコール区切りで分割する

					    structCandidatePluralICD = new DispackExStruct.StructCandidatePluralICD();

					    //icd10とエントリー名を分離
					    if (2 == tmpHenkaArray.Length)
					    {
						    structCandidatePluralICD.icd10 = tmpHenkaArray[1];
						    structCandidatePluralICD.entryname = tmpHenkaArray[0];
					    }
					    else
					    {
						    structCandidatePluralICD.icd10 = tmpHenkaArray[0];
						    structCandidatePluralICD.entryname = "";
					    }


					    listCandidatePluralICD.Add(structCandidatePluralICD);
					}
				}
			}

			DispackExStruct.StructCandidatePluralICD[] buf_StructCandidatePluralICD;
			buf_StructCandidatePluralICD = (DispackExStruct.StructCandidatePluralICD[])listCandidatePluralICD.ToArray(typeof(DispackExStruct.StructCandidatePluralICD));
			lstStructCandidatePluralICD.Add(buf_StructCandidatePluralICD);

            return 0;
        }
        #endregion

        #region ICDコード追加分類表情報取得
        /// <summary>
        /// ICDコード追加分類表情報取得
        /// </summary>
        /// <param name="strICD10Flag">ICDコード</param>
		/// <param name="strGetInformation">戻り値(取得情報格納領域へのアドレス)</param>
        /// <returns>エラーコード</returns>
		public int GetICD10FifthColumnInfo(string strICD10Flag, 
                                           StringBuilder strGetInformation)
        {
			// Builds "<folder>\<code>.html" from the 2003 five-character folder in htPath and
			// appends the whole file to the caller's buffer. Example: code "A001" reads A001.html
			// from that folder. A missing file returns 100121.
			g_LngErrorCode = 0;
		
			if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

			string tmpStrFile;

		
			//分類表情報ファイルパス及びファイル名作成
			 tmpStrFile = htPath[DisCommon.ICD5INFOROOT_NAME].ToString();
             tmpStrFile += "\\" + strICD10Flag + ".html";

		
			//分類表情報ファイル存在チェック
			if (DisFileAccess.CheckFileExists(tmpStrFile) != 0)
			{
				g_LngErrorCode = 100121; //ICDコード分類表情報ファイルが存在しない旨の戻り値
				return 100121;
			}


			// StreamReader without an encoding argument reads UTF-8 and switches if the file
			// starts with a byte order mark.
			StreamReader sr = new StreamReader(File.OpenRead(tmpStrFile));

			//全て読込む
			string tmpStr = sr.ReadToEnd();
			sr.Close();
			strGetInformation.Append(tmpStr);
            return 0;
		}
        #endregion

        #region 開発者ツール
        /// <summary>
        /// 文字列のカウント処理
        /// </summary>
        /// <param name="strData">全体文字列</param>
        /// <param name="cCutSign">検索文字</param>
        /// <returns>文字数</returns>
        private int GetStrCnt(String strData, sbyte cCutSign)
        {
            // Counts one character by finding it, then cutting the text just past the hit. Example
            // '(' in "(a(b)" counts 2. The sbyte parameter limits the searched character to the
            // single-byte range, which covers the bracket characters used here.
            int intPointer;

            int GetStrCn = 0;
            ushort WorkChar = (ushort)cCutSign;
            //文字列を分割し、文字列最後までループする
            intPointer = strData.IndexOf((char)WorkChar);

            if (intPointer > -1)
            {
                do
                {
                    GetStrCn = GetStrCn + 1;
                    // Stops when the hit is the last character, since nothing is left to cut.
                    if (intPointer + 1 >= strData.Length)
                    {
                        break;
                    }
                    strData = strData.Substring(intPointer + 1);
                    intPointer = strData.IndexOf((char)WorkChar);
                } while (intPointer > -1);
            }

            return GetStrCn;
        }

		/// <summary>
        /// 開発者ツール処理
        /// </summary>
        /// <param name="pszDisBasicFile">（原本ファイル）傷病名基本情報ファイル</param>
        /// <param name="pszDisSubFile">(原本ファイル)傷病名付属情報ファイル</param>
        /// <param name="pszModBasicFile">(原本ファイル)修飾部基本情報ファイル</param>
        /// <param name="pszModSubFile">(原本ファイル)修飾部付属名情報ファイル</param>
        /// <param name="pszKeywordFile">(原本ファイル)病名保護単語リストファイル</param>
        /// <param name="pszFullICDCodeFile">(原本ファイル)フルＩＣＤコードリストファイル</param>
        /// <param name="pszChangeICDcodeFile">(原本ファイル)ICDコード変更履歴ファイル</param>
        /// <param name="pszICDEntryFile">(原本ファイル)ＩＣＤ分類採録リストファイル</param>
        /// <param name="pszICD5BitDerectoryFile">（原本ファイル)ＩＣＤ5桁データファイル格納ディレクトリ名</param>
        /// <param name="pszICD_2013EntryFile">(原本ファイル)ＩＣＤ2013分類採録リストファイル</param>
        /// <param name="pszICD_2013_5BitDerectoryFile">（原本ファイル)ＩＣＤ2013 5桁データファイル格納ディレクトリ名</param>
        /// <param name="pszVariantDictionaryFile">(原本ファイル)異表記辞書ファイル</param>
        /// <param name="pszDisIndex">(新規ファイル)病名索引情報ファイルパス＋ファイル名</param>
        /// <param name="pszDisDetail">（新規ファイル)病名検索情報ファイルパス＋ファイル名</param>
        /// <param name="pszModIndex">(新規ファイル)修飾部索引情報ファイルパス＋ファイル名</param>
        /// <param name="pszModDetail">(新規ファイル)修飾部詳細情報ファイルパス＋ファイル名</param>
        /// <param name="pszKeyIndex">(新規ファイル)見出し語情報ファイルパス＋ファイル名</param>
        /// <param name="pszFullICDCode">(新規ファイル)フルＩＣＤコード情報ファイルパス＋ファイル名</param>
        /// <param name="pszChangeIcdCode">（新規ファイル)ICDコード変更履歴情報ファイルパス＋ファイル名</param>
        /// <param name="pszICDEntry">(新規ファイル)ICD分類情報ファイルパス＋ファイル名</param>
        /// <param name="pszICD5BitDerectory">(新規ファイル)ICD5桁データファイル格納ディレクトリ名</param>
        /// <param name="pszICD_2013Entry">(新規ファイル)ICD2013分類情報ファイルパス＋ファイル名</param>
        /// <param name="pszICD_2013_5BitDerectory">(新規ファイル)ICD2013 5桁データファイル格納ディレクトリ名</param>
        /// <param name="pszVariantDictionary">(新規ファイル)異表記辞書ファイルパス＋ファイル名</param>
        /// <param name="pszOrgFileDerectory">(原本ファイル)原本パス</param>
        /// <param name="pszNewFileDerectory">(新規ファイル)新規パス</param>
		/// <param name="pszVersion">表示用作成日付け</param>
        /// <returns>0 成功 0以外 失敗</returns>
        public int DevelopmentTool(String pszDisBasicFile,
                                   String pszDisSubFile,
                                   String pszModBasicFile,
                                   String pszModSubFile,
                                   String pszKeywordFile,
                                   String pszFullICDCodeFile,
                                   String pszChangeICDcodeFile,
                                   String pszICDEntryFile,
                                   String pszICD5BitDerectoryFile,
                                   String pszICD_2013EntryFile,
                                   String pszICD_2013_5BitDerectoryFile,
                                   String pszVariantDictionaryFile,
                                   String pszDisIndex,
                                   String pszDisDetail,
                                   String pszModIndex,
                                   String pszModDetail,
                                   String pszKeyIndex,
                                   String pszFullICDCode,
                                   String pszChangeIcdCode,
                                   String pszICDEntry,
                                   String pszICD5BitDerectory,
                                   String pszICD_2013Entry,
                                   String pszICD_2013_5BitDerectory,
                                   String pszVariantDictionary,
								   String pszOrgFileDerectory,
                                   String pszNewFileDerectory,
                                   String pszVersion)
        {
            // Checks the source and destination folders (500001, 500002) and builds full paths for
            // every input and output. It then requires eight source files to exist (500003) and
            // runs DevelopProc. A failure there returns 1, so its own code is not passed on.
            g_LngErrorCode = 0;

			if (DisFileAccess.CheckDirectoryExists(pszOrgFileDerectory) != 0)
			{
				g_LngErrorCode = 500001;//原本ディレクトリ存在チェック
				return 500001;
			}

            // A folder without a trailing backslash gets two backslash characters appended; one
            // ending in a backslash is used unchanged.
            if (pszOrgFileDerectory.Substring(pszOrgFileDerectory.Length - 1, 1) != "\\")
            {
                m_szOrgFileDerectory = pszOrgFileDerectory + "\\" + "\\"; //原本ディレクトリ取得
            }
            else
            {
                m_szOrgFileDerectory = pszOrgFileDerectory;
            }

			if (DisFileAccess.CheckDirectoryExists(pszNewFileDerectory) != 0)
			{
				g_LngErrorCode = 500002;//新規ディレクトリ存在チェック
				return 500002;
			}

            if (pszNewFileDerectory.Substring(pszNewFileDerectory.Length -1, 1) != "\\")
            {
                m_szNewFileDerectory = pszNewFileDerectory + "\\" + "\\"; //新規ファイル格納ディレクトリ
            }
            else
            {
                m_szNewFileDerectory = pszNewFileDerectory; //新規ファイル格納ディレクトリ
            }

			//原本ファイル
			m_szDisBasicFile = m_szOrgFileDerectory + pszDisBasicFile;
			m_szDisSubFile = m_szOrgFileDerectory + pszDisSubFile;
			m_szKeywordFile = m_szOrgFileDerectory + pszKeywordFile;
			m_szChangeICDcodeFile = m_szOrgFileDerectory + pszChangeICDcodeFile;
			m_szICDEntryFile = m_szOrgFileDerectory + pszICDEntryFile;
			m_szICD5BitDerectoryFile = m_szOrgFileDerectory + pszICD5BitDerectoryFile;
			m_szICD_2013EntryFile = m_szOrgFileDerectory + pszICD_2013EntryFile;
			m_szICD_2013_5BitDerectoryFile = m_szOrgFileDerectory + pszICD_2013_5BitDerectoryFile;
			m_szVariantDictionaryFile = m_szOrgFileDerectory + pszVariantDictionaryFile;
			
			//新規ファイル
			m_szDisIndex = m_szNewFileDerectory + pszDisIndex;
			m_szDisDetail = m_szNewFileDerectory + pszDisDetail;
			m_szKeyIndex = m_szNewFileDerectory + pszKeyIndex;
			m_szChangeIcdCode = m_szNewFileDerectory + pszChangeIcdCode;
			m_szICDEntry = m_szNewFileDerectory + pszICDEntry;
			m_szICD5BitDerectory = m_szNewFileDerectory + pszICD5BitDerectory;
			m_szICD_2013Entry = m_szNewFileDerectory + pszICD_2013Entry;
			m_szICD_2013_5BitDerectory = m_szNewFileDerectory + pszICD_2013_5BitDerectory;
			m_szVariantDictionary = m_szNewFileDerectory + pszVariantDictionary;
			m_szFileVision = pszVersion;

			m_szModBasicFile = m_szOrgFileDerectory + pszModBasicFile;
			m_szModSubFile = m_szOrgFileDerectory + pszModSubFile;
			m_szFullICDCodeFile = m_szOrgFileDerectory + pszFullICDCodeFile;
			m_szModIndex = m_szNewFileDerectory + pszModIndex;
			m_szModDetail = m_szNewFileDerectory + pszModDetail;
			m_szFullICDCode = m_szNewFileDerectory + pszFullICDCode;

			//原本ファイルチェック
			if (DisFileAccess.CheckFileExists(m_szModBasicFile) != 0)
			{

				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szModSubFile) != 0)
			{

				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szFullICDCodeFile) != 0)
			{
				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szDisBasicFile) != 0)
			{
				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szDisSubFile) != 0)
			{
				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szKeywordFile) != 0)
			{

				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szChangeICDcodeFile) != 0)
			{
				g_LngErrorCode = 500003;
				return 500003;
			}
			if (DisFileAccess.CheckFileExists(m_szICDEntryFile) != 0)
			{
				g_LngErrorCode = 500003;
				return 500003;
			}

			//開発者ツール開発実行処理
			if (DevelopProc() != 0)
			{
				return 1;
			}

            return 0;
        }

        /// <summary>
        /// 相対インデックス検索処理
        /// </summary>
        /// <param name="pDiseaseID">比較文字列</param>
        /// <param name="nIndex">対象文字検索相対INDEX</param>
        private void SearchDiseaseSubList(string pDiseaseID, ref int nIndex)
        {
            // Binary search of g_StructDiseaseSub by management number using culture-sensitive
            // String.Compare, so the array must be sorted with that comparison. nIndex is written
            // only on a hit; callers must set it to -1 beforehand, or a leftover in-range value
            // survives a miss.
            int i, j, k;
            j = 0;
            k = g_StructDiseaseSub.Length - 1;

            if (0 <= k)
            {
                do
                {
                    //二分探索するため新たに変数に格納
                    i = (k + j) / 2;

                    DispackExStruct.StructDiseaseSub objDiseaseSub = g_StructDiseaseSub[i];

                    if (String.Compare(pDiseaseID, objDiseaseSub.szDiseaseNameNo) == 0)
                    {
                        nIndex = i;
                        break;
                    }
                    else if (String.Compare(pDiseaseID, objDiseaseSub.szDiseaseNameNo) > 0)
                    {
                        j = i + 1;
                    }
                    else
                    {
                        k = i - 1;
                    }
                } while (j <= k);
            }

            if (nIndex > g_StructDiseaseSub.Length || nIndex < 0)
            {
                nIndex = -1;
            }
        }

        /// <summary>
        /// 相対インデックス検索処理（ICDコード）
        /// </summary>
        /// <param name="pICDCode">比較文字列</param>
        /// <param name="nIndex">逆引き索引検索ポイント相対INDEX</param>
        private void SearchICDEntryMemberList(string pICDCode, ref int nIndex)
        {
            // Binary search of g_StructICDEntryIndex by from code. A division "4" member hits when
            // its code equals pICDCode, or when its code is longer than 3 characters and begins
            // pICDCode. Example: "A0012" hits member "A001". As with the other searches, nIndex
            // must be preset to -1.
            int i, j, k;
            j = 0;
            k = g_StructICDEntryIndex.Length - 1;

            if (0 <= k)
            {
                do
                {
                    //二分探索するため変数に格納
                    i = (k + j) / 2;
                    DispackExStruct.StructICDEntryMember objICDEntryMember = g_StructICDEntryIndex[i];

                    //エントリー逆引き索引の検索対象とICDコードの比較

                    if (String.Compare(pICDCode, objICDEntryMember.from) == 0 &&
                       objICDEntryMember.division == "4")
                    {
                        nIndex = i;
                        break;
                    }
                    else if (pICDCode.IndexOf(objICDEntryMember.from) == 0 &&
                       objICDEntryMember.division == "4" &&
                       objICDEntryMember.from.Length > 3)
                    {
                        nIndex = i;
                        break;
                    }
                    else if (String.Compare(pICDCode, objICDEntryMember.from) > 0)
                    {
                        j = i + 1;
                    }
                    else if (String.Compare(pICDCode, objICDEntryMember.from) == 0)
                    {
                        if (String.Compare(objICDEntryMember.division, "4") > 0)
                        {
                            k = i - 1;
                        }
                        else
                        {
                            j = i + 1;
                        }
                    }
                    else
                    {
                        k = i - 1;
                    }
                } while (j <= k);
            }

            //該当箇所なし
            if (nIndex > g_StructICDEntryIndex.Length || nIndex < 0)
            {
                nIndex = -1;
            }
        }

        /// <summary>
        /// 傷病名詳細情報の作成の為に傷病名基本情報及び傷病名付属情報の引合検索を行い、 傷病名検索情報配列に格納する
        /// </summary>
        /// <param name="nBasicIndex">傷病名基本情報の配列番号</param>
        /// <param name="nICDIndex">ICD分類採録情報の配列番号</param>
        private void CreateDiseaseSubToDetail(int nBasicIndex,
                                              int nICDIndex)
        {
			// Builds a detail from the basic record alone, leaving the sub-record fields empty,
			// and appends it to diseaseDetailList. The ICD entry name is filled only when an index
			// was found (not -1).
			DispackExStruct.StructDiseaseDetail objDiseaseDetail;

            //傷病名基本を呼び出し、個々の情報の格納
            DispackExStruct.StructDiseaseBasic objDiseaseBasic =
                g_StructDiseaseBasic[nBasicIndex];

            //引数格納領域(構造体)
            objDiseaseDetail = new DispackExStruct.StructDiseaseDetail();

            //ICD採録情報(構造体)
            DispackExStruct.StructICDEntryMember memberInfo = null;

            //一致する構造体があれば格納する
            //ICD情報の紐付けがあれば
            if (nICDIndex != -1)
            {
                memberInfo = g_StructICDEntryIndex[nICDIndex];
            }

            //戻り値(構造体)のオブジェクトに個々の値を格納していく

            objDiseaseDetail.changedivision = objDiseaseBasic.szChangedivision;//変更区分
            objDiseaseDetail.diseasemanagementnumber = objDiseaseBasic.szDiseasemanagementnumber;//傷病名管理番号";
            objDiseaseDetail.nameofdiseasenotation = objDiseaseBasic.szNameofdiseasenotation;//病名記述
            objDiseaseDetail.nameofdiseasenotationkatakana = objDiseaseBasic.szNameofdiseasenotationkatakana; //病名記述カタカナ
            objDiseaseDetail.adoptiondivision = objDiseaseBasic.szAdoptiondivision;//採録区分
            objDiseaseDetail.cordfornameofdiseaseexchange = objDiseaseBasic.szCodefornameofdiseaseexchange;//病名交換用コード
            objDiseaseDetail.icd10 = objDiseaseBasic.szIcd10; //ICDコード
            objDiseaseDetail.pluralicd10classificationcord = objDiseaseBasic.szPluralicd10classificationcode;//複数ICD分類コード
            objDiseaseDetail.icd10accuracycord = objDiseaseBasic.szIcd10accuracycode;//ICD精度コード
            objDiseaseDetail.candidatepluralicd = objDiseaseBasic.szCandidatepluralicd;//候補複数ＩＣＤ
            objDiseaseDetail.receiptcomputationcord = objDiseaseBasic.szReceiptcomputationcode;//レセ電計上コード
            objDiseaseDetail.notationforreceiptcomputation = objDiseaseBasic.szNotationforreceiptcomputation;//レセ電計上用表記
            objDiseaseDetail.fieldofuse = objDiseaseBasic.szFieldofuse;//使用分野
            objDiseaseDetail.changehistorynumber = objDiseaseBasic.szChangehistorynumber;//更新履歴番号
            objDiseaseDetail.updatedate = objDiseaseBasic.szUpdatedate;//更新ＤＢ日付
            objDiseaseDetail.shiftnameofdiseasemanagementnumber = objDiseaseBasic.szShiftnameofdiseasemanagementnumber;//旧病名管理番号
            objDiseaseDetail.independentbanonusedivision = objDiseaseBasic.szIndependentbanonusedivision;//単独使用禁止区分
            objDiseaseDetail.divisionoutofinsurancerequest = objDiseaseBasic.szDivisionoutofinsurancerequest; //保険請求外区分
            objDiseaseDetail.icd10_2013 = objDiseaseBasic.szIcd10_2013; //ICDコード
			
            objDiseaseDetail.pluralIcd10_2013ClassIficationCode = objDiseaseBasic.szPluralIcd10_2013ClassIficationCode;//複数ICD分類コード

            objDiseaseDetail.similarnameofdiseasecord = ""; //類似病名コード    
            objDiseaseDetail.connectionmodifierdivisioncord = ""; //接続修飾語区分コード
            objDiseaseDetail.nameofdiseasecordnormalizationinformation = ""; //病名コード正規化情報
            objDiseaseDetail.nameofdiseasesynonymgenerationinformation = ""; //病名同義語生成情報
            objDiseaseDetail.modifierhierarchyitemlinkinformation = ""; //修飾語階層上位項目
            
            //ICD分類名
            if (nICDIndex != -1)
            {
                objDiseaseDetail.icd10entry = memberInfo.entryname;
            }

            //リストに格納
            diseaseDetailList.Add(objDiseaseDetail);
        }

        /// <summary>
        /// 引合検索データを傷病名検索情報に格納する
        /// </summary>
        /// <param name="nBasicIndex">傷病名基本情報配列番号</param>
        /// <param name="nSubIndex">傷病名付属情報配列番号</param>
        /// <param name="nICDIndex">ICD分類採録情報配列番号</param>
        private void Set_Disease_Detail(int nBasicIndex,
                                        int nSubIndex,
                                        int nICDIndex)
        {

            // Like CreateDiseaseSubToDetail but also copies the sub-record fields; a negative sub
            // index adds nothing at all instead of a record without sub data.
            if (nSubIndex >= 0)
            {
                DispackExStruct.StructDiseaseDetail objDiseaseDetail;
                DispackExStruct.StructDiseaseBasic objDiseaseBasic;
                DispackExStruct.StructDiseaseSub objDiseaseSub;
                DispackExStruct.StructICDEntryMember memberInfo;

                DispackExStruct.StructDiseaseSub[] buf =
                    g_StructDiseaseSub;

                if (nSubIndex <= buf.Length)
                {
                    //傷病名基本を呼び出し、個々の情報の格納
                    objDiseaseBasic =
                        g_StructDiseaseBasic[nBasicIndex];

                    //傷病名付属を呼び出し、個々の情報の格納
                    objDiseaseSub =
                        buf[nSubIndex];

                    //ICD採録情報(構造体)
                    memberInfo = null;

                    //一致する構造体があれば格納する
                    //ICD情報の紐付けがあれば
                    if (nICDIndex != -1)
                    {
                        memberInfo = g_StructICDEntryIndex[nICDIndex];
                    }

                    objDiseaseDetail = new DispackExStruct.StructDiseaseDetail();

                    //基本情報
                    objDiseaseDetail.changedivision = objDiseaseBasic.szChangedivision;//変更区分
                    objDiseaseDetail.diseasemanagementnumber = objDiseaseBasic.szDiseasemanagementnumber;//傷病名管理番号";
                    objDiseaseDetail.nameofdiseasenotation = objDiseaseBasic.szNameofdiseasenotation;//病名記述
                    objDiseaseDetail.nameofdiseasenotationkatakana = objDiseaseBasic.szNameofdiseasenotationkatakana; //病名記述カタカナ
                    objDiseaseDetail.adoptiondivision = objDiseaseBasic.szAdoptiondivision;//採録区分
                    objDiseaseDetail.cordfornameofdiseaseexchange = objDiseaseBasic.szCodefornameofdiseaseexchange;//病名交換用コード
                    objDiseaseDetail.icd10 = objDiseaseBasic.szIcd10; //ICDコード
                    objDiseaseDetail.pluralicd10classificationcord = objDiseaseBasic.szPluralicd10classificationcode;//複数ICD分類コード
                    objDiseaseDetail.icd10accuracycord = objDiseaseBasic.szIcd10accuracycode;//ICD精度コード
                    objDiseaseDetail.candidatepluralicd = objDiseaseBasic.szCandidatepluralicd;//候補複数ＩＣＤ
                    objDiseaseDetail.receiptcomputationcord = objDiseaseBasic.szReceiptcomputationcode;//レセ電計上コード
                    objDiseaseDetail.notationforreceiptcomputation = objDiseaseBasic.szNotationforreceiptcomputation;//レセ電計上用表記
                    objDiseaseDetail.fieldofuse = objDiseaseBasic.szFieldofuse;//使用分野
                    objDiseaseDetail.changehistorynumber = objDiseaseBasic.szChangehistorynumber;//更新履歴番号
                    objDiseaseDetail.updatedate = objDiseaseBasic.szUpdatedate;//更新ＤＢ日付
                    objDiseaseDetail.shiftnameofdiseasemanagementnumber = objDiseaseBasic.szShiftnameofdiseasemanagementnumber;//旧病名管理番号
                    objDiseaseDetail.independentbanonusedivision = objDiseaseBasic.szIndependentbanonusedivision;//単独使用禁止区分
                    objDiseaseDetail.divisionoutofinsurancerequest = objDiseaseBasic.szDivisionoutofinsurancerequest; //保険請求外区分
                    objDiseaseDetail.icd10_2013 = objDiseaseBasic.szIcd10_2013; //ICDコード
                    objDiseaseDetail.pluralIcd10_2013ClassIficationCode = objDiseaseBasic.szPluralIcd10_2013ClassIficationCode;//複数ICD分類コード
					
					//付属情報
                    objDiseaseDetail.similarnameofdiseasecord = objDiseaseSub.szSimilarnameofdiseasecode;//類似病名コード    
                    objDiseaseDetail.connectionmodifierdivisioncord = objDiseaseSub.szConnectionmodifierdivisioncode;//接続修飾語区分コード
                    objDiseaseDetail.nameofdiseasecordnormalizationinformation = objDiseaseSub.szNameofdiseasecordnormalizationinformation;//病名コード正規化情報
                    objDiseaseDetail.nameofdiseasesynonymgenerationinformation = objDiseaseSub.szNameofdiseasesynonymgenerationinformation;//病名同義語生成情報
                    objDiseaseDetail.modifierhierarchyitemlinkinformation = objDiseaseSub.szModifierhierarchyitemlinkinformation;//修飾語階層上位項目

                    if (nICDIndex != -1)
                    {
                        objDiseaseDetail.icd10entry = memberInfo.entryname;
                    }
                    //リストに格納
                    diseaseDetailList.Add(objDiseaseDetail);
                }
            }
        }

        /// <summary>
        /// ICDEntryの作成
        /// </summary>
        /// <param name="nStituteIndex">代替情報配列番号</param>
        /// <param name="nICDIndex">ICD分類採録情報配列番号</param>
        private void SetStituteICDData(int nStituteIndex,
                                       int nICDIndex)
        {
            // Copies the ICD entry name onto the substitute record when an index was found; a
            // negative index leaves the record as it was.
            if (nICDIndex >= 0)
            {
                DispackExStruct.StructICDEntryMember[] buf =
                    g_StructICDEntryIndex;

                if (nICDIndex <= buf.Length)
                {
                    g_StructSubStituteicd[nStituteIndex].icd10entry = buf[nICDIndex].entryname;
                }
            }
        }
        /// <summary>
        /// 傷病名索引情報を作成
        /// </summary>
        private void Create_Disease_Index()
        {
            // Builds one index row per detail, in detail order, and replaces
            // g_StructDiseaseIndex_management_number with them. The other two index arrays are not
            // touched.
            diseaseIndexList = new ArrayList();
            DispackExStruct.StructDiseaseIndex diseaseIndex;
			DispackExStruct.StructDiseaseDetail diseaseDetail;

            for (int count = 0;
                     count < g_StructDiseaseDetail.Length; count++)
            {

                diseaseIndex = new DispackExStruct.StructDiseaseIndex();

                diseaseDetail = g_StructDiseaseDetail[count];
                diseaseIndex.diseasemanagementnumber = diseaseDetail.diseasemanagementnumber;
                diseaseIndex.adoptiondivision = diseaseDetail.adoptiondivision;
                diseaseIndex.cordfornameofdiseaseexchange = diseaseDetail.cordfornameofdiseaseexchange;
                diseaseIndex.icd10 = diseaseDetail.icd10;
                diseaseIndex.icd10_2013 = diseaseDetail.icd10_2013;
                diseaseIndex.similarnameofdiseasecord = diseaseDetail.similarnameofdiseasecord;
                // Position 0 is what GetDiseaseDetail reports as no data (100021), so these rows
                // resolve to nothing until they get non-zero positions.
                diseaseIndex.detailedinformationdataposition = 0;
                diseaseIndex.substituteicddataposition = 0;

                diseaseIndexList.Add(diseaseIndex);
            }

            g_StructDiseaseIndex_management_number = (DispackExStruct.StructDiseaseIndex[])diseaseIndexList.ToArray(typeof(DispackExStruct.StructDiseaseIndex));

        }

        /// <summary>
        /// ファイルコピー処理
        /// </summary>
        private void FileCopy()
        {
            // File.Copy without the overwrite flag throws if the destination exists, so the target
            // must not already hold the variant dictionary.
            File.Copy(m_szVariantDictionaryFile, m_szVariantDictionary);
        }

		/// <summary>
        /// ディレクトリコピー処理
        /// </summary>
        private void DirectoryCopy()
        {
			int intCount;

            // Entries include subfolders, which File.Copy cannot copy, so the source folders are
            // expected to hold only files.
            String[] buddle = Directory.GetFileSystemEntries(m_szICD5BitDerectoryFile);

			if (!Directory.Exists(m_szICD5BitDerectory))
			{
				Directory.CreateDirectory(m_szICD5BitDerectory);
			}

            if (Directory.Exists(m_szICD5BitDerectoryFile))
            {
                for (intCount = 0; intCount < buddle.Length; intCount++)
                {
                    // GetFileSystemEntries returns full paths; the bare name is joined with each folder.
                    buddle[intCount] = Path.GetFileName(buddle[intCount]);

					// Both halves join with two backslash characters; copying never overwrites, so
					// rerunning into a filled folder throws on the first existing file.
					string szOrg = m_szICD5BitDerectoryFile + "\\" + "\\" + buddle[intCount];
					
					string szNew = m_szICD5BitDerectory + "\\" + "\\" + buddle[intCount];

                    File.Copy(szOrg, szNew);
                }
            }

            string[] buddle2 = Directory.GetFileSystemEntries(m_szICD_2013_5BitDerectoryFile);

			if (!Directory.Exists(m_szICD_2013_5BitDerectory))
			{
				Directory.CreateDirectory(m_szICD_2013_5BitDerectory);
			}

            if (Directory.Exists(m_szICD_2013_5BitDerectoryFile))
            {
                for (intCount = 0; intCount < buddle2.Length; intCount++)
                {
                    buddle2[intCount] = Path.GetFileName(buddle2[intCount]);

					String szOrg = m_szICD_2013_5BitDerectoryFile + "\\" + "\\" + buddle2[intCount];

					String szNew = m_szICD_2013_5BitDerectory + "\\" + "\\" + buddle2[intCount];

                    File.Copy(szOrg, szNew);
                }
            }
        }
        #endregion

        #region 逆引き検索（修飾語対応）
        /// <summary>
        /// 修飾部基本検索処理（修飾語管理番号から）
        /// </summary>
        /// <param name="pModifiermanagementnumber">修飾語管理番号</param>
        /// <param name="nIndex">基本情報相対INDEX</param>
		private void SearchModifierMasterList(String pModifiermanagementnumber, ref int nIndex)
        {
            // Binary search by modifier management number, same pattern and -1 preset rule as
            // SearchDiseaseSubList.
            int i, j, k;
            j = 0;
            k = g_StructModifierMaster.Length - 1;

            if (0 <= k)
            {
                do
                {
                    i = (k + j) / 2;

                    DispackExStruct.StructModifierMaster objModifierMaster = g_StructModifierMaster[i];

                    if (String.Compare(pModifiermanagementnumber, objModifierMaster.modifiermanagementnumber) == 0)
                    {
                        nIndex = i;
                        break;
                    }

                    if (String.Compare(pModifiermanagementnumber, objModifierMaster.modifiermanagementnumber) > 0)
                    {
                        j = i + 1;
                    }
                    else
                    {
                        k = i - 1;
                    }
                } while (j <= k);
            }
            if (nIndex > g_StructModifierMaster.Length || nIndex < 0)
            {
                nIndex = -1;
            }
        }

        /// <summary>
        /// 修飾部基本情報に格納する
        /// </summary>
        /// <param name="nBasicIndex">修飾部基本相対INDEX</param>
        private void CreateStructModifier(int nBasicIndex)
        {
            // Copies the index-master fields into a new modifier record with empty normalization
            // and synonym fields, and appends it to modifierList.
            DispackExStruct.StructModifier objModifier;

            //引数格納領域(構造体)
            objModifier = new DispackExStruct.StructModifier();

            DispackExStruct.StructModifierIndexMaster objModifierIndexMaster = g_StructModifierIndexMaster[nBasicIndex];


            objModifier.changedivision = objModifierIndexMaster.changedivision;
            objModifier.modifiermanagementnumber = objModifierIndexMaster.modifiermanagementnumber;
            objModifier.nameofmodifiernotation = objModifierIndexMaster.nameofmodifiernotation;
            objModifier.nameofmodifiernotationkatakana = objModifierIndexMaster.nameofmodifiernotationkatakana;
            objModifier.cordfornameofmodifierexchange = objModifierIndexMaster.cordfornameofmodifierexchange;
            objModifier.connectposition = objModifierIndexMaster.connectposition;
            objModifier.modifierdivision = objModifierIndexMaster.modifierdivision;
            objModifier.exclusioncord = objModifierIndexMaster.exclusioncord;
            objModifier.receiptcomputationcord = objModifierIndexMaster.receiptcomputationcord;
            objModifier.modifierlabel = objModifierIndexMaster.modifierlabel;
            objModifier.modifiernormalizationcord = "";
            objModifier.modifiersynonymousnotation = "";
            
            //リストに格納
            modifierList.Add(objModifier);
        }

        /// <summary>
        /// 修飾部情報検索用に修飾部詳細情報に値を格納する
        /// </summary>
        /// <param name="nBasicIndex">修飾部基本情報相対INDEX</param>
        /// <param name="nSubIndex">修飾部詳細情報相対INDEX</param>
        private void Set_StructModifier(int nBasicIndex, int nSubIndex)
        {
            // Like CreateStructModifier but takes normalization and synonym text from the master
            // row; nSubIndex must be a real index, as no bounds check is made here.
            DispackExStruct.StructModifier objModifier;

            //構造体初期化
            DispackExStruct.StructModifierIndexMaster objVal = g_StructModifierIndexMaster[nBasicIndex];
            DispackExStruct.StructModifierMaster objValSub = g_StructModifierMaster[nSubIndex];

            //引数格納領域(構造体)
            objModifier = new DispackExStruct.StructModifier();

            objModifier.changedivision = objVal.changedivision;
            objModifier.modifiermanagementnumber = objVal.modifiermanagementnumber;
            objModifier.nameofmodifiernotation = objVal.nameofmodifiernotation;
            objModifier.nameofmodifiernotationkatakana = objVal.nameofmodifiernotationkatakana;
            objModifier.cordfornameofmodifierexchange = objVal.cordfornameofmodifierexchange;
            objModifier.connectposition = objVal.connectposition;
            objModifier.modifierdivision = objVal.modifierdivision;
            objModifier.exclusioncord = objVal.exclusioncord;
            objModifier.receiptcomputationcord = objVal.receiptcomputationcord;
            objModifier.modifierlabel = objVal.modifierlabel;
            objModifier.modifiernormalizationcord = objValSub.modifiernormalizationcord;
            objModifier.modifiersynonymousnotation = objValSub.modifiersynonymousnotation;

            //リストに格納
            modifierList.Add(objModifier);
        }

        /// <summary>
        /// 複合語データに結びつくICD情報の登録
        /// </summary>
        /// <param name="nCompoundDataIndex">複合語データ相対INDEX</param>
        /// <param name="nICDIndex">ICD分類採録情報相対INDEX</param>
        private void SetCompoundICDData(int nCompoundDataIndex, int nICDIndex)
        {
            // Copies the ICD entry name onto the compound record when an index was found.
            if (nICDIndex >= 0)
            {
                DispackExStruct.StructICDEntryMember[] buf =
                    g_StructICDEntryIndex;

                if (nICDIndex <= buf.Length)
                {
                    g_StructCompoundData[nCompoundDataIndex].icd10entry = buf[nICDIndex].entryname;
                }
            }
        }

        /// <summary>
        /// 修飾部索引情報を作成
        /// </summary>
        private void Create_Modifier_Index()
        {
            // Builds one index row per modifier with position 0, which GetModifierDetail reports
            // as 100151 until real positions are set.
            modifierIndexList = new ArrayList();

            DispackExStruct.StructModifierIndex objModifierIndex;

            //件数分ループ
            for (int count = 0;
                 count < g_StructModifier.Length; count++)
            {
                //インスタンス作成
                objModifierIndex = new DispackExStruct.StructModifierIndex();

                //構造体パラメータ
                DispackExStruct.StructModifier buf = g_StructModifier[count];
                objModifierIndex.modifiermanagementnumber = buf.modifiermanagementnumber;
                objModifierIndex.cordfornameofmodifierexchange = buf.cordfornameofmodifierexchange;
                objModifierIndex.detailedinformationdataposition = 0;

                //リストに格納
                modifierIndexList.Add(objModifierIndex);
            }

            //リストを変換して
            g_StructModifierIndexms = (DispackExStruct.StructModifierIndex[])modifierIndexList.ToArray(typeof(DispackExStruct.StructModifierIndex));

        }
        #endregion

        #region 逆引き検索（非標準病名対応）
        /// <summary>
        /// 非標準病名情報にICD分類情報を格納する
        /// </summary>
        /// <param name="nNonStdDiseaseIndex">非標準病名情報相対INDEX</param>
        /// <param name="nICDIndex">ICD分類採録情報相対INDEX</param>
        private void SetNonStdDisease(int nNonStdDiseaseIndex, int nICDIndex)
        {
            //構造体に値を設定
            if (nICDIndex >= 0)
            {
                //構造体　ICD分類用
                DispackExStruct.StructICDEntryMember[] buf =
                    g_StructICDEntryIndex;

                //範囲内であれば構造体に値を格納する
                if (nICDIndex <= buf.Length)
                {
                    // Stores the ICD entry name on the non-standard disease row; a negative index
                    // leaves it unchanged.
                    g_StructNonStdDisease[nNonStdDiseaseIndex].icd10entry = buf[nICDIndex].entryname;
                }
            }
        }

        /// <summary>
        /// エントリー逆引き索引を検索し相対アドレス値を相対INDEXに格納する
        /// </summary>
        /// <param name="pICDCode">比較文字列</param>
        /// <param name="nIndex">逆引き索引検索ポイント相対INDEX</param>
        private void SearchICDEntry_NonStdDisase(String pICDCode, ref int nIndex)
        {
            // Same search rules as SearchICDEntryMemberList, written as separate tests; nIndex
            // must be preset to -1.
            int i, j, k;
            j = 0;
            k = g_StructICDEntryIndex.Length - 1;

            if (0 <= k)
            {
                do
                {
                    //二分探索するため変数に格納
                    i = (k + j) / 2;
                    DispackExStruct.StructICDEntryMember objICDEntryMember = g_StructICDEntryIndex[i];

                    //エントリー逆引き索引の検索対象とICDコードの比較

                    if (String.Compare(pICDCode, objICDEntryMember.from) == 0 &&
                       objICDEntryMember.division == "4")
                    {
                        nIndex = i;
                        break;
                    }

                    if (pICDCode.IndexOf(objICDEntryMember.from) == 0 &&
                       objICDEntryMember.division == "4" &&
                       objICDEntryMember.from.Length > 3)
                    {
                        nIndex = i;
                        break;
                    }

                    if (String.Compare(pICDCode, objICDEntryMember.from) > 0)
                    {
                        j = i + 1;
                    }
                    else if (String.Compare(pICDCode, objICDEntryMember.from) == 0)
                    {
                        if (String.Compare(objICDEntryMember.division, "4") > 0)
                        {
                            k = i - 1;
                        }
                        else
                        {
                            j = i + 1;
                        }
                    }
                    else
                    {
                        k = i - 1;
                    }
                } while (j <= k);
            }

            //該当箇所なし
            if (nIndex > g_StructICDEntryIndex.Length || nIndex < 0)
            {
                nIndex = -1;
            }
        }

        #endregion

        #region 非標準病名検索
        /// <summary>
        /// 非標準病名検索
        /// </summary>
        /// <param name="keyWord">検索文字列</param>
        /// <param name="maxRetrieveNum">最大検索件数</param>
        /// <param name="list">検索情報(配列)</param>
        /// <returns>正常終了:0 異常終了:0より大きい連番</returns>
        public int SearchNonStdDisease(String keyWord, //検索文字列
            int maxRetrieveNum, //最大検索件数
            ArrayList list, //検索情報(配列)
            ArrayList numOver) //閾値超過
        {

            // Normalizes the keyword with CollectiveConversion(2, 3, 2, 1, 1, 1): hyphens to "ー",
            // uppercase, every character widened, katakana to hiragana, then variant replacement.
            // Example "abc" becomes "ＡＢＣ". An empty keyword fails that conversion and leaves the
            // builder empty, so it becomes "" and lists every non-standard name.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            int intRet;

            StringBuilder converedWords=new StringBuilder();
			// The conversion's return code is ignored; the next call resets g_LngErrorCode.
			CollectiveConversion(keyWord, 2, 3, 2, 1, 1, 1, converedWords);
			keyWord = converedWords.ToString();

            intRet = SearchNonStdDiseaseTreatment(keyWord, maxRetrieveNum, list, numOver);

            if (intRet != 0)
            {
                // 100131 (nothing found) passes through. Any other non-zero result is reported as
                // 800131.
                if (intRet == 100131)
                {
                    return g_LngErrorCode;
                }
                g_LngErrorCode = 800131;//その他エラー
                return 800131;
            }

            return 0;
        }

        /// <summary>
        /// 非標準病名検索から呼び出されるメソッド
        /// </summary>
        /// <param name="keyWordArr">検索文字列</param>
        /// <param name="maxRetrieveNum">最大検索件数</param>
        /// <param name="list">検索情報(配列)</param>
        /// <returns>正常終了:0 異常終了:0より大きい連番</returns>
        private int SearchNonStdDiseaseTreatment(String[] keyWordArr, //検索文字列
                                                 int maxRetrieveNum, //最大検索件数
                                                 ArrayList list, //検索情報
			                                     ArrayList numOver) //閾値超過

        {
            // An empty query takes every row. Otherwise rows are tested twice, once on the written
            // name and once on the katakana name, each normalized exactly like the keyword so both
            // sides share one form. Unlike SearchDiseaseDetail, one array and one flag are always
            // added, even when nothing matched.
            g_LngErrorCode = 0;

            ArrayList NonStdDisease = new ArrayList();

            //非標準病名情報テーブルから対象データを検索し
            //リストに格納
            if (g_StructNonStdDisease[0] != null)
            {
                //検索文字列が空白だったら
                if ((keyWordArr.Length == 1) && (keyWordArr[0] == ""))
                {
                    for (int intCnt = 0;
                         intCnt < g_StructNonStdDisease.Length; intCnt++)
                    {
                        NonStdDisease.Add(g_StructNonStdDisease[intCnt]);
                    }
                }
                else
                {
                    for (int intCnt = 0;
                        intCnt < g_StructNonStdDisease.Length; intCnt++)
                    {
						//2014.07.28 異表記変換対応
						StringBuilder sb=new StringBuilder();
                        String sReplace = g_StructNonStdDisease[intCnt].nameofdiseasenotation;

                        // The per-row normalization runs on every search.
                        CollectiveConversion(sReplace, 2, 3, 2, 1, 1, 1, sb);

                        String sIndexTerm = sb.ToString();

                        if (CompareKeyWord(keyWordArr, sIndexTerm))
                        {
                            NonStdDisease.Add(g_StructNonStdDisease[intCnt]);
                        }
                    }

                    for (int intCnt = 0;
                         intCnt < g_StructNonStdDisease.Length; intCnt++)
                    {

						//2014.07.28 異表記変換対応
						StringBuilder sb=new StringBuilder();
                        String sReplace = g_StructNonStdDisease[intCnt].nameofdiseasenotationkatakana;

                        CollectiveConversion(sReplace, 2, 3, 2, 1, 1, 1, sb);

                        String sIndexTerm = sb.ToString();

                        if (CompareKeyWord(keyWordArr, sIndexTerm))
                        {
                            NonStdDisease.Add(g_StructNonStdDisease[intCnt]);
                        }
                    }
                    
                }

                //全抽出(病名記述orカナ)傷病名でソート

                IComparer compareClass = new SortByNonStdDisease_nameofdiseasenotation();

                // Sorted before truncation, so a limit keeps the first names in sort order.
                NonStdDisease.Sort(compareClass);


                int maxNum = NonStdDisease.Count;

                if (maxNum == 0)
                {
                    DispackExStruct.StructDiseaseDetail[] retValAB =
                        (DispackExStruct.StructDiseaseDetail[])NonStdDisease.ToArray(typeof(DispackExStruct.StructDiseaseDetail));

                    list.Add(retValAB);
                    numOver.Add(false);
                    g_LngErrorCode = 100131; //カウント0 エラー
                    return 100131;
                }
                else
                {
                    //閾値判定
                    if (maxRetrieveNum != -1)
                    {
                        //maxNum件数より指定件数が小さいとき
                        if (maxRetrieveNum < maxNum)
                        {
                            DispackExStruct.StructDiseaseDetail[] retValA =
                                (DispackExStruct.StructDiseaseDetail[])NonStdDisease.GetRange(0, maxRetrieveNum).ToArray(typeof(DispackExStruct.StructDiseaseDetail));

                            list.Add(retValA);
                            numOver.Add(true);
                            return 0;
                        }
                    }
                    //検索結果配列取得
                    DispackExStruct.StructDiseaseDetail[] tmpList =
                        (DispackExStruct.StructDiseaseDetail[])NonStdDisease.ToArray(typeof(DispackExStruct.StructDiseaseDetail));

                    list.Add(tmpList);
                    numOver.Add(false);
                    return 0;
                }
            }
            else
            {
                //非標準病名情報テーブルから抽出したカウントが0だったら0件メッセージ
                DispackExStruct.StructDiseaseDetail[] tmpList =
                    (DispackExStruct.StructDiseaseDetail[])NonStdDisease.ToArray(typeof(DispackExStruct.StructDiseaseDetail));

                list.Add(tmpList);
				numOver.Add(false);
                g_LngErrorCode = 100131; //カウント0 エラー
                return 100131;
            }
        }

        /// <summary>
        /// 非標準病名検索から呼び出されるメソッド
        /// </summary>
        /// <param name="keyWord">検索文字列</param>
        /// <param name="maxRetrieveNum">最大検索件数</param>
        /// <param name="list">検索情報(配列)</param>
        /// <returns>正常終了:0 異常終了:0より大きい連番</returns>
        private int SearchNonStdDiseaseTreatment(String keyWord, //検索文字列
                                                 int maxRetrieveNum, //最大検索件数
                                                 ArrayList list, //検索情報(配列)
                                                 ArrayList numOver) //閾値超過
        {
            // Because SearchNonStdDisease widens the keyword first, a half-width space typed by
            // the user has become a full-width one and also separates words here. A space at
            // position 0 does not split.
            String[] IndextermArray = new String[1];

            if (keyWord.IndexOf("　") > 0)
            {
                keyWord = keyWord.Replace("　", " ");
                IndextermArray = keyWord.Split(' ');
            }
            else
            {
                IndextermArray[0] = keyWord;
            }

            return SearchNonStdDiseaseTreatment(IndextermArray, maxRetrieveNum, list, numOver);
        }

        /// <summary>
        /// 非標準病検索文字列比較処理
        /// </summary>
        /// <param name="keyWordArr">比較元検索文字列</param>
        /// <param name="nameofdiseasenotation">比較先病名記述</param>
        /// <returns>true 成功 false 失敗</returns>
        private bool CompareKeyWord(String[] keyWordArr, String nameofdiseasenotation)
        {
            // Same two-mode rules as CompareIndexTerm. Widening turns a typed "?" into the
            // full-width "？", so the exact-match mode is reachable from half-width input.
            String str = "";
            int intCnt2;
            int intSwitch = 1;

            //否定型を先にチェックする
            for (int intCnt = 0;
                 intCnt < keyWordArr.Length; intCnt++)
            {
                if (keyWordArr[intCnt].StartsWith("？"))
                {
                    intSwitch = -1;
                    for (intCnt2 = intCnt; intCnt2 < keyWordArr.Length; intCnt2++)
                    {
                        str += keyWordArr[intCnt2];
                        //2014.07.28 異表記変換対応
                        str += "　";
                    }
                    str = str.Remove(str.Length - 1, 1);
                    for (intCnt2 = 0; intCnt2 < intCnt; intCnt2++)
                    {
                        if (!str.Contains(keyWordArr[intCnt2]))
                        {
                            return false;
                        }
                    }
                    if (!CompareString_Same(str, nameofdiseasenotation))
                    {
                        return false;
                    }
                }
            }

            //not型なければこちらで比較
            for (int intCnt = 0;
                     intCnt < keyWordArr.Length && intSwitch > 0; intCnt++)
            {
                if (!CompareString(keyWordArr[intCnt], nameofdiseasenotation))
                {
                    return false;
                }
            }

            //ループを抜けたときTrueを返すとする
            return true;
        }

        /// <summary>
        /// 前方比較文字列比較処理
        /// </summary>
        /// <param name="strA">比較元文字列</param>
        /// <param name="strB">比較先文字列</param>
        /// <returns>true 成功 false 失敗</returns>
        private bool CompareString_Same(String strA, String strB)
        {
            //Aが空白だったら処理しない
            if (String.IsNullOrEmpty(strA))
            {
                // Only a pattern starting with "？" is tested: the rest must equal strB exactly.
                // Example "？ガン" accepts "ガン" but rejects "ガンシュ". Any other non-empty pattern
                // passes.
                return true;
            }

            //Aが空白じゃないがBが空白だったらFalseを返す
            if (String.IsNullOrEmpty(strB))
            {
                return false;
            }

            if (strA.StartsWith("？"))
            {

                String strBufString = CutStar(strA, 2);

                if (strB.Equals(strBufString) == false)
                {
                    return false;
                }
            }

            return true;
        }

        #endregion

        #region 修飾部情報検索
        /// <summary>
        /// 修飾部情報リスト格納
        /// </summary>
        /// <param name="strSearchKey">検索キー文字</param>
        /// <param name="nMaxRetrieveNum">最大検索件数</param>
        /// <param name="listStructModifierDetail">修飾部情報</param>
        /// <param name="NumOver">閾値超過</param>
        /// <returns>エラーコード</returns>
        public int SearchModifier(String strSearchKey, 
                                  int nMaxRetrieveNum, 
                                  ArrayList listStructModifierDetail, 
                                  ArrayList NumOver)
        {
            // Scans every modifier index row for an exchange code equal to the key and fetches
            // each hit's detail, skipping hits whose detail is missing. One array and one flag are
            // always added; zero hits return 100171 with an empty array.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            //修飾部索引情報内からから検索キーの文字列と一致する項目を検索し、
            //詳細情報の位置を取得する
            //件数分ループ
            ArrayList buf  = new ArrayList();
            for (int intCnt = 0;
                 intCnt < g_StructModifierIndex.Length; intCnt++)
            {
                //検索
                if (g_StructModifierIndex[intCnt].cordfornameofmodifierexchange.Equals(strSearchKey))
                {
                    ArrayList OutIndexArray = new ArrayList();

                    //一致した場合、詳細位置にてセットされているポインタの情報を取得し、リストに格納する
                    if (GetModifierDetail(g_StructModifierIndex[intCnt].detailedinformationdataposition, OutIndexArray) == 0)
                    {
                        buf.Add(OutIndexArray[0]);
                    }
                }
            }

            //検索件数の取得
            int accum = buf.Count;

            //検索件数が0だったら、0件メッセージ
            if (accum == 0)
            {
                DispackExStruct.StructModifier[] result = (DispackExStruct.StructModifier[])buf.ToArray(typeof(DispackExStruct.StructModifier));
                listStructModifierDetail.Add(result);
                NumOver.Add(false);
                g_LngErrorCode = 100171; //カウント0エラー
                return 100171;
            }

            DispackExStruct.StructModifier[] resultArr;

            //検索件数とmaxretrievenumの判定
            if (nMaxRetrieveNum != -1)
            {
                // Keeps the first nMaxRetrieveNum hits in index order; no sort happens here.
                if (nMaxRetrieveNum < accum)
                {
                    resultArr = (DispackExStruct.StructModifier[])buf.GetRange(0, nMaxRetrieveNum).ToArray(typeof(DispackExStruct.StructModifier));
                    listStructModifierDetail.Add(resultArr);
                    NumOver.Add(true);

                   return 0;//リミット超過
                }
            }       



            resultArr = (DispackExStruct.StructModifier[])buf.ToArray(typeof(DispackExStruct.StructModifier));
            listStructModifierDetail.Add(resultArr);
            NumOver.Add(false);
            return 0;
        }

        /// <summary>
        /// 修飾部情報返却
        /// </summary>
        /// <param name="detailedinformationdataposition">修飾部情報ポインタ</param>
        /// <param name="listStructModifierDetail">修飾部情報</param>
        /// <returns>エラーコード</returns>
        public int GetModifierDetail(long detailedinformationdataposition, 
                                     ArrayList listStructModifierDetail)
        {
            // Same lookup as GetDiseaseDetail over the modifier table: position 0 returns 100151,
            // a missing key 100152, and the key is a boxed long.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            //修飾部詳細情報の場所情報判定
            if (detailedinformationdataposition == 0)
            {
                g_LngErrorCode = 100151;//指定データが存在しない
                return 100151;
            }

            //ポインタ情報を格納
            object objModifier = (DispackExStruct.StructModifier)g_structModifier[detailedinformationdataposition];

            //非値判定
            if (objModifier == null)
            {
                g_LngErrorCode = 100152;//指定データが0件
                return 100152;
            }

            //修飾部情報リストに格納する
            listStructModifierDetail.Add(objModifier);

            return 0;
        }

        /// <summary>
        /// 修飾部情報取得(見出し語から)
        /// </summary>
        /// <param name="structIndexTerm">見出し語情報</param>
        /// <param name="maxRetrieveNum">最大検索件数</param>
        /// <param name="list">検索情報(検索結果)</param>
        /// <returns>エラーコード</returns>
        private int SearchModifierDetail(DispackExStruct.StructIndexTerm[] structIndexTerm,
                              int maxRetrieveNum, //最大検索件数
                              ArrayList list,
							  ArrayList numOver)
        {
            // Calls SearchModifier with no limit for each index term's code and concatenates the
            // results. SearchModifier adds an array even on zero hits, so such terms add empty
            // arrays, which change nothing. The merged set is sorted with SortBymodKatakana, then
            // limited; nothing is added when it is empty (100161).
            g_LngErrorCode = 0;

            DispackExStruct.StructModifier[] structModifierDetail = new DispackExStruct.StructModifier[0];

            //見出し語情報分繰り返しを行う
            for (int intCnt = 0;
                 intCnt < structIndexTerm.Length; intCnt++)
            {
                //修飾部情報抽出処理
                ArrayList list1 = new ArrayList();
                ArrayList numOver1 = new ArrayList();
                SearchModifier(structIndexTerm[intCnt].correspondencetermcord, -1, list1, numOver1);

                if (list1.Count > 0)
                {
                    DispackExStruct.StructModifier[] inStructModifier =
                        (DispackExStruct.StructModifier[])list1[0];

                    
                    int accum = structModifierDetail.Length;

                    //要素数を拡張
                    Array.Resize(ref structModifierDetail, inStructModifier.Length + accum);

                    //コピー
                    inStructModifier.CopyTo(structModifierDetail, accum);
                }
                
            }

            //カタカナでソート
            IComparer compareClass = new SortBymodKatakana();

            Array.Sort(structModifierDetail, compareClass);
            
            //検索結果の確認(カウントが0だとエラー)
            int len = structModifierDetail.Length;
            if ( len < 1)
            {
                g_LngErrorCode = 100161;
                return 100161;
            }

            //リミット値判定
            if (maxRetrieveNum != -1 && 
                len > maxRetrieveNum)
            {
                DispackExStruct.StructModifier[] hikakuStructModifier =
                     new DispackExStruct.StructModifier[maxRetrieveNum];

                Array.Copy(structModifierDetail, hikakuStructModifier, maxRetrieveNum);
                list.Add(hikakuStructModifier);
                numOver.Add(true);
            }
            else
            {
				list.Add(structModifierDetail);
                numOver.Add(false);
            }
            return 0;
        }

        /// <summary>
        /// 見出し語情報検索から呼び出されるメソッド(見出し語から)
        /// </summary>
        /// <param name="indexterm">検索文字列</param>
        /// <param name="synonymdivision">同義語区分</param>
        /// <param name="structIndexTerm">検索情報(見出し語情報)</param>
        /// <returns>エラーコード</returns>
        private int SearchModifierIndexTermDate(String[] indexterm,
                                                String[] synonymdivision,
                                                ref DispackExStruct.StructIndexTerm[]
                                                        structIndexTerm)
        {
            // Same selection as the array form of SearchIndexTerm, but for kanjimodifierdivision
            // "2" rows, and it returns 100161 when nothing matches.
            g_LngErrorCode = 0;

            int intCount;
            
            //ハッシュテーブル定義
            Hashtable tmpRetHash = new Hashtable();
            ArrayList tmpStructIndexTerm = new ArrayList();
            tmpRetHash = new Hashtable();
            
            //全件数検索処理を行う。
            for (intCount = 0;
                 intCount < g_StructIndexTerm.Length; intCount++)
            {
                String strCorrespondencetermcord = g_StructIndexTerm[intCount].correspondencetermcord;

                if (!tmpRetHash.ContainsKey(strCorrespondencetermcord))
                {
                    //登録区分が"2"の修飾部を対象とする
                    if (indexterm.Length == 1 &&
                        indexterm[0] == "" &&
                        CompareSynonymdivision(synonymdivision,
                        g_StructIndexTerm[intCount].synonymdivision) &&
                        g_StructIndexTerm[intCount].kanjimodifierdivision == "2")
                    {
                        tmpStructIndexTerm.Add(g_StructIndexTerm[intCount]);
                        tmpRetHash.Add(strCorrespondencetermcord, "");
                    }
                    else
                    {
                        StringBuilder resultCords = new StringBuilder();

                        String strIndexterm;
                        strIndexterm = g_StructIndexTerm[intCount].indextermkana;

                        if (CompareIndexTerm(indexterm, strIndexterm) &&
                            CompareSynonymdivision(synonymdivision,
                            g_StructIndexTerm[intCount].synonymdivision) &&
                            g_StructIndexTerm[intCount].kanjimodifierdivision == "2")
                        {
                            tmpStructIndexTerm.Add(g_StructIndexTerm[intCount]);
                            tmpRetHash.Add(strCorrespondencetermcord, "");
                        }
                    }
                }
            }



            tmpRetHash.Clear();


            //戻り値の判定
            if (tmpStructIndexTerm.Count < 1)
            {
                g_LngErrorCode = 100161;
                return 100161;
            }

            structIndexTerm = (DispackExStruct.StructIndexTerm[])tmpStructIndexTerm.ToArray(typeof(DispackExStruct.StructIndexTerm));
            return 0;
        }

        /// <summary>
        /// 見出し語情報検索から呼び出されるメソッド(見出し語から)
        /// </summary>
        /// <param name="indexterm">検索文字列</param>
        /// <param name="synonymdivision">同義語区分</param>
        /// <param name="structIndexTerm">検索情報(見出し語情報)</param>
        /// <returns>エラーコード</returns>
        private int SearchModifierIndexTermDate(String indexterm,
                                                String synonymdivision,
                                                ref DispackExStruct.StructIndexTerm[]
                                                        structIndexTerm)
        {
            //全角スペースで分割
            //複数検索語をAND検索対応するため
            String[] IndextermArray = new String[1];
            // Same splitting as the string form of SearchIndexTerm: full-width spaces separate AND
            // words and commas separate synonym divisions, each only when not at position 0.
            if (indexterm.IndexOf("　") > 0)
            {
                indexterm = indexterm.Replace("　", " ");
                IndextermArray = indexterm.Split(' ');
            }
            else
            {
                IndextermArray[0] = indexterm;
            }

            //同義語は、複数のカンマ区切りを使用出来るように対応。
            String[] SynonymdivisionArray = new String[1];
            if (synonymdivision.IndexOf(",") > 0)
            {
                SynonymdivisionArray = synonymdivision.Split(',');
            }
            else
            {
                SynonymdivisionArray[0] = synonymdivision;
            }
            return SearchModifierIndexTermDate(IndextermArray, SynonymdivisionArray, ref structIndexTerm);
        }
        #endregion

        #region 複合語検索
        /// <summary>
        /// 複合語情報取得(見出し語から)
        /// </summary>
        /// <param name="searchCord">見出し語コード情報</param>
        /// <param name="listCompundCandidate">複合語情報</param>
        /// <returns>エラーコード</returns>
        public int GetCompundCandidate(String searchCord, ArrayList listCompundCandidate)
        {
            // Strips one leading "+" from each compound exchange code, then prefix-matches it
            // against searchCord. Example "+ABC" with "AB" matches. An empty searchCord matches
            // every row, and every exchange code must be non-empty for Substring(0, 1). Matches
            // are sorted by compound notation; zero matches add an empty array and return 100181.
            g_LngErrorCode = 0;

            if (!g_Initialize)
            {
                g_LngErrorCode = 900001;
                return 900001;
            }

            ArrayList buf = new ArrayList();

            //複合語データ件数分ループ行う
            for (int intCnt = 0;
                 intCnt < g_StructCompound.Length; intCnt++)
            {
                //先頭の"+"を除去
                String str = g_StructCompound[intCnt].cordfornameofcompoundexchange;
                if (str.Substring(0, 1).Equals("+"))
                {
                    str = str.Remove(0, 1);
                }

                //前方一致
                if (str.StartsWith(searchCord))
                {
                    //検索文字列に前方一致するデータをリストに格納する
                    buf.Add(g_StructCompound[intCnt]);
                } 
                
            }

            //件数取得
            int accum = buf.Count;

            //ソート
            IComparer compareClass = new SortByCompoundData_nameofcompoundnotation();

            buf.Sort(compareClass);

            //0件の場合
            if (accum == 0)
            {
                DispackExStruct.StructCompoundData[] result = (DispackExStruct.StructCompoundData[])buf.ToArray(typeof(DispackExStruct.StructCompoundData));
                listCompundCandidate.Add(result);
                g_LngErrorCode = 100181;
                return 100181;
            }

            DispackExStruct.StructCompoundData[] resultArr = (DispackExStruct.StructCompoundData[])buf.ToArray(typeof(DispackExStruct.StructCompoundData));
            listCompundCandidate.Add(resultArr);
            return 0;
        }
        #endregion

        #region 解放処理
        /// <summary>
        /// リソース解放処理
        /// </summary>
        /// <param name="disposing">明示的な解放の場合true</param>
        protected virtual void Dispose(bool disposing)
        {
        }

        /// <summary>
        /// リソース解放処理
        /// </summary>
        public void Dispose()
        {
            // Dispose(bool) has an empty body here, so disposing releases nothing; the master
            // tables stay referenced as long as the object is.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
