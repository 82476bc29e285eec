using System.Collections;
using System.IO;
using System.Text;

/// <summary>
/// Reads the raw master text and writes the master's binary files in the layout the Read*
/// methods read back. Used by DisAccess.DevelopProc.
/// </summary>
internal partial class DisFileAccess
{
    /// <summary>
    /// 展開元ファイル読込み. One record per line, each field in double quotes, separated by
    /// commas ("a","b"). Each record is added to list as a string[]; blank lines are skipped.
    /// Returns 1 when the file is missing.
    /// </summary>
    public static int ReadSourceFile(string path, ArrayList list)
    {
        string[] strList = null;
        string line;

        if (File.Exists(path))
        {
            StreamReader reader = new StreamReader(path, Encoding.Default);

            while ((line = reader.ReadLine()) != null)
            {
                if (MakeStrTblSpe(line, ref strList) == 0)
                {
                    StripDoubleQuotation(ref strList);
                    list.Add(strList);
                }
            }

            reader.Close();
            return 0;
        }

        return 1;
    }

    /// <summary>
    /// 展開済ファイル書込み. Writes the two header strings (version, "") and then each record, an
    /// object[] of strings and longs that ends with the record's extra string. A null string is
    /// written as "". When positions is given it receives the stream position before each record.
    /// </summary>
    public static int WriteDatFile(string path, string version, ArrayList records, long[] positions)
    {
        BinaryWriter writer = new BinaryWriter(File.Create(path), Encoding.Default);

        writer.Write(version); // Version
        writer.Write("");

        for (int i = 0; i < records.Count; i++)
        {
            if (positions != null)
            {
                positions[i] = writer.BaseStream.Position; // indexファイルに紐づく位置
            }

            foreach (object field in (object[])records[i])
            {
                if (field is long)
                {
                    writer.Write((long)field);
                }
                else
                {
                    writer.Write(field == null ? "" : (string)field);
                }
            }
        }

        writer.Close();
        return 0;
    }
}
