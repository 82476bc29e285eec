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
		public int Initialize(String IniFileName)
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// 病名検索（キーワード）
		/// </summary>
		public int SearchDiseaseIndexTerm(String keyWord, String adoptiondivision, String synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// 病名検索（交換用コード・管理番号・ICD10）
		/// </summary>
		public int SearchDisease(String kind, String searchKey, String icdFlag, String adoptiondivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// 修飾語検索（キーワード）
		/// </summary>
		public int SearchModifierIndexTerm(String keyWord, String synonymdivision, int maxRetrieveNum, ArrayList list, ArrayList numOver)
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// 代替候補取得
		/// </summary>
		public int GetSubstituteCandidate(String strDiseaseNameNo, String adoptiondivision, ArrayList listSubstituteICDData, ArrayList listStructDiseaseDetail)
		{
			throw new NotImplementedException();
		}

		/// <summary>
		/// 同義表記展開
		/// </summary>
		private int SynonymousNotationDevelopment(String strDiseaseName, ArrayList listDisName, ArrayList listError)
		{
			throw new NotImplementedException();
		}
	}
}
