/*
 * Writes settings files whose entries are relative to their own folder. Through them, once per
 * test run and under a lock, it loads the converted master into a shared BasicAccessWrap and
 * DisAccess. The tests check the loaded version and the error codes for bad settings.
 */
using System.IO;
using System.Text;
using DisPackEx;
using DispackExStruct;
using DispackExWrap;
using Xunit;

/// <summary>
/// The converted stubs/master loaded through a settings file whose values are relative to its
/// folder (as the browser ships it), passed as the browser builds the path: folder + "\" + name.
/// </summary>
public static class Loaded
{
    private static BasicAccessWrap wrap;
    private static DisAccess access;

    public static string Ini(string name, string from = "", string to = "")
    {
        // Settings files sit in the parent of the converted folder, so entries such as
        // master\DisIndex.dat resolve to the converted files.
        string root = Path.GetDirectoryName(MasterFixture.Output());
        string text = "傷病名索引情報=master\\DisIndex.dat\n傷病名検索情報=master\\DisDetail.dat\n見出し語情報=master\\KeyIndex.dat\n"
            + "ICD代替指定情報=master\\SubstICD.dat\nICD代替情報リスト=master\\ICDEntry.dat\n診断群ICDコード分類表情報=master\\ICD5\n"
            + "ICD代替情報リスト_2013=master\\ICD2013Entry.dat\n診断群ICDコード分類表情報_2013=master\\ICD2013_5\n"
            + "異表記変換情報=master\\Variant.dat\n修飾部インデックス情報=master\\ModIndex.dat\n修飾部詳細情報=master\\ModDetail.dat\n"
            + "複合語データ=master\\Compound.dat\n非標準病名=\n";
        // from and to swap one entry to build a broken variant; the file is written with
        // Encoding.Default, as MasterFixture writes DispackEx.ini.
        File.WriteAllText(Path.Combine(root, name), from == "" ? text : text.Replace(from, to), Encoding.Default);
        return root + "\\" + name;
    }

    public static BasicAccessWrap Wrap
    {
        get
        {
            lock (typeof(Loaded))
            {
                if (wrap == null)
                {
                    wrap = new BasicAccessWrap();
                    Assert.Equal(0, wrap.Initialize(Ini("Runtime.ini")));
                }
                return wrap;
            }
        }
    }

    public static DisAccess Access
    {
        get
        {
            lock (typeof(Loaded))
            {
                if (access == null)
                {
                    access = new DisAccess();
                    Assert.Equal(0, access.Initialize(Ini("Runtime.ini")));
                }
                return access;
            }
        }
    }
}

public class InitializeTests
{
    [Fact]
    public void LoadSetsVersion()
    {
        var version = new StringBuilder();
        Assert.Equal(0, Loaded.Wrap.GetFileVersion(version));
        Assert.Equal("TEST 2026.12", version.ToString());
    }

    [Fact]
    public void LoadErrors()
    {
        var access = new DisAccess();
        // 100001 for an empty path, 100002 for a missing settings file or a listed file that does
        // not exist, 100003 for an entry pointing at the settings file instead of a .dat; with no
        // successful load GetFileVersion returns 900001.
        Assert.Equal(100001, access.Initialize(""));
        Assert.Equal(100002, access.Initialize(Loaded.Ini("NoFile.ini") + "x"));
        Assert.Equal(100002, access.Initialize(Loaded.Ini("Missing.ini", "master\\Compound.dat", "master\\NoSuch.dat")));
        Assert.Equal(100003, access.Initialize(Loaded.Ini("NotDat.ini", "master\\Variant.dat", "DispackEx.ini")));
        Assert.Equal(900001, access.GetFileVersion(new StringBuilder()));
    }
}
