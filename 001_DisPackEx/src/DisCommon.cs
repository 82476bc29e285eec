namespace DisPackEx
{
	/// <summary>
	/// 設定情報ファイル(マスタ設定)のキー名
	/// </summary>
	internal class DisCommon
	{
		//傷病名索引情報
		public const string DISEASEINDEX_NAME = "傷病名索引情報";
		//傷病名検索情報
		public const string DISEASEDETAIL_NAME = "傷病名検索情報";
		//見出し語情報
		public const string INDEXTERM_NAME = "見出し語情報";
		//ICD代替指定情報
		public const string STITUTEICDDATA_NAME = "ICD代替指定情報";
		//ICD代替情報リスト
		public const string STITUTEICD_NAME = "ICD代替情報リスト";
		//診断群ICDコード分類表情報
		public const string ICD5INFOROOT_NAME = "診断群ICDコード分類表情報";
		//ICD代替情報リスト_2013
		public const string STITUTEICD_2013_NAME = "ICD代替情報リスト_2013";
		//診断群ICDコード分類表情報_2013
		public const string ICD_20135INFOROOT_NAME = "診断群ICDコード分類表情報_2013";
		//異表記変換情報
		public const string VARIANTCHARACTER_NAME = "異表記変換情報";
		//修飾部インデックス情報
		public const string MODIFIERINDEX_NAME = "修飾部インデックス情報";
		//修飾部詳細情報
		public const string MODIFIERDETAIL_NAME = "修飾部詳細情報";
		//複合語データ
		public const string COMPOUNDDATA_NAME = "複合語データ";
	}
}
