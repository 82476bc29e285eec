/*
 * Tests the master conversion. The tests read back the files MasterFixture converts once, checking
 * counts and the position links from index records to detail, substitute and modifier records.
 * They then check the error codes for missing folders and inputs, and the padding rule of
 * insertSpace.
 */
using System.Collections;
using System.IO;
using System.Linq;
using DispackExStruct;
using Xunit;

public class DevelopTests
{
    [Fact]
    public void ConversionWritesFilesThatReadBack()
    {
        string dir = MasterFixture.Output();
        StructDiseaseIndex[] index = null;
        string version = null;
        // 0 means success; the version comes back as it was passed to the conversion.
        Assert.Equal(0, DisFileAccess.ReadDiseaseIndexDat(Path.Combine(dir, "DisIndex.dat"), ref index, ref version));
        Assert.Equal("TEST 2026.12", version);
        Hashtable details = new Hashtable();
        Assert.Equal(0, DisFileAccess.ReadDiseaseDetailIndexDat(Path.Combine(dir, "DisDetail.dat"), details));
        Assert.Equal(14, index.Length);
        foreach (StructDiseaseIndex i in index)
        {
            // Each index record points at the detail record of the same disease.
            StructDiseaseDetail d = (StructDiseaseDetail)details[i.detailedinformationdataposition];
            Assert.Equal(i.diseasemanagementnumber, d.diseasemanagementnumber);
            Assert.Equal(i.icd10_2013, d.icd10_2013);
        }
        // index[0] is the disease whose sub-record, heading and substitute links the following
        // assertions check.
        StructDiseaseDetail kanbo = (StructDiseaseDetail)details[index[0].detailedinformationdataposition];
        Assert.Equal("JK01", kanbo.similarnameofdiseasecord);           // from DiseaseSub.txt
        Assert.Equal("急性鼻咽頭炎[かぜ]<感冒>", kanbo.icd10entry);       // from ICDEntry.txt
        // A disease without a sub-record reads back an empty string, not null.
        Assert.Equal("", ((StructDiseaseDetail)details[index[2].detailedinformationdataposition]).similarnameofdiseasecord);

        // 感冒 (J00) is linked to its substitute record, 急性上気道炎 (J069) to none.
        StructSubStituteicdData subst = new StructSubStituteicdData();
        string substituteCode = null;
        DisFileAccess.ReadSubstituteICDInfoData(index[0].substituteicddataposition, Path.Combine(dir, "SubstICD.dat"), ref subst, ref substituteCode);
        Assert.Equal("J00", subst.icd10);
        Assert.Equal("J069", substituteCode);
        // 0 marks a disease with no substitute record.
        Assert.Equal(0, index[1].substituteicddataposition);

        StructModifierIndex[] modIndex = null;
        Hashtable modifiers = new Hashtable();
        DisFileAccess.ReadModifierIndex(Path.Combine(dir, "ModIndex.dat"), ref modIndex);
        DisFileAccess.ReadModifierDetail(Path.Combine(dir, "ModDetail.dat"), modifiers);
        // Follows modifier index order; modifiers without synonym data read back as empty strings.
        Assert.Equal(new[] { "急性の", "慢性の", "右側", "左側", "", "" },
            modIndex.Select(m => ((StructModifier)modifiers[m.detailedinformationdataposition]).modifiersynonymousnotation));

        StructIndexTerm[] terms = null;
        DisFileAccess.ReadIndexTermDat(Path.Combine(dir, "KeyIndex.dat"), ref terms);
        Assert.Equal(49, terms.Length);
        StructCompoundData[] compounds = null;
        DisFileAccess.ReadCompoundData(Path.Combine(dir, "Compound.dat"), ref compounds);
        Assert.Equal("喘息，詳細不明", compounds[1].icd10entry);

        ArrayList entries = null;
        DisFileAccess.ReadICDEntryDat(Path.Combine(dir, "ICD2013Entry.dat"), ref entries);
        // Distinct keeps first-seen order, so this also requires the divisions to first appear as
        // 1, 2, 3, 4.
        Assert.Equal(new[] { "1", "2", "3", "4" }, entries.Cast<StructICDEntryMember>().Select(e => e.division).Distinct());
        Assert.Contains(entries.Cast<StructICDEntryMember>(), e => e.from == "J09" && e.division == "4");

        Assert.True(File.Exists(Path.Combine(dir, "ICD5", "E10.html")));
        Assert.True(File.Exists(Path.Combine(dir, "ICD2013_5", "K25.html")));
        Assert.True(File.Exists(Path.Combine(dir, "Variant.dat")));
    }

    [Fact]
    public void MissingFoldersAndSourceFileAreReported()
    {
        string empty = Path.Combine(Path.GetTempPath(), "DisPackExTests_empty_" + System.Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(empty);
        // 500001 for a missing source folder, 500002 for a missing output folder, 500003 for a
        // source without the input files; the last assertion shows nothing was written to the
        // folder.
        Assert.Equal(500001, MasterFixture.Develop(empty + "_missing", empty));
        Assert.Equal(500002, MasterFixture.Develop(MasterFixture.SourceFolder, empty + "_missing"));
        Assert.Equal(500003, MasterFixture.Develop(empty, empty));
        Assert.Empty(Directory.GetFileSystemEntries(empty));
    }

    // insertSpace pads to a byte width; text already wider, even by more than the width, is kept.
    [Fact]
    public void InsertSpaceKeepsTextWiderThanTheWidth()
    {
        string text = "病名";
        // Width 1 is narrower than the two characters, so the text stays as is rather than being
        // cut.
        DisFileAccess.insertSpace(ref text, 1);
        Assert.Equal("病名", text);
    }
}
