/*
 * Loads the prebuilt master files and answers disease, modifier and substitute queries from them.
 * Initialize checks the settings, reads every .dat file into class-wide arrays and hashtables, and
 * sets g_Initialize. Each public search first checks that flag and resets g_LngErrorCode, so a
 * failed call leaves its code both returned and stored. Keyword searches normalise the query with
 * the same CollectiveConversion arguments used on the stored index terms, so both sides are
 * compared in one form. GetSubstituteCandidate reuses SearchDisease, and
 * SynonymousNotationDevelopment expands bracket notation into alternative names.
 */
using System;
using System.Collections;
using System.IO;
using System.Text;

namespace DisPackEx
{
	public partial class DisAccess
	{
		/// <summary>
		/// 初期化（マスタ読込）
		/// </summary>
		/// <param name="IniFileName">設定情報ファイル名</param>
		/// <returns>エラーコード</returns>
		public int Initialize(String IniFileName)
		{
			g_LngErrorCode = 0;

			//設定情報ファイル及びマスタパス検査
			if (CheckInitMethod(IniFileName) != 0)
			{
				return g_LngErrorCode;
			}

			//傷病名索引情報(交換用コード・管理番号・ICD10の順に並べた3通り)
			DisFileAccess.ReadDiseaseIndexDat((string)htPath[DisCommon.DISEASEINDEX_NAME], ref g_StructDiseaseIndex_management_number, ref g_Version);
			// Clone gives each copy its own array, so the three sorts below reorder their own copy
			// only.
			g_StructDiseaseIndex_cord_for_name_of_disease_exchange = (DispackExStruct.StructDiseaseIndex[])g_StructDiseaseIndex_management_number.Clone();
			g_StructDiseaseIndex_icd10 = (DispackExStruct.StructDiseaseIndex[])g_StructDiseaseIndex_management_number.Clone();
			Array.Sort(g_StructDiseaseIndex_management_number, new SortByDiseaseNo());
			Array.Sort(g_StructDiseaseIndex_cord_for_name_of_disease_exchange, new SortByDiseaseChangeCd());
			Array.Sort(g_StructDiseaseIndex_icd10, new SortByDiseaseICD10());

			//傷病名検索情報
			g_structDiseaseDetail = new Hashtable();
			DisFileAccess.ReadDiseaseDetailIndexDat((string)htPath[DisCommon.DISEASEDETAIL_NAME], g_structDiseaseDetail);

			//見出し語情報
			DisFileAccess.ReadIndexTermDat((string)htPath[DisCommon.INDEXTERM_NAME], ref g_StructIndexTerm);

			//ICD分類情報(2003・2013)
			ArrayList icdEntryMemberList = new ArrayList();
			// Only the first edition's index is sorted with ICDEntryMemberClass after conversion;
			// the 2013 index keeps the order GetStructICDEntry produced.
			DisFileAccess.ReadICDEntryDat((string)htPath[DisCommon.STITUTEICD_NAME], ref icdEntryMemberList);
			GetStructICDEntry(ref icdEntryMemberList, ref g_StructICDEntry, ref g_StructICDEntryIndex);
			Array.Sort(g_StructICDEntryIndex, new ICDEntryMemberClass());

			DisFileAccess.ReadICDEntryDat((string)htPath[DisCommon.STITUTEICD_2013_NAME], ref icdEntryMemberList);
			GetStructICDEntry(ref icdEntryMemberList, ref g_StructICD_2013Entry, ref g_StructICD_2013EntryIndex);

			//異表記変換情報
			DisFileAccess.ReadVariantCharacter((string)htPath[DisCommon.VARIANTCHARACTER_NAME], ref g_StructVariantCharacter);

			//修飾部インデックス情報・修飾部詳細情報
			DisFileAccess.ReadModifierIndex((string)htPath[DisCommon.MODIFIERINDEX_NAME], ref g_StructModifierIndex);
			g_structModifier = new Hashtable();
			DisFileAccess.ReadModifierDetail((string)htPath[DisCommon.MODIFIERDETAIL_NAME], g_structModifier);

			//複合語データ
			DisFileAccess.ReadCompoundData((string)htPath[DisCommon.COMPOUNDDATA_NAME], ref g_StructCompound);

			//非標準病名(傷病名検索情報と同じ形式、指定なしの場合は[0]=null)
			g_StructNonStdDisease = new DispackExStruct.StructDiseaseDetail[1];
			Hashtable htNonStdDisease = new Hashtable();
			// Hashtable enumeration order is unspecified, so the copied records are not in file
			// order.
			if (DisFileAccess.ReadDiseaseDetailIndexDat((string)htPath["非標準病名"], htNonStdDisease) == 0 && htNonStdDisease.Count > 0)
			{
				g_StructNonStdDisease = new DispackExStruct.StructDiseaseDetail[htNonStdDisease.Count];
				htNonStdDisease.Values.CopyTo(g_StructNonStdDisease, 0);
			}

			//見出し語を検索キーと同じ変換で正規化する
			for (int intCnt = 0; intCnt < g_StructIndexTerm.Length; intCnt++)
			{
				StringBuilder sb = new StringBuilder();
				CollectiveConversion(g_StructIndexTerm[intCnt].indexterm, 2, 3, 2, 1, 1, 1, sb);
				g_StructIndexTerm[intCnt].indextermkana = sb.ToString();
			}

			// Set only after every load step has run, which is what the searches check first.
			g_Initialize = true;
			g_LngErrorCode = 0;
			return 0;
		}

		/// <summary>
		/// 病名検索（キーワード）
		/// </summary>
		/// <param name="keyWord">検索文字列</param>
		/// <param name="adoptiondivision">採録区分</param>
		/// <param name="synonymdivision">同義語区分</param>
		/// <param name="maxRetrieveNum">最大検索件数</param>
		/// <param name="list">検索情報(配列)</param>
		/// <param name="numOver">閾値超過</param>
		/// <returns>エラーコード</returns>
		public int SearchDiseaseIndexTerm(String keyWord, String adoptiondivision, String synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			g_LngErrorCode = 0;

			if (!g_Initialize)
			{
				g_LngErrorCode = 900001;
				return 900001;
			}

			//見出し語と同じ変換（半角スペース・*・?も全角になる）
			StringBuilder converedWords = new StringBuilder();
			// Converts the keyword with the same arguments as the stored terms, so stored and
			// queried text match.
			CollectiveConversion(keyWord, 2, 3, 2, 1, 1, 1, converedWords);

			DispackExStruct.StructIndexTerm[] structIndexTerm = new DispackExStruct.StructIndexTerm[0];
			if (SearchIndexTerm(converedWords.ToString(), synonymdivision, ref structIndexTerm) != 0)
			{
				// The index-term search has already stored the error code it returns here.
				return g_LngErrorCode;
			}

			return SearchDiseaseDetail(structIndexTerm, adoptiondivision, maxRetrieveNum, list, numOver);
		}

		/// <summary>
		/// 病名検索（交換用コード・管理番号・ICD10）
		/// </summary>
		/// <param name="kind">1:交換用コード 2:管理番号 3:ICD10 4:ICD10-2013</param>
		/// <param name="searchKey">検索文字列</param>
		/// <param name="icdFlag">1:前方一致 2:完全一致(ICD10のみ)</param>
		/// <param name="adoptiondivision">採録区分</param>
		/// <param name="maxRetrieveNum">最大検索件数</param>
		/// <param name="list">検索情報(配列)</param>
		/// <param name="numOver">閾値超過</param>
		/// <returns>エラーコード</returns>
		public int SearchDisease(String kind, String searchKey, String icdFlag, String adoptiondivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			g_LngErrorCode = 0;

			if (!g_Initialize)
			{
				g_LngErrorCode = 900001;
				return 900001;
			}

			ArrayList arrBlListDisInfomation = new ArrayList();

			switch (kind)
			{
				// Any kind other than "1" to "4" matches no case. The list stays empty and the
				// call ends with 100041.
				case "1": //交換用コード
					SearchDiseaseIndexChange(searchKey, adoptiondivision, ref arrBlListDisInfomation);
					break;
				case "2": //管理番号
					SearchDiseaseIndexNumber(searchKey, adoptiondivision, ref arrBlListDisInfomation);
					break;
				case "3": //ICD10
					// An empty key takes a separate path that searches by icdFlag and
					// adoptiondivision alone.
					if (searchKey == "")
					{
						SearchDiseaseIndexIcd10null(icdFlag, adoptiondivision, arrBlListDisInfomation);
					}
					else
					{
						SearchDiseaseIndexIcd10(searchKey, icdFlag, adoptiondivision, arrBlListDisInfomation);
					}
					break;
				case "4": //ICD10-2013
					if (searchKey == "")
					{
						SearchDiseaseIndexIcd10_2013Null(icdFlag, adoptiondivision, arrBlListDisInfomation);
					}
					else
					{
						SearchDiseaseIndexIcd10_2013(searchKey, icdFlag, adoptiondivision, arrBlListDisInfomation);
					}
					break;
			}

			DispackExStruct.StructDiseaseDetail[] structDiseaseDetail =
				(DispackExStruct.StructDiseaseDetail[])arrBlListDisInfomation.ToArray(typeof(DispackExStruct.StructDiseaseDetail));

			if (structDiseaseDetail.Length < 1)
			{
				g_LngErrorCode = 100041;//検索結果0件
				return 100041;
			}

			//閾値判定
			if (maxRetrieveNum != -1 &&
				structDiseaseDetail.Length > maxRetrieveNum)
			{
				Array.Resize(ref structDiseaseDetail, maxRetrieveNum);
				list.Add(structDiseaseDetail);//検索情報(配列)
				numOver.Add(true);//閾値超過
				return 0;
			}

			list.Add(structDiseaseDetail);//検索情報(配列)
			numOver.Add(false);//閾値超過
			return 0;
		}

		/// <summary>
		/// 修飾語検索（キーワード）
		/// </summary>
		/// <param name="keyWord">検索文字列</param>
		/// <param name="synonymdivision">同義語区分</param>
		/// <param name="maxRetrieveNum">最大検索件数</param>
		/// <param name="list">検索情報(配列)</param>
		/// <param name="numOver">閾値超過</param>
		/// <returns>エラーコード</returns>
		public int SearchModifierIndexTerm(String keyWord, String synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			g_LngErrorCode = 0;

			if (!g_Initialize)
			{
				g_LngErrorCode = 900001;
				return 900001;
			}

			StringBuilder converedWords = new StringBuilder();
			// Uses the same conversion as SearchDiseaseIndexTerm, so modifier terms and keywords
			// are compared in one form.
			CollectiveConversion(keyWord, 2, 3, 2, 1, 1, 1, converedWords);

			DispackExStruct.StructIndexTerm[] structIndexTerm = new DispackExStruct.StructIndexTerm[0];
			if (SearchModifierIndexTermDate(converedWords.ToString(), synonymdivision, ref structIndexTerm) != 0)
			{
				return g_LngErrorCode;
			}

			return SearchModifierDetail(structIndexTerm, maxRetrieveNum, list, numOver);
		}

		/// <summary>
		/// 代替候補取得
		/// </summary>
		/// <param name="strDiseaseNameNo">傷病名管理番号</param>
		/// <param name="adoptiondivision">採録区分</param>
		/// <param name="listSubstituteICDData">代替ICD情報</param>
		/// <param name="listStructDiseaseDetail">代替候補の傷病名検索情報(配列)</param>
		/// <returns>エラーコード</returns>
		public int GetSubstituteCandidate(String strDiseaseNameNo, String adoptiondivision, ArrayList listSubstituteICDData, ArrayList listStructDiseaseDetail)
		{
			g_LngErrorCode = 0;

			if (!g_Initialize)
			{
				g_LngErrorCode = 900001;
				return 900001;
			}

			//傷病名索引情報から代替ICDデータ位置を取得
			long substituteicddataposition = 0;
			// Linear scan that stops at the first entry with this management number.
			for (int intCnt = 0; intCnt < g_StructDiseaseIndex_management_number.Length; intCnt++)
			{
				if (g_StructDiseaseIndex_management_number[intCnt].diseasemanagementnumber == strDiseaseNameNo)
				{
					substituteicddataposition = g_StructDiseaseIndex_management_number[intCnt].substituteicddataposition;
					break;
				}
			}

			// WriteDatFile writes two header strings before any record, so no substitute record
			// starts at offset 0. A value of 0 means no entry matched, or the match holds no
			// substitute position.
			if (substituteicddataposition == 0)
			{
				g_LngErrorCode = 100051;//代替候補なし
				return 100051;
			}

			DispackExStruct.StructSubStituteicdData structSubStituteicdData = new DispackExStruct.StructSubStituteicdData();
			string strIcd10SubstituteCord = "";
			DisFileAccess.ReadSubstituteICDInfoData(substituteicddataposition, (string)htPath[DisCommon.STITUTEICDDATA_NAME],
				ref structSubStituteicdData, ref strIcd10SubstituteCord);

			//代替ICD10コードを持つ傷病名を取得
			ArrayList detailList = new ArrayList();
			ArrayList numOver = new ArrayList();
			// Looks for an exact ICD10 match ("2") with no limit (-1). SearchDisease resets
			// g_LngErrorCode, so it is set again here when the search fails.
			if (SearchDisease("3", strIcd10SubstituteCord, "2", adoptiondivision, -1, detailList, numOver) != 0)
			{
				g_LngErrorCode = 100051;//代替候補なし
				return 100051;
			}

			listSubstituteICDData.Add(structSubStituteicdData);
			// detailList[0] is the whole StructDiseaseDetail array that SearchDisease added, not a
			// single record.
			listStructDiseaseDetail.Add(detailList[0]);
			return 0;
		}

		/// <summary>
		/// 同義表記展開
		/// </summary>
		/// <param name="strDiseaseName">展開元文字列</param>
		/// <param name="listDisName">展開結果</param>
		/// <param name="listError">展開できなかった文字列</param>
		/// <returns>エラーコード</returns>
		private int SynonymousNotationDevelopment(String strDiseaseName, ArrayList listDisName, ArrayList listError)
		{
			g_LngErrorCode = 0;

			if (IsStrEmpty(strDiseaseName) != 0)
			{
				g_LngErrorCode = 300051;
				return 300051;
			}

			//[x]を(x,)に置き換える
			string strDevelopWords = strDiseaseName;
			// On failure listError gets the original input, not the partly rewritten string.
			if (DevelopBracket(ref strDevelopWords) != 0)
			{
				listError.Add(strDiseaseName);
				g_LngErrorCode = 900051;
				return 900051;
			}

			//(a,b)を1組ずつ展開し、括弧がなくなるまで繰り返す
			ArrayList listTmp = new ArrayList();
			listTmp.Add(strDevelopWords);
			int intCnt = 0;
			// intCnt advances only past strings without "(". A replaced string's results are
			// inserted at the same index and checked again, so nested or repeated groups are
			// expanded until none remain.
			while (intCnt < listTmp.Count)
			{
				if (listTmp[intCnt].ToString().IndexOf("(") == -1)
				{
					intCnt++;
					continue;
				}

				ArrayList listNew = new ArrayList();
				if (MakeNewStrCurve(listTmp[intCnt].ToString(), ref listNew) != 0)
				{
					listError.Add(strDiseaseName);
					g_LngErrorCode = 900051;
					return 900051;
				}
				listTmp.RemoveAt(intCnt);
				listTmp.InsertRange(intCnt, listNew);
			}

			// Runs on the fully expanded list before it is added to the caller's listDisName.
			UpdSynonymWord(ref listTmp);
			listDisName.AddRange(listTmp);
			return 0;
		}
	}
}
