using System;
using System.IO;
using System.Text;
using DispackExWrap;

/// <summary>
/// Converts stubs/master (copied into the test output as "master") once, through
/// BasicAccessWrap.DevelopmentTool, into a temp folder, and writes the settings file
/// DispackEx.ini beside that folder (one level up).
/// </summary>
public static class MasterFixture
{
    private static string outputFolder;

    public static string SourceFolder
    {
        get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "master"); }
    }

    /// <summary>The folder holding the converted .dat files; DispackEx.ini is in its parent.</summary>
    public static string Output()
    {
        lock (typeof(MasterFixture))
        {
            if (outputFolder == null)
            {
                string root = Path.Combine(Path.GetTempPath(), "DisPackExTests_" + Guid.NewGuid().ToString("N"));
                string folder = Path.Combine(root, "master");
                Directory.CreateDirectory(folder);
                int ret = Develop(SourceFolder, folder);
                if (ret != 0)
                {
                    throw new InvalidOperationException("DevelopmentTool returned " + ret);
                }
                string[] keys = { "傷病名索引情報=DisIndex.dat", "傷病名検索情報=DisDetail.dat", "見出し語情報=KeyIndex.dat",
                    "ICD代替指定情報=SubstICD.dat", "ICD代替情報リスト=ICDEntry.dat", "ICD代替情報リスト_2013=ICD2013Entry.dat",
                    "診断群ICDコード分類表情報=ICD5", "診断群ICDコード分類表情報_2013=ICD2013_5", "異表記変換情報=Variant.dat",
                    "修飾部インデックス情報=ModIndex.dat", "修飾部詳細情報=ModDetail.dat", "複合語データ=Compound.dat" };
                StringBuilder ini = new StringBuilder();
                foreach (string key in keys)
                {
                    string[] kv = key.Split('=');
                    ini.AppendLine(kv[0] + "=" + Path.Combine(folder, kv[1]));
                }
                ini.AppendLine("非標準病名=");
                File.WriteAllText(Path.Combine(root, "DispackEx.ini"), ini.ToString(), Encoding.Default);
                outputFolder = folder;
            }
            return outputFolder;
        }
    }

    /// <summary>Runs the conversion with the file names the development tool passes.</summary>
    public static int Develop(string source, string output)
    {
        return new BasicAccessWrap().DevelopmentTool("DiseaseBasic.txt", "DiseaseSub.txt", "ModifierIndex.txt",
            "ModifierDetail.txt", "IndexTerm.txt", "Compound.txt", "SubstituteICD.txt", "ICDEntry.txt", "ICD5",
            "ICD2013Entry.txt", "ICD2013_5", "Variant.dat", "DisIndex.dat", "DisDetail.dat", "ModIndex.dat",
            "ModDetail.dat", "KeyIndex.dat", "Compound.dat", "SubstICD.dat", "ICDEntry.dat", "ICD5",
            "ICD2013Entry.dat", "ICD2013_5", "Variant.dat", source, output, "TEST 2026.12");
    }
}
