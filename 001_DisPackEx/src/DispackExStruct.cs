/*
 * Plain data holders, with public fields and no behaviour, for the disease-name master: disease,
 * modifier, index-term, compound, substitute ICD, variant-character and ICD10 heading records.
 * Some classes carry fields whose names line up with a richer class: StructDiseaseBasic and
 * StructDiseaseSub with StructDiseaseDetail, and StructModifierIndexMaster and
 * StructModifierMaster with StructModifier. The index classes carry long position fields. After
 * reading the converted files, DevelopTests uses these positions as Hashtable keys to reach the
 * matching detail record.
 */
namespace DispackExStruct
{
	/// <summary>
	/// 病名インデックス
	/// </summary>
	public class StructDiseaseIndex
	{
		public string diseasemanagementnumber;
		public string adoptiondivision;
		public string cordfornameofdiseaseexchange;
		public string icd10;
		public string similarnameofdiseasecord;
		/// <summary>
		/// Key into the Hashtable filled by DisFileAccess.ReadDiseaseDetailIndexDat; DevelopTests
		/// expects the record found under it to have the same diseasemanagementnumber and
		/// icd10_2013 as this index record.
		/// </summary>
		public long detailedinformationdataposition;
		/// <summary>
		/// Position passed to DisFileAccess.ReadSubstituteICDInfoData to read this disease's
		/// StructSubStituteicdData; DevelopTests expects 0 when the disease has no substitute
		/// record.
		/// </summary>
		public long substituteicddataposition;
		public string icd10_2013;
	}

	/// <summary>
	/// 病名詳細
	/// </summary>
	public class StructDiseaseDetail
	{
		public string changedivision;
		public string diseasemanagementnumber;
		public string nameofdiseasenotation;
		public string nameofdiseasenotationkatakana;
		public string adoptiondivision;
		public string cordfornameofdiseaseexchange;
		public string icd10;
		public string pluralicd10classificationcord;
		public string icd10_2013;
		public string pluralIcd10_2013ClassIficationCode;
		public string icd10accuracycord;
		public string candidatepluralicd;
		public string receiptcomputationcord;
		public string notationforreceiptcomputation;
		public string fieldofuse;
		public string changehistorynumber;
		public string updatedate;
		public string shiftnameofdiseasemanagementnumber;
		public string independentbanonusedivision;
		public string divisionoutofinsurancerequest;
		/// <summary>
		/// Filled from the sub-record source during conversion; DevelopTests expects an empty
		/// string, not null, for a disease without a sub-record.
		/// </summary>
		public string similarnameofdiseasecord;
		public string connectionmodifierdivisioncord;
		public string nameofdiseasecordnormalizationinformation;
		public string nameofdiseasesynonymgenerationinformation;
		public string modifierhierarchyitemlinkinformation;
		/// <summary>
		/// Heading text that neither StructDiseaseBasic nor StructDiseaseSub carries; DevelopTests
		/// checks it against the ICD entry source.
		/// </summary>
		public string icd10entry;
	}

	/// <summary>
	/// 病名基本（展開元）
	/// </summary>
	public class StructDiseaseBasic
	{
		/// <summary>
		/// These fields match the leading fields of StructDiseaseDetail one for one, apart from the
		/// sz prefix and spelling; the sub-record fields come from StructDiseaseSub instead.
		/// </summary>
		public string szChangedivision;
		public string szDiseasemanagementnumber;
		public string szNameofdiseasenotation;
		public string szNameofdiseasenotationkatakana;
		public string szAdoptiondivision;
		public string szCodefornameofdiseaseexchange;
		public string szIcd10;
		public string szPluralicd10classificationcode;
		public string szIcd10accuracycode;
		public string szCandidatepluralicd;
		public string szReceiptcomputationcode;
		public string szNotationforreceiptcomputation;
		public string szFieldofuse;
		public string szChangehistorynumber;
		public string szUpdatedate;
		public string szShiftnameofdiseasemanagementnumber;
		public string szIndependentbanonusedivision;
		public string szDivisionoutofinsurancerequest;
		public string szIcd10_2013;
		public string szPluralIcd10_2013ClassIficationCode;
	}

	/// <summary>
	/// 病名補助（展開元）
	/// </summary>
	public class StructDiseaseSub
	{
		/// <summary>
		/// Supplies the StructDiseaseDetail fields from similarnameofdiseasecord through
		/// modifierhierarchyitemlinkinformation, which StructDiseaseBasic lacks.
		/// </summary>
		public string szDiseaseNameNo;
		public string szSimilarnameofdiseasecode;
		public string szConnectionmodifierdivisioncode;
		public string szNameofdiseasecordnormalizationinformation;
		public string szNameofdiseasesynonymgenerationinformation;
		public string szModifierhierarchyitemlinkinformation;
	}

	/// <summary>
	/// 索引用語
	/// </summary>
	public class StructIndexTerm
	{
		public string indexterm;
		public string correspondencetermcord;
		public string kanjimodifierdivision;
		public string katakanakanjidivision;
		public string synonymdivision;
		public string variantcharacterdivision;
		public string firsteditionadoptionnotationdivision;
		public string languagedivision;
		public string abbreviationdivision;
		public string indextermkana;
	}

	/// <summary>
	/// ICD10見出し（章）
	/// </summary>
	public class StructICDEntry
	{
		public string chapter;
		public string entryname;
		/// <summary>
		/// Child headings of this chapter; each member can nest further through lowrankingmember,
		/// forming a tree.
		/// </summary>
		public StructICDEntryMember[] macrotaxonomy;
	}

	/// <summary>
	/// ICD10見出し（章・中分類・小分類・コード）
	/// </summary>
	public class StructICDEntryMember
	{
		/// <summary>
		/// DevelopTests reads back only the values "1" to "4" here, and finds a member with from
		/// "J09" at division "4".
		/// </summary>
		public string division;
		public string chapter;
		public string from;
		public string To;
		public string entryname;
		public string ICD10Flag;
		public StructICDEntryMember[] lowrankingmember;
	}

	/// <summary>
	/// 病名検索キー
	/// </summary>
	public class StructSearchDisease
	{
		public string adoptiondivision;
		public string searchKey;
	}

	/// <summary>
	/// 修飾語詳細
	/// </summary>
	public class StructModifier
	{
		public string changedivision;
		public string modifiermanagementnumber;
		public string nameofmodifiernotation;
		public string nameofmodifiernotationkatakana;
		public string cordfornameofmodifierexchange;
		public string connectposition;
		public string modifierdivision;
		public string exclusioncord;
		public string receiptcomputationcord;
		public string modifierlabel;
		/// <summary>
		/// This field and the next exist only in StructModifierMaster; DevelopTests expects
		/// modifiersynonymousnotation to be an empty string, not null, for modifiers without
		/// synonyms.
		/// </summary>
		public string modifiernormalizationcord;
		public string modifiersynonymousnotation;
	}

	/// <summary>
	/// 修飾語Index（展開元）
	/// </summary>
	public class StructModifierIndexMaster
	{
		public string changedivision;
		public string modifiermanagementnumber;
		public string nameofmodifiernotation;
		public string nameofmodifiernotationkatakana;
		public string cordfornameofmodifierexchange;
		public string connectposition;
		public string modifierdivision;
		public string exclusioncord;
		public string receiptcomputationcord;
		public string modifierlabel;
	}

	/// <summary>
	/// 修飾語詳細（展開元）
	/// </summary>
	public class StructModifierMaster
	{
		public string modifiermanagementnumber;
		public string modifiernormalizationcord;
		public string modifiersynonymousnotation;
	}

	/// <summary>
	/// 修飾語インデックス
	/// </summary>
	public class StructModifierIndex
	{
		public string modifiermanagementnumber;
		public string cordfornameofmodifierexchange;
		/// <summary>
		/// Key into the Hashtable filled by DisFileAccess.ReadModifierDetail, giving this
		/// modifier's StructModifier.
		/// </summary>
		public long detailedinformationdataposition;
	}

	/// <summary>
	/// 合成語
	/// </summary>
	public class StructCompoundData
	{
		public string compoundmanagementnumber;
		public string nameofcompoundnotation;
		public string nameofcompoundnotationconnection;
		public string compoundmanagementnumberconnection;
		public string cordfornameofcompoundexchange;
		public string diseaseicd10;
		public string compoundicd10;
		public string icd10entry;
	}

	/// <summary>
	/// 代替ICD情報
	/// </summary>
	public class StructSubStituteicdData
	{
		public string icd10;
		public string flagdivision;
		public string Message;
	}

	/// <summary>
	/// 代替ICD（展開元）
	/// </summary>
	public class StructSubStituteicd
	{
		public string icd10entry;
	}

	/// <summary>
	/// 異体字
	/// </summary>
	public class StructVariantCharacter
	{
		public string beforeconversion;
		public string afterconversion;
	}

	/// <summary>
	/// 候補複数ICD
	/// </summary>
	public class StructCandidatePluralICD
	{
		public string icd10;
		public string entryname;
	}
}
