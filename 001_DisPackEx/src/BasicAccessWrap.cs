/*
 * Gives callers a thin front over one DisAccess object. Each public method passes its arguments
 * through unchanged and returns DisAccess's int error code, which is 0 for success in the methods
 * shown. Results come back only through the ArrayList and StringBuilder arguments, so the caller
 * must create them before the call and read them afterwards. Initialize must succeed on the same
 * wrapper before any search, because the search methods shown return 900001 until it has
 * completed.
 */
using System;
using System.Collections;
using System.Text;
using DisPackEx;

namespace DispackExWrap
{
	/// <summary>
	/// VBプログラムから呼び出すDisAccessのラッパー
	/// </summary>
	public class BasicAccessWrap
	{
		/// <summary>
		/// Created together with the wrapper, so the master data that Initialize loads and that
		/// every later call reads all belong to this one DisAccess object.
		/// </summary>
		private DisAccess m_DisAccess = new DisAccess();

		public int Initialize(string IniFileName)
		{
			// Returns 0 once every master file is loaded. If the settings file or the master paths
			// fail their check, it returns the error code DisAccess stored instead.
			return m_DisAccess.Initialize(IniFileName);
		}

		public int SearchDiseaseIndexTerm(string keyWord, string adoptiondivision, string synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			// Adds nothing to list or numOver when the keyword or index-term lookup fails; the
			// failure shows only in the returned code.
			return m_DisAccess.SearchDiseaseIndexTerm(keyWord, adoptiondivision, synonymdivision, maxRetrieveNum, list, numOver);
		}

		public int SearchDisease(string kind, string searchKey, string icdFlag, string adoptiondivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			// On success list gains exactly one StructDiseaseDetail array and numOver one bool.
			// For example, 7 hits with maxRetrieveNum 5 give an array of 5 and true. A return of
			// 100041 (no hits) leaves both lists untouched.
			return m_DisAccess.SearchDisease(kind, searchKey, icdFlag, adoptiondivision, maxRetrieveNum, list, numOver);
		}

		public int SearchNonStdDisease(string keyWord, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			return m_DisAccess.SearchNonStdDisease(keyWord, maxRetrieveNum, list, numOver);
		}

		public int SearchModifierIndexTerm(string keyWord, string synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			return m_DisAccess.SearchModifierIndexTerm(keyWord, synonymdivision, maxRetrieveNum, list, numOver);
		}

		public int GetIndexTerms(string strCorrespondencetermcord, string strKanjimodifierdivision, string strSynonymdivision, string strKatakanakanjidivision, ArrayList listStructIndexTerm)
		{
			return m_DisAccess.GetIndexTerms(strCorrespondencetermcord, strKanjimodifierdivision, strSynonymdivision, strKatakanakanjidivision, listStructIndexTerm);
		}

		public int GetSubstituteCandidate(string strDiseaseNameNo, string adoptiondivision, ArrayList listSubstituteICDData, ArrayList listStructDiseaseDetail)
		{
			return m_DisAccess.GetSubstituteCandidate(strDiseaseNameNo, adoptiondivision, listSubstituteICDData, listStructDiseaseDetail);
		}

		public int GetCompundCandidate(string searchCord, ArrayList listCompundCandidate)
		{
			return m_DisAccess.GetCompundCandidate(searchCord, listCompundCandidate);
		}

		public int GetCandidatePluralICD(string strDiseaseNameNo, ArrayList lstStructCandidatePluralICD)
		{
			return m_DisAccess.GetCandidatePluralICD(strDiseaseNameNo, lstStructCandidatePluralICD);
		}

		public int GetICD10EntryNameChapter(ArrayList listStructICDEntry)
		{
			return m_DisAccess.GetICD10EntryNameChapter(listStructICDEntry);
		}

		public int GetICD10_2013EntryNameChapter(ArrayList listStructICDEntry)
		{
			return m_DisAccess.GetICD10_2013EntryNameChapter(listStructICDEntry);
		}

		public int GetICD10FifthColumnInfo(string strICD10Flag, StringBuilder strGetInformation)
		{
			return m_DisAccess.GetICD10FifthColumnInfo(strICD10Flag, strGetInformation);
		}

		public int GetFileVersion(StringBuilder version)
		{
			return m_DisAccess.GetFileVersion(version);
		}

		/// <summary>
		/// Every argument is a positional string: source file names, names of the generated files,
		/// the source and target directories, and the version. Swapping two of them still compiles
		/// but builds the wrong files, so keep this order identical to DisAccess.DevelopmentTool.
		/// </summary>
		public int DevelopmentTool(string pszDisBasicFile, string pszDisSubFile, string pszModBasicFile, string pszModSubFile,
			string pszKeywordFile, string pszFullICDCodeFile, string pszChangeICDcodeFile, string pszICDEntryFile,
			string pszICD5BitDerectoryFile, string pszICD_2013EntryFile, string pszICD_2013_5BitDerectoryFile, string pszVariantDictionaryFile,
			string pszDisIndex, string pszDisDetail, string pszModIndex, string pszModDetail,
			string pszKeyIndex, string pszFullICDCode, string pszChangeIcdCode, string pszICDEntry,
			string pszICD5BitDerectory, string pszICD_2013Entry, string pszICD_2013_5BitDerectory, string pszVariantDictionary,
			string pszOrgFileDerectory, string pszNewFileDerectory, string pszVersion)
		{
			// Forwards in exactly the declared order.
			return m_DisAccess.DevelopmentTool(pszDisBasicFile, pszDisSubFile, pszModBasicFile, pszModSubFile,
				pszKeywordFile, pszFullICDCodeFile, pszChangeICDcodeFile, pszICDEntryFile,
				pszICD5BitDerectoryFile, pszICD_2013EntryFile, pszICD_2013_5BitDerectoryFile, pszVariantDictionaryFile,
				pszDisIndex, pszDisDetail, pszModIndex, pszModDetail,
				pszKeyIndex, pszFullICDCode, pszChangeIcdCode, pszICDEntry,
				pszICD5BitDerectory, pszICD_2013Entry, pszICD_2013_5BitDerectory, pszVariantDictionary,
				pszOrgFileDerectory, pszNewFileDerectory, pszVersion);
		}
	}
}
