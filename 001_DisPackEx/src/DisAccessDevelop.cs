/*
 * Turns raw comma-separated master exports into the binary .dat files that Initialize later reads.
 * DevelopProc reads each source with DisFileAccess.ReadSourceFile and fills the class-wide
 * g_Struct arrays. It sorts them, merges basic rows with their sub rows and ICD lookups, then
 * passes object[] records to DisFileAccess.WriteDatFile. The order of steps follows the data: ICD
 * entries are built before any SearchICDEntryMemberList call. The position arrays returned for the
 * detail, substitute and modifier detail files are read back when the matching index records are
 * written. DevelopICDEntry handles one ICD classification file on its own and is called once for
 * each edition.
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
		/// 展開処理
		/// </summary>
		/// <returns>エラーコード</returns>
		private int DevelopProc()
		{
			// Reads the raw files named by DevelopmentTool, builds the records with the tool helpers
			// and writes every .dat file. The detail files are written before their index files so
			// the real positions can be stored in the index records. Returns 1 when a raw file
			// cannot be read.
			ArrayList list;
			ArrayList records;
			// Holds the 2003 ICD members. GetStructICDEntry then turns them into g_StructICDEntry
			// and g_StructICDEntryIndex, which the later lookups run against.
			ArrayList icdEntryMemberList = new ArrayList();
			long[] positions;
			int intCnt;
			int nSubIndex;
			int nICDIndex;

			//ICD分類情報(2003, 2013)
			if (DevelopICDEntry(m_szICDEntryFile, m_szICDEntry, ref icdEntryMemberList) != 0)
			{
				return 1;
			}
			GetStructICDEntry(ref icdEntryMemberList, ref g_StructICDEntry, ref g_StructICDEntryIndex);

			ArrayList icd2013EntryMemberList = new ArrayList();
			// The 2013 members are only written to their .dat file here. No struct arrays are
			// built from them, so 2013 lookups are not available during development.
			if (DevelopICDEntry(m_szICD_2013EntryFile, m_szICD_2013Entry, ref icd2013EntryMemberList) != 0)
			{
				return 1;
			}

			//傷病名基本情報
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szDisBasicFile, list) != 0)
			{
				return 1;
			}
			// Columns are mapped by fixed position 0 to 19, so every source row needs at least 20
			// fields; a shorter row throws IndexOutOfRangeException while indexing f.
			g_StructDiseaseBasic = new DispackExStruct.StructDiseaseBasic[list.Count];
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				DispackExStruct.StructDiseaseBasic objDiseaseBasic = new DispackExStruct.StructDiseaseBasic();
				objDiseaseBasic.szChangedivision = f[0];
				objDiseaseBasic.szDiseasemanagementnumber = f[1];
				objDiseaseBasic.szNameofdiseasenotation = f[2];
				objDiseaseBasic.szNameofdiseasenotationkatakana = f[3];
				objDiseaseBasic.szAdoptiondivision = f[4];
				objDiseaseBasic.szCodefornameofdiseaseexchange = f[5];
				objDiseaseBasic.szIcd10 = f[6];
				objDiseaseBasic.szPluralicd10classificationcode = f[7];
				objDiseaseBasic.szIcd10accuracycode = f[8];
				objDiseaseBasic.szCandidatepluralicd = f[9];
				objDiseaseBasic.szReceiptcomputationcode = f[10];
				objDiseaseBasic.szNotationforreceiptcomputation = f[11];
				objDiseaseBasic.szFieldofuse = f[12];
				objDiseaseBasic.szChangehistorynumber = f[13];
				objDiseaseBasic.szUpdatedate = f[14];
				objDiseaseBasic.szShiftnameofdiseasemanagementnumber = f[15];
				objDiseaseBasic.szIndependentbanonusedivision = f[16];
				objDiseaseBasic.szDivisionoutofinsurancerequest = f[17];
				objDiseaseBasic.szIcd10_2013 = f[18];
				objDiseaseBasic.szPluralIcd10_2013ClassIficationCode = f[19];
				g_StructDiseaseBasic[intCnt] = objDiseaseBasic;
			}
			// Sorted before the detail loop, which walks the basic rows in this order, so the
			// detail file comes out in DiseaseBasicClass order.
			Array.Sort(g_StructDiseaseBasic, new DiseaseBasicClass());

			//傷病名付属情報
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szDisSubFile, list) != 0)
			{
				return 1;
			}
			g_StructDiseaseSub = new DispackExStruct.StructDiseaseSub[list.Count];
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				DispackExStruct.StructDiseaseSub objDiseaseSub = new DispackExStruct.StructDiseaseSub();
				objDiseaseSub.szDiseaseNameNo = f[0];
				objDiseaseSub.szSimilarnameofdiseasecode = f[1];
				objDiseaseSub.szConnectionmodifierdivisioncode = f[2];
				objDiseaseSub.szNameofdiseasecordnormalizationinformation = f[3];
				objDiseaseSub.szNameofdiseasesynonymgenerationinformation = f[4];
				objDiseaseSub.szModifierhierarchyitemlinkinformation = f[5];
				g_StructDiseaseSub[intCnt] = objDiseaseSub;
			}
			Array.Sort(g_StructDiseaseSub, new DiseaseSubClass());

			//傷病名検索情報の作成
			diseaseDetailList = new ArrayList();
			for (intCnt = 0; intCnt < g_StructDiseaseBasic.Length; intCnt++)
			{
				// -1 is the not-found marker. It stays -1 when no sub row carries this management
				// number or no ICD entry matches szIcd10, and an ICD index of -1 is passed on
				// unchanged.
				nSubIndex = -1;
				SearchDiseaseSubList(g_StructDiseaseBasic[intCnt].szDiseasemanagementnumber, ref nSubIndex);
				nICDIndex = -1;
				SearchICDEntryMemberList(g_StructDiseaseBasic[intCnt].szIcd10, ref nICDIndex);

				if (nSubIndex != -1)
				{
					Set_Disease_Detail(intCnt, nSubIndex, nICDIndex);
				}
				else
				{
					// A basic row without sub information still produces a detail record, so every
					// basic row is represented in diseaseDetailList.
					CreateDiseaseSubToDetail(intCnt, nICDIndex);
				}
			}
			// ToArray with a type needs every element of diseaseDetailList to be a
			// StructDiseaseDetail; any other element throws InvalidCastException.
			g_StructDiseaseDetail = (DispackExStruct.StructDiseaseDetail[])diseaseDetailList.ToArray(typeof(DispackExStruct.StructDiseaseDetail));

			records = new ArrayList();
			foreach (DispackExStruct.StructDiseaseDetail d in g_StructDiseaseDetail)
			{
				// This field order is the on-disk layout of the detail file, and its reader must
				// consume the fields in the same sequence. The 2013 ICD fields sit right after the
				// plural ICD10 code, unlike their place in the basic source, and the final "" is
				// the record's extra string.
				records.Add(new object[] { d.changedivision, d.diseasemanagementnumber, d.nameofdiseasenotation,
					d.nameofdiseasenotationkatakana, d.adoptiondivision, d.cordfornameofdiseaseexchange, d.icd10,
					d.pluralicd10classificationcord, d.icd10_2013, d.pluralIcd10_2013ClassIficationCode,
					d.icd10accuracycord, d.candidatepluralicd, d.receiptcomputationcord,
					d.notationforreceiptcomputation, d.fieldofuse, d.changehistorynumber, d.updatedate,
					d.shiftnameofdiseasemanagementnumber, d.independentbanonusedivision,
					d.divisionoutofinsurancerequest, d.similarnameofdiseasecord, d.connectionmodifierdivisioncord,
					d.nameofdiseasecordnormalizationinformation, d.nameofdiseasesynonymgenerationinformation,
					d.modifierhierarchyitemlinkinformation, d.icd10entry, "" });
			}
			// WriteDatFile fills slot i with the byte offset where record i starts. The disease
			// index loop below reads these offsets.
			long[] detailPositions = new long[records.Count];
			DisFileAccess.WriteDatFile(m_szDisDetail, m_szFileVision, records, detailPositions);

			//代替ICD情報 (ICD10, フラグ区分, 代替ICD10交換用コード, メッセージ)
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szChangeICDcodeFile, list) != 0)
			{
				return 1;
			}
			g_StructSubStituteicd = new DispackExStruct.StructSubStituteicd[list.Count];
			records = new ArrayList();
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				g_StructSubStituteicd[intCnt] = new DispackExStruct.StructSubStituteicd();
				nICDIndex = -1;
				// Looks up the ICD entry for this row's first column, the ICD10 code.
				// SetStituteICDData uses the result to fill icd10entry before the record is built.
				SearchICDEntryMemberList(f[0], ref nICDIndex);
				SetStituteICDData(intCnt, nICDIndex);
				// The record's extra string carries the entry name of its ICD10.
				records.Add(new object[] { f[0], f[1], f[2], f[3], g_StructSubStituteicd[intCnt].icd10entry });
			}
			// Offsets of each substitute record. They pair with rows of list, which still holds
			// the substitute source when the index loop runs.
			long[] substitutePositions = new long[records.Count];
			DisFileAccess.WriteDatFile(m_szChangeIcdCode, m_szFileVision, records, substitutePositions);

			//傷病名索引情報 (詳細情報データ位置, 代替ICDデータ位置を設定)
			Create_Disease_Index();
			records = new ArrayList();
			// Index entry i takes detail offset i, so this pairing relies on the index array and
			// the detail records being in the same order.
			for (intCnt = 0; intCnt < g_StructDiseaseIndex_management_number.Length; intCnt++)
			{
				DispackExStruct.StructDiseaseIndex diseaseIndex = g_StructDiseaseIndex_management_number[intCnt];
				diseaseIndex.detailedinformationdataposition = detailPositions[intCnt];
				// The scan does not stop at the first hit. If substitute rows 3 and 8 both carry
				// this ICD10, the offset of row 8 is stored. An index with no matching row keeps
				// whatever substitute position it already had.
				for (int intSub = 0; intSub < list.Count; intSub++)
				{
					if (diseaseIndex.icd10 == ((string[])list[intSub])[0])
					{
						diseaseIndex.substituteicddataposition = substitutePositions[intSub];
					}
				}
				records.Add(new object[] { diseaseIndex.diseasemanagementnumber, diseaseIndex.adoptiondivision,
					diseaseIndex.cordfornameofdiseaseexchange, diseaseIndex.icd10, diseaseIndex.similarnameofdiseasecord,
					diseaseIndex.detailedinformationdataposition, diseaseIndex.substituteicddataposition,
					diseaseIndex.icd10_2013, "" });
			}
			// No positions are requested because nothing stores offsets into the index file.
			DisFileAccess.WriteDatFile(m_szDisIndex, m_szFileVision, records, null);

			//修飾部基本情報
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szModBasicFile, list) != 0)
			{
				return 1;
			}
			g_StructModifierIndexMaster = new DispackExStruct.StructModifierIndexMaster[list.Count];
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				DispackExStruct.StructModifierIndexMaster objModifierIndexMaster = new DispackExStruct.StructModifierIndexMaster();
				objModifierIndexMaster.changedivision = f[0];
				objModifierIndexMaster.modifiermanagementnumber = f[1];
				objModifierIndexMaster.nameofmodifiernotation = f[2];
				objModifierIndexMaster.nameofmodifiernotationkatakana = f[3];
				objModifierIndexMaster.cordfornameofmodifierexchange = f[4];
				objModifierIndexMaster.connectposition = f[5];
				objModifierIndexMaster.modifierdivision = f[6];
				objModifierIndexMaster.exclusioncord = f[7];
				objModifierIndexMaster.receiptcomputationcord = f[8];
				objModifierIndexMaster.modifierlabel = f[9];
				g_StructModifierIndexMaster[intCnt] = objModifierIndexMaster;
			}
			// Sorted before the detail loop so modifier detail records follow
			// ModifierIndexMasterClass order.
			Array.Sort(g_StructModifierIndexMaster, new ModifierIndexMasterClass());

			//修飾部付属情報
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szModSubFile, list) != 0)
			{
				return 1;
			}
			g_StructModifierMaster = new DispackExStruct.StructModifierMaster[list.Count];
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				DispackExStruct.StructModifierMaster objModifierMaster = new DispackExStruct.StructModifierMaster();
				objModifierMaster.modifiermanagementnumber = f[0];
				objModifierMaster.modifiernormalizationcord = f[1];
				objModifierMaster.modifiersynonymousnotation = f[2];
				g_StructModifierMaster[intCnt] = objModifierMaster;
			}
			// Sorted with ModifierMasterClass before the SearchModifierMasterList lookups in the
			// next loop.
			Array.Sort(g_StructModifierMaster, new ModifierMasterClass());

			//修飾部詳細情報の作成
			modifierList = new ArrayList();
			for (intCnt = 0; intCnt < g_StructModifierIndexMaster.Length; intCnt++)
			{
				nSubIndex = -1;
				SearchModifierMasterList(g_StructModifierIndexMaster[intCnt].modifiermanagementnumber, ref nSubIndex);

				if (nSubIndex != -1)
				{
					Set_StructModifier(intCnt, nSubIndex);
				}
				else
				{
					// A modifier without a sub row still gets a detail record, built from its
					// basic fields alone.
					CreateStructModifier(intCnt);
				}
			}
			g_StructModifier = (DispackExStruct.StructModifier[])modifierList.ToArray(typeof(DispackExStruct.StructModifier));

			records = new ArrayList();
			foreach (DispackExStruct.StructModifier m in g_StructModifier)
			{
				records.Add(new object[] { m.changedivision, m.modifiermanagementnumber, m.nameofmodifiernotation,
					m.nameofmodifiernotationkatakana, m.cordfornameofmodifierexchange, m.connectposition,
					m.modifierdivision, m.exclusioncord, m.receiptcomputationcord, m.modifierlabel,
					m.modifiernormalizationcord, m.modifiersynonymousnotation, "" });
			}
			// Reuses the shared positions array for the modifier detail file; the modifier index
			// loop consumes it next.
			positions = new long[records.Count];
			DisFileAccess.WriteDatFile(m_szModDetail, m_szFileVision, records, positions);

			//修飾部索引情報
			Create_Modifier_Index();
			records = new ArrayList();
			for (intCnt = 0; intCnt < g_StructModifierIndexms.Length; intCnt++)
			{
				// Again pairs by position: modifier index entry i gets the offset of modifier
				// detail record i.
				g_StructModifierIndexms[intCnt].detailedinformationdataposition = positions[intCnt];
				records.Add(new object[] { g_StructModifierIndexms[intCnt].modifiermanagementnumber,
					g_StructModifierIndexms[intCnt].cordfornameofmodifierexchange,
					g_StructModifierIndexms[intCnt].detailedinformationdataposition, "" });
			}
			DisFileAccess.WriteDatFile(m_szModIndex, m_szFileVision, records, null);

			//見出し語情報
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szKeywordFile, list) != 0)
			{
				return 1;
			}
			records = new ArrayList();
			foreach (string[] f in list)
			{
				// Keyword rows are not turned into structs. Their first nine columns are written
				// through as they are, plus the extra string.
				records.Add(new object[] { f[0], f[1], f[2], f[3], f[4], f[5], f[6], f[7], f[8], "" });
			}
			DisFileAccess.WriteDatFile(m_szKeyIndex, m_szFileVision, records, null);

			//複合語データ
			list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(m_szFullICDCodeFile, list) != 0)
			{
				return 1;
			}
			g_StructCompoundData = new DispackExStruct.StructCompoundData[list.Count];
			records = new ArrayList();
			for (intCnt = 0; intCnt < list.Count; intCnt++)
			{
				string[] f = (string[])list[intCnt];
				DispackExStruct.StructCompoundData objCompoundData = new DispackExStruct.StructCompoundData();
				objCompoundData.compoundmanagementnumber = f[0];
				objCompoundData.nameofcompoundnotation = f[1];
				objCompoundData.nameofcompoundnotationconnection = f[2];
				objCompoundData.compoundmanagementnumberconnection = f[3];
				objCompoundData.cordfornameofcompoundexchange = f[4];
				objCompoundData.diseaseicd10 = f[5];
				objCompoundData.compoundicd10 = f[6];
				g_StructCompoundData[intCnt] = objCompoundData;

				nICDIndex = -1;
				// The entry name is looked up by the compound's own ICD10 (compoundicd10), not by
				// diseaseicd10.
				SearchICDEntryMemberList(objCompoundData.compoundicd10, ref nICDIndex);
				SetCompoundICDData(intCnt, nICDIndex);

				records.Add(new object[] { objCompoundData.compoundmanagementnumber, objCompoundData.nameofcompoundnotation,
					objCompoundData.nameofcompoundnotationconnection, objCompoundData.compoundmanagementnumberconnection,
					objCompoundData.cordfornameofcompoundexchange, objCompoundData.diseaseicd10,
					objCompoundData.compoundicd10, objCompoundData.icd10entry, "" });
			}
			DisFileAccess.WriteDatFile(m_szFullICDCode, m_szFileVision, records, null);

			//異体字辞書, ICD5桁目情報のコピー
			FileCopy();
			DirectoryCopy();

			// Reached only when every source file above was read successfully.
			return 0;
		}

		/// <summary>
		/// ICD分類情報の展開
		/// </summary>
		/// <param name="path">(原本ファイル)ICD分類情報ファイル</param>
		/// <param name="newPath">(新規ファイル)ICD分類情報ファイル</param>
		/// <param name="icdEntryMemberList">ICD分類中間リスト(章・中分類・小分類・コードの順)</param>
		/// <returns>0 成功 1 失敗</returns>
		private int DevelopICDEntry(string path, string newPath, ref ArrayList icdEntryMemberList)
		{
			// Appends to the caller's list rather than replacing it, so each call must get a fresh
			// list, as DevelopProc does for both editions.
			ArrayList list = new ArrayList();
			if (DisFileAccess.ReadSourceFile(path, list) != 0)
			{
				return 1;
			}

			foreach (string[] f in list)
			{
				DispackExStruct.StructICDEntryMember entryMember = new DispackExStruct.StructICDEntryMember();
				entryMember.division = f[0];
				entryMember.chapter = f[1];
				entryMember.from = f[2];
				entryMember.To = f[3];
				entryMember.entryname = f[4];
				entryMember.ICD10Flag = f[5];
				icdEntryMemberList.Add(entryMember);
			}
			// Sorted before writing so the file and the caller's list share the same
			// SortByICDEntryMember order.
			icdEntryMemberList.Sort(new SortByICDEntryMember());

			ArrayList records = new ArrayList();
			foreach (DispackExStruct.StructICDEntryMember m in icdEntryMemberList)
			{
				records.Add(new object[] { m.division, m.chapter, m.from, m.To, m.entryname, m.ICD10Flag, "" });
			}
			// Passes on WriteDatFile's result, which is 0 in the code shown.
			return DisFileAccess.WriteDatFile(newPath, m_szFileVision, records, null);
		}
	}
}
