/*
 * Runs each lookup of the library against the converted master data and checks the return code and
 * what lands in the output lists. Most calls go through the shared Loaded.Wrap or Loaded.Access
 * objects. Results come back as a typed array or struct in element 0 of a caller-supplied
 * ArrayList. Where a maximum is passed, a second list receives a bool in element 0 telling whether
 * hits went beyond it. Only NonStdDiseaseSearch builds its own BasicAccessWrap, from an INI it
 * writes next to the fixture's.
 */
using System.Collections;
using System.IO;
using System.Linq;
using System.Text;
using DisPackEx;
using DispackExStruct;
using DispackExWrap;
using Xunit;

/// <summary>Each lookup against the converted stubs/master, through BasicAccessWrap where the browser calls it.</summary>
public class RuntimeTests
{
    /// <summary>
    /// Joins the notation names of the StructDiseaseDetail array in element 0 with commas, in
    /// returned order, so the tests compare hit order as well as membership. It throws if the list
    /// is empty or element 0 is another type.
    /// </summary>
    private static string Names(ArrayList list)
    {
        return string.Join(",", ((StructDiseaseDetail[])list[0]).Select(d => d.nameofdiseasenotation));
    }

    [Theory]
    [InlineData("糖尿 腎", "糖尿病性腎症")]         // half-width space: AND of both words
    [InlineData("いちょう*", "胃腸炎")]              // hiragana and half-width star: prefix of the reading
    [InlineData("?糖尿病", "糖尿病")]               // half-width ?: exact
    [InlineData("ｺｳｹﾂｱﾂ", "本態性高血圧症")]         // half-width katakana
    [InlineData("髙血圧", "本態性高血圧症")]          // variant dictionary
    public void KeywordSearch(string key, string names)
    {
        ArrayList list = new ArrayList(), over = new ArrayList();
        // Both "1,2,3" arguments and the maximum of 100 are the same in every case, so only the
        // key varies, and each case expects 0.
        Assert.Equal(0, Loaded.Wrap.SearchDiseaseIndexTerm(key, "1,2,3", "1,2,3", 100, list, over));
        Assert.Equal(names, Names(list));
        // One or two hits against a maximum of 100 must leave the over-maximum flag false.
        Assert.False((bool)over[0]);
    }

    [Fact]
    public void KeywordSearchNoHitAndOverMax()
    {
        ArrayList list = new ArrayList(), over = new ArrayList();
        // The list and flag are not checked after this failing call; the next call reuses them.
        Assert.Equal(100011, Loaded.Wrap.SearchDiseaseIndexTerm("該当なし", "1,2,3", "1,2,3", 100, list, over));
        // A maximum of 1 against a key expected to match several diseases still returns 0, but
        // element 0 holds one entry and the flag turns true.
        Assert.Equal(0, Loaded.Wrap.SearchDiseaseIndexTerm("糖尿", "1,2,3", "1,2,3", 1, list, over));
        Assert.Single((StructDiseaseDetail[])list[0]);
        Assert.True((bool)over[0]);
    }

    [Theory]
    [InlineData("1", "DM01", "", "糖尿病")]
    [InlineData("2", "10000005", "", "気管支喘息")]
    [InlineData("3", "J10", "1", "インフルエンザ,鳥インフルエンザ")]
    [InlineData("4", "J09", "1", "鳥インフルエンザ")]
    [InlineData("3", "E142", "2", "糖尿病性腎症")]
    [InlineData("3", "E14", "2", null)]                // exact: no disease carries E14 itself
    public void SearchDiseaseByKind(string kind, string key, string match, string names)
    {
        ArrayList list = new ArrayList(), over = new ArrayList();
        // The cases pass an empty match for kinds 1 and 2, and "1" or "2" for kinds 3 and 4.
        int ret = Loaded.Wrap.SearchDisease(kind, key, match, "1,2,3", 100, list, over);
        // A null expected name list marks the not-found case: the return must then be 100041 and
        // the list is left unchecked.
        Assert.Equal(names == null ? 100041 : 0, ret);
        if (names != null)
        {
            Assert.Equal(names, Names(list));
        }
    }

    [Fact]
    public void NonStdDiseaseSearch()
    {
        // 非標準病名 names the converted DisDetail.dat by the same full path as 傷病名検索情報.
        string root = Path.GetDirectoryName(MasterFixture.Output());
        // The file is read and written with the system default encoding, so the Japanese key text
        // can be found by Replace and is written back in the same encoding.
        string ini = File.ReadAllText(Path.Combine(root, "DispackEx.ini"), Encoding.Default);
        // Replace inserts the path right after the equals sign, so any value already present would
        // stay appended after the path.
        File.WriteAllText(Path.Combine(root, "NonStd.ini"),
            ini.Replace("非標準病名=", "非標準病名=" + Path.Combine(MasterFixture.Output(), "DisDetail.dat")), Encoding.Default);
        var wrap = new BasicAccessWrap();
        // A separate wrapper is initialized from NonStd.ini, so the shared Loaded.Wrap is
        // untouched, and the final assertion relies on that.
        Assert.Equal(0, wrap.Initialize(root + "\\NonStd.ini"));

        ArrayList list = new ArrayList(), over = new ArrayList();
        // A hit count equal to the maximum is not an error.
        Assert.Equal(0, wrap.SearchNonStdDisease("胃腸炎", 2, list, over));
        // Names are sorted by ordinal comparison because only the set of two names is asserted,
        // not the search order.
        Assert.Equal(new[] { "感染性胃腸炎", "胃腸炎" },
            ((StructDiseaseDetail[])list[0]).Select(d => d.nameofdiseasenotation).OrderBy(n => n, System.StringComparer.Ordinal));
        Assert.False((bool)over[0]);

        // An empty 非標準病名 means none.
        Assert.Equal(100131, Loaded.Wrap.SearchNonStdDisease("胃腸炎", 2, list, over));
    }

    [Fact]
    public void ModifierSearch()
    {
        ArrayList list = new ArrayList(), over = new ArrayList();
        Assert.Equal(0, Loaded.Wrap.SearchModifierIndexTerm("ひだり", "1,2,3", 100, list, over));
        Assert.Equal("左", ((StructModifier[])list[0]).Single().nameofmodifiernotation);
        Assert.Equal(100161, Loaded.Wrap.SearchModifierIndexTerm("該当なし", "1,2,3", 100, list, over));

        // Cleared before the next lookup so element 0 cannot be left over from the index-term
        // search.
        list.Clear();
        Assert.Equal(0, Loaded.Access.SearchModifier("2001", 1, list, over));   // equal to the maximum
        Assert.Equal("右", ((StructModifier[])list[0]).Single().nameofmodifiernotation);
        Assert.Equal(100171, Loaded.Access.SearchModifier("9999", 1, list, over));
    }

    [Fact]
    public void DetailIndexTermsCompoundAndPluralICD()
    {
        StructDiseaseIndex[] index = null;
        string version = null;
        // Reads the converted DisIndex.dat directly to get a real detail position; the version out
        // parameter is filled but not checked.
        DisFileAccess.ReadDiseaseIndexDat(Path.Combine(MasterFixture.Output(), "DisIndex.dat"), ref index, ref version);
        ArrayList list = new ArrayList();
        Assert.Equal(0, Loaded.Access.GetDiseaseDetail(index[0].detailedinformationdataposition, list));
        Assert.Equal("感冒", ((StructDiseaseDetail)list[0]).nameofdiseasenotation);
        // Position 0 is expected to fail with 100021, so it does not count as a valid detail
        // position.
        Assert.Equal(100021, Loaded.Access.GetDiseaseDetail(0, list));

        list.Clear();
        Assert.Equal(0, Loaded.Wrap.GetIndexTerms("KB01", "1", "1,2", "1,2", list));
        // Sorted with the default string comparer, and the expected array is written in that
        // order, so only membership of the four terms matters.
        Assert.Equal(new[] { "かぜ", "カンボウ", "感冒", "風邪" }, ((StructIndexTerm[])list[0]).Select(t => t.indexterm).OrderBy(t => t).ToArray());

        list.Clear();
        Assert.Equal(0, Loaded.Wrap.GetCompundCandidate("DM02", list));   // exchange code after a leading +
        Assert.Equal("2型糖尿病の疑い", ((StructCompoundData[])list[0]).Single().nameofcompoundnotation);

        list.Clear();
        Assert.Equal(0, Loaded.Wrap.GetCandidatePluralICD("10000011", list));
        // Each candidate is rendered as code=name and joined in returned order.
        Assert.Equal("E102=1型糖尿病性腎症,E112=2型糖尿病性腎症",
            string.Join(",", ((StructCandidatePluralICD[])list[0]).Select(c => c.icd10 + "=" + c.entryname)));
    }

    [Fact]
    public void ICD10Headings()
    {
        ArrayList list = new ArrayList();
        Assert.Equal(0, Loaded.Wrap.GetICD10EntryNameChapter(list));
        Assert.Equal(5, ((StructICDEntry[])list[0]).Length);
        list.Clear();
        Assert.Equal(0, Loaded.Wrap.GetICD10_2013EntryNameChapter(list));
        // The fourth entry of the 2013 headings starts a group at J09, where the
        // GetICD10EntryNameMacrotaxonomy("10") call below expects J10, so the two heading calls
        // must read different tables.
        Assert.Equal("J00,J09,J40", string.Join(",", ((StructICDEntry[])list[0])[3].macrotaxonomy.Select(m => m.from)));

        list.Clear();
        Assert.Equal(0, Loaded.Access.GetICD10EntryName("E142", list));
        Assert.Equal("腎合併症を伴うもの", ((StructICDEntryMember)list[0]).entryname);
        list.Clear();
        Assert.Equal(0, Loaded.Access.GetICD10EntryNameMacrotaxonomy("10", list));
        Assert.Equal("J00,J10,J40", string.Join(",", ((StructICDEntryMember[])list[0]).Select(m => m.from)));
        list.Clear();
        Assert.Equal(0, Loaded.Access.GetICD10EntryNameSubdivisions("10", "J06", list));
        Assert.Equal("J00,J06", string.Join(",", ((StructICDEntryMember[])list[0]).Select(m => m.from)));
    }

    [Fact]
    public void FifthColumnPage()
    {
        var html = new StringBuilder();
        // The page is written into the StringBuilder as HTML, and only the E14 heading is checked.
        Assert.Equal(0, Loaded.Wrap.GetICD10FifthColumnInfo("E14", html));
        Assert.Contains("<h3>E14 詳細不明の糖尿病 5桁目分類", html.ToString());
        Assert.Equal(100121, Loaded.Wrap.GetICD10FifthColumnInfo("Z999", html));
    }

    [Fact]
    public void SubstituteCandidate()
    {
        ArrayList data = new ArrayList(), diseases = new ArrayList();
        // The substitute ICD data arrives in data[0] and the candidate diseases in diseases[0];
        // Message begins with the code, followed by its name in parentheses.
        Assert.Equal(0, Loaded.Wrap.GetSubstituteCandidate("10000001", "1,2,3", data, diseases));
        Assert.Equal("J00", ((StructSubStituteicdData)data[0]).icd10);
        Assert.StartsWith("J00(急性鼻咽頭炎)", ((StructSubStituteicdData)data[0]).Message);
        Assert.Equal("急性上気道炎,急性上気道感染症", Names(diseases));
        // 10000005, which the kind 2 search maps to 気管支喘息, has no substitute and returns 100051.
        Assert.Equal(100051, Loaded.Wrap.GetSubstituteCandidate("10000005", "1,2,3", data, diseases));
    }

    [Fact]
    public void KanaWidthConversionKeepsNAndMarks()
    {
        var text = new StringBuilder();
        // With 1, 2, half-width katakana becomes full-width, merging each voiced or semi-voiced
        // mark into one character, while ン and the space are kept; 1, 1 reverses it.
        Assert.Equal(0, Loaded.Access.ConvertDoubleSingleWord(1, 2, "ｺｳｻﾞﾝﾋﾞｮｳ ﾊﾟﾝ", text));
        Assert.Equal("コウザンビョウ パン", text.ToString());
        // The same StringBuilder is reused, so the call must replace its contents rather than
        // append, or the next assertion fails.
        Assert.Equal(0, Loaded.Access.ConvertDoubleSingleWord(1, 1, "コウザンビョウ パン", text));
        Assert.Equal("ｺｳｻﾞﾝﾋﾞｮｳ ﾊﾟﾝ", text.ToString());
    }

    [Fact]
    public void ConversionsAndSynonyms()
    {
        var text = new StringBuilder();
        // As the expected string shows, the six options turn half-width katakana into hiragana and
        // 髙 into 高, the space into a full-width space, the hyphen into ー, and a into upper-case
        // full-width Ａ.
        Assert.Equal(0, Loaded.Access.CollectiveConversion("ｶﾝﾎﾞｳ髙 -a", 2, 3, 2, 1, 1, 1, text));
        Assert.Equal("かんぼう高　ーＡ", text.ToString());

        ArrayList result = new ArrayList();
        // Each call appends one bool to result. By the three results, 胃部炎慢性 and 胃炎急性 match, while
        // plain 胃炎 does not.
        Assert.Equal(0, Loaded.Access.EqualsSynonym("胃[部]炎(急性,慢性)", "胃部炎慢性", result));
        Assert.Equal(0, Loaded.Access.EqualsSynonym("胃[部]炎(急性,慢性)", "胃炎急性", result));
        Assert.Equal(0, Loaded.Access.EqualsSynonym("胃[部]炎(急性,慢性)", "胃炎", result));
        Assert.Equal(new object[] { true, true, false }, result.ToArray());
        // A pattern with an unclosed bracket returns 900051.
        Assert.Equal(900051, Loaded.Access.EqualsSynonym("胃[部炎", "胃炎", result));
    }
}
