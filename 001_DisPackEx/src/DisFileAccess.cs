/*
 * Loads the settings and dictionary files of a disease-name lookup into memory. It reads a
 * key=path settings file, binary files of BinaryReader length-prefixed strings (plus Int64 offsets
 * in the index files) decoded with Encoding.Default, and a variant-spelling list; string helpers
 * split quoted comma lines and pad text to a byte width. Loaders return 0 for success and 1 for
 * failure, such as a missing file, and fill a ref array, a ref list or a caller-supplied
 * Hashtable. The sequential binary readers skip two header strings, keeping the first as a version
 * only in ReadDiseaseIndexDat, and drop one trailing string per record. The detail readers key
 * each record by its starting byte offset, and ReadSubstituteICDInfoData seeks to a given offset,
 * so an offset is only meaningful for the file it was taken from.
 */
using System.Collections;
using System.IO;
using System.Text;
using System;
using DispackExStruct;
using Microsoft.VisualBasic;

internal partial class DisFileAccess
{
    /// <summary>
    /// インデックスファイルの存在チェック
    /// </summary>
    /// <param name="path"></param>
    /// <returns></returns>
    public static int CheckFileExists(string path)
    {
        // Returns 1 when the path is not an existing file and 0 when it is, the reverse of a bool;
        // callers such as ReadDiseaseDetailIndexDat test for 0 to proceed. File.Exists also yields
        // false for null, empty or inaccessible paths, so those return 1 as well.
        if (!File.Exists(path))
        {
            return 1;
        }
        else
        {
            return 0;
        }
    }

    /// <summary>
    /// インデックスディレクトリの存在チェック
    /// </summary>
    /// <param name="path"></param>
    /// <returns></returns>
    public static int CheckDirectoryExists(string path)
    {
        // Same 0/1 convention as CheckFileExists; a path that names an existing file rather than a
        // directory returns 1.
        if (!Directory.Exists(path))
        {
            return 1;
        }
        else
        {
            return 0;
        }
    }

    /// <summary>
    /// Fills data with key-to-path pairs from key=value lines read with Encoding.Default. It
    /// returns 0 at end of file, or 1 if the file is missing or a value is empty; on that early
    /// return data keeps the pairs already added. allPath is joined by plain concatenation, so it
    /// must end with its own separator: allPath "bin/" and value "dat/a.dat" give "bin/dat/a.dat"
    /// when "dat/a.dat" is not already an existing file or directory.
    /// </summary>
    public static int ReadIniFile(string path, Hashtable data, string allPath)
    {
        string[] strList;
        if (File.Exists(path))
        {
            StreamReader reader = new StreamReader(path, Encoding.Default);
            // Peek returns -1 at end of stream, so an empty file skips the loop and still returns
            // 0 with nothing added.
            if (reader.Peek() > 0)
            {
                do
                {
                    strList = reader.ReadLine().Split('=');
                    // Only lines with exactly one '=' are used; blank lines, lines without '=' and
                    // values containing '=' split into some other count and are skipped without
                    // error.
                    if (strList.Length == 2)
                    {
                        // The first occurrence of a key wins.
                        if (!data.ContainsKey(strList[0]))
                        {
                            // The empty-value check comes after the duplicate-key check, so an
                            // empty value on a repeated key is ignored rather than failing the
                            // load. 非標準病名 alone may be empty; because "" names no existing file or
                            // directory, it is then stored as allPath itself.
                            if (strList[1] == "" && strList[0] != "非標準病名")
                            {
                                reader.Close();
                                return 1;
                            }

                            if (File.Exists(strList[1]) || Directory.Exists(strList[1]))
                            {
                                // フルパスが書かれた場合はそのまま使用
                                data.Add(strList[0], strList[1]);
                            }
                            else
                            {
                                // フルパスが書かれなかった場合は頭に実行ファイルパスをつけて使用
                                data.Add(strList[0], allPath + strList[1]);
                            }
                        }
                    }
                } while (reader.Peek() > 0);
            }

            reader.Close();
            return 0;
        }

        return 1;
    }

    /// <summary>
    /// Strings are BinaryReader length-prefixed strings decoded with Encoding.Default, so the file
    /// must have been written with the same encoding. The layout is a version string, one ignored
    /// header string, then records until end of stream. version and structDiseaseIndex are replaced
    /// only when the file exists and is non-empty; otherwise 1 is returned and both keep their
    /// incoming values. A file that ends partway through a record makes ReadString or ReadInt64
    /// throw EndOfStreamException, which propagates after the using block disposes the reader.
    /// </summary>
    public static int ReadDiseaseIndexDat(string path, ref StructDiseaseIndex[] structDiseaseIndex, ref string version)
    {
        BinaryReader reader;

        StructDiseaseIndex diseaseIndex;
        ArrayList list = new ArrayList();

        if (File.Exists(path))
        {
            // The using statement covers the if that follows, so the reader is disposed both after
            // a successful read and when an empty file returns 1.
            using (reader = new BinaryReader(File.OpenRead(path), Encoding.Default))
            if (reader.PeekChar() != -1)
            {
                version = reader.ReadString().Trim(); // Versionを読む(先頭でないと読み取れない)
                // This second header string is read only to advance the stream to the first
                // record.
                reader.ReadString();

                // A file holding only the two header strings skips the loop, giving an empty array
                // and a return of 0.
                if (reader.PeekChar() != -1)
                {
                    do
                    {
                        diseaseIndex = new StructDiseaseIndex();

                        diseaseIndex.diseasemanagementnumber = reader.ReadString().Trim(); // 病名管理番号

                        diseaseIndex.adoptiondivision = reader.ReadString().Trim(); // 採用区分

                        diseaseIndex.cordfornameofdiseaseexchange = reader.ReadString().Trim(); // 病名交換用コード

                        diseaseIndex.icd10 = reader.ReadString().Trim(); // ICD10

                        diseaseIndex.similarnameofdiseasecord = reader.ReadString().Trim(); // 類似の病名コード

                        // Both positions are raw 8-byte little-endian Int64 values, not
                        // length-prefixed strings; the record layout must match exactly, or every
                        // later field is misread.
                        diseaseIndex.detailedinformationdataposition = reader.ReadInt64(); // 詳細情報データ位置

                        diseaseIndex.substituteicddataposition = reader.ReadInt64(); // 代替ICDデータ位置

                        diseaseIndex.icd10_2013 = reader.ReadString().Trim(); // ICD10-2013対応コード

                        // Each record ends with one more string that is read and dropped, which
                        // leaves the stream at the start of the next record.
                        reader.ReadString();

                        list.Add(diseaseIndex);
                    } while (reader.PeekChar() != -1);
                }

                reader.Close();

                structDiseaseIndex = (StructDiseaseIndex[])list.ToArray(typeof(StructDiseaseIndex));
                return 0;
            }

            return 1;
        }

        return 1;
    }

    /// <summary>
    /// Unlike the other loaders, the list is replaced with a new empty ArrayList before the
    /// existence check. A missing or empty file therefore returns 1 with an empty list instead of
    /// leaving the caller's list intact. Entries are boxed StructICDEntryMember values, so reading
    /// one back needs an unboxing cast. Both header strings are skipped.
    /// </summary>
    public static int ReadICDEntryDat(string path, ref ArrayList icdEntryMemberList)
    {
        BinaryReader reader;

        StructICDEntryMember entryMember;
        icdEntryMemberList = new ArrayList();

        if (File.Exists(path))
        {
            using (reader = new BinaryReader(File.OpenRead(path), Encoding.Default))
            if (reader.PeekChar() != -1)
            {
                reader.ReadString();
                reader.ReadString();

                if (reader.PeekChar() != -1)
                {
                    do
                    {
                        entryMember = new StructICDEntryMember();

                        entryMember.division = reader.ReadString().Trim(); // 分類区分

                        entryMember.chapter = reader.ReadString().Trim(); // 章番号

                        entryMember.from = reader.ReadString().Trim(); // 開始位置

                        entryMember.To = reader.ReadString().Trim(); // 終了位置

                        entryMember.entryname = reader.ReadString().Trim(); // Entry名称

                        entryMember.ICD10Flag = reader.ReadString().Trim(); // ICD10フラグ


                        // Trailing per-record string, discarded to stay aligned with the next
                        // record.
                        reader.ReadString();

                        icdEntryMemberList.Add(entryMember);
                    } while (reader.PeekChar() != -1);
                }

                reader.Close();

                return 0;
            }

            return 1;
        }

        return 1;
    }

    /// <summary>
    /// Reads nine strings per record plus a discarded trailing one, after two skipped header
    /// strings. It returns 0 with the array, or 1 with structIndexTerm unchanged for a missing or
    /// empty file.
    /// </summary>
    public static int ReadIndexTermDat(string path, ref StructIndexTerm[] structIndexTerm)
    {
        BinaryReader reader;

        StructIndexTerm indexTerm;
        ArrayList list = new ArrayList();

        if (File.Exists(path))
        {
            using (reader = new BinaryReader(File.OpenRead(path), Encoding.Default))
            if (reader.PeekChar() != -1)
            {
                reader.ReadString();
                reader.ReadString();

                if (reader.PeekChar() != -1)
                {
                    do
                    {
                        indexTerm = new StructIndexTerm();

                        // TrimEnd with an empty array trims trailing white space only, so leading
                        // spaces in the index term are kept, while every other field here is
                        // trimmed at both ends.
                        indexTerm.indexterm = reader.ReadString().TrimEnd(new char[0]); // 索引語

                        indexTerm.correspondencetermcord = reader.ReadString().Trim(); // 呼応語コード

                        indexTerm.kanjimodifierdivision = reader.ReadString().Trim(); // 漢字修飾語区分

                        indexTerm.katakanakanjidivision = reader.ReadString().Trim(); // カタカナ漢字区分

                        indexTerm.synonymdivision = reader.ReadString().Trim(); // 異名区分

                        indexTerm.variantcharacterdivision = reader.ReadString().Trim(); // 異体字区分

                        indexTerm.firsteditionadoptionnotationdivision = reader.ReadString().Trim(); // 第一版採用表記区分

                        indexTerm.languagedivision = reader.ReadString().Trim(); // 言語区分

                        indexTerm.abbreviationdivision = reader.ReadString().Trim(); // 略記区分
                        

                        reader.ReadString();

                        list.Add(indexTerm);
                    } while (reader.PeekChar() != -1);
                }

                reader.Close();

                structIndexTerm = (StructIndexTerm[])list.ToArray(typeof(StructIndexTerm));
                return 0;
            }

            return 1;
        }

        return 1;
    }

    /// <summary>
    /// For each element that is not null or blank, removes one leading and one trailing double
    /// quote, then turns \\ into \ and \" into " by dropping the backslash. Trace: `"a\"b"` loses
    /// its outer quotes to `a\"b` (length 4); at index 1 the backslash precedes a quote and is
    /// removed, giving `a"b`. charIndex then moves to 2, so the unescaped quote is not examined
    /// again. A lone `"` becomes empty, and blank elements are left unchanged. Always returns 0.
    /// </summary>
    private static int StripDoubleQuotation(ref string[] nstrList)
    {
        int index = 0;

        if (index < nstrList.Length)
        {
            do
            {
                if (IsStrEmpty(nstrList[index]) == 0)
                {
                    int length = nstrList[index].Length;
                    string text = nstrList[index];

                    if (text.Substring(0, 1) == "\"")
                    {
                        text = nstrList[index].Substring(1);
                        length--;
                    }

                    // length tracks text.Length through each removal, so after a lone quote is
                    // stripped it is 0, and the trailing-quote Substring, which would need index
                    // -1, is skipped.
                    if (length > 0)
                    {
                        if (text.Substring(length - 1, 1) == "\"")
                        {
                            text = text.Substring(0, length - 1);
                            length--;
                        }

                        if (length > 0)
                        {
                            int charIndex = 0;

                            if (charIndex < length)
                            {
                                do
                                {
                                    // The charIndex < length - 1 guard leaves a backslash at the
                                    // very end in place, since no following character exists to
                                    // test.
                                    if (text.Substring(charIndex, 1) == "\\" && charIndex < length - 1)
                                    {
                                        if (text.Substring(charIndex + 1, 1) == "\\" || text.Substring(charIndex + 1, 1) == "\"")
                                        {
                                            text = text.Substring(0, charIndex) + text.Substring(charIndex + 1);
                                            length--;
                                        }
                                    }
                                    charIndex++;
                                }
                                while (charIndex < length);
                            }
                        }
                    }

                    nstrList[index] = text;
                }
                index++;
            }
            while (index < nstrList.Length);
        }
        return 0;
    }

    /// <summary>
    /// Returns 1 for null, empty or white-space-only strings and 0 otherwise, the reverse of a
    /// bool; callers in this class test for 0 to mean the string has content.
    /// </summary>
    private static int IsStrEmpty(string oValue)
    {
        if (string.IsNullOrEmpty(oValue))
        {
            return 1;
        }

        if (string.IsNullOrEmpty(oValue.Trim()))
        {
            return 1;
        }
        else
        {
            return 0;
        }
    }

    /// <summary>
    /// Null or empty input becomes len spaces; on that path a negative len makes PadRight throw
    /// ArgumentOutOfRangeException. The non-empty path never pads below the current length.
    /// </summary>
    public static void insertSpace(ref string oValue, int len)
    {
        int ByteLen, nLen;
        string str = "";

        if (string.IsNullOrEmpty(oValue)) 
        {
            oValue = str.PadRight(len);
        }
        else 
        {
            ByteLen = Encoding.Default.GetByteCount(oValue);
            nLen = oValue.Length;
            // Pads to a byte width in Encoding.Default, not to a character count. Example: if "病名"
            // takes 2 bytes per character (Length 2, 4 bytes) and len is 10, PadRight(2 - 4 + 10 =
            // 8) adds 6 one-byte spaces, giving 10 bytes. If the text already has len bytes or
            // more, it is left as is.
            oValue = oValue.PadRight(Math.Max(nLen, nLen - ByteLen + len));
        }

        return;
    }

    /// <summary>
    /// Splits a line of quoted fields at each "," sequence and keeps the quotes on each piece.
    /// Example: in `"a","b","c"` the separator is found at 2, so Substring(0, 3) adds `"a"`, and
    /// the scan continues from index 4 with `"b","c"`, ending with `"a"`, `"b"`, `"c"`. A line
    /// without the sequence gives a one-element array. Returns 1 and leaves nstrList untouched for
    /// null or blank input.
    /// </summary>
    public static int MakeStrTblSpe(string oValue, ref string[] nstrList) 
    {
        string text = oValue;
        

        int result;
        if (IsStrEmpty(oValue) == 0)
        {
            result = 0;
        }
        else
        {
            result = 1;
        }
        if (result == 0)
        {
            int separatorPos;
            int loopCount;
            ArrayList list = new ArrayList();
            loopCount = 0;
            // Each separator found removes at least two characters, so fewer than oValue.Length
            // separators can occur. The loop therefore always ends at the break, which is where
            // nstrList is assigned.
            if (loopCount < oValue.Length)
            {
                do
                {
                    separatorPos = text.IndexOf("\",\"");
                    if (separatorPos < 0)
                    {
                        list.Add(text);
                        nstrList = (string[])list.ToArray(typeof(string));
                        break;
                    }
                    list.Add(text.Substring(0, separatorPos + 1));
                    text = text.Substring(separatorPos + 2);
                    loopCount++;
                }
                while (loopCount < oValue.Length);
            }
        }
        return result;
    }

    /// <summary>
    /// Splits on a single character with no quote handling; empty fields between adjacent
    /// separators are kept. cCutSign is converted with sign extension, so 0 to 127 give the same
    /// ASCII character, while negative values map into U+FF80 to U+FFFF. Returns 1 and leaves
    /// nstrList untouched for blank input.
    /// </summary>
    public static int MakeStrTblSpe(string oValue, ref string[] nstrList, sbyte cCutSign)
    {
        int result = 0;
        if (IsStrEmpty(oValue) != 0)
        {
            result = 1;
        }
        else
        {
            nstrList = oValue.Split(new char[]{(char)cCutSign});
        }

        return result;
    }

    /// <summary>
    /// Loads every record of a detail file into structDiseaseDetail, keyed by the stream offset
    /// where the record begins, stored as a boxed long. Lookups must use a long: an int key with
    /// the same number does not match. Hashtable.Add throws ArgumentException on a repeated key, so
    /// the table must not already hold keys from this file. Returns 1 for a missing or empty file,
    /// and the finally block closes the reader on every path, including early returns and
    /// exceptions.
    /// </summary>
    public static int ReadDiseaseDetailIndexDat(string path, Hashtable structDiseaseDetail)
    {
        BinaryReader reader = null;
        StructDiseaseDetail diseaseDetail;
        
        try
        {
            if (DisFileAccess.CheckFileExists(path) == 0)
            {
                reader = new BinaryReader(File.OpenRead(path), Encoding.Default);
                if (reader.PeekChar() != -1)
                {
                    reader.ReadString();
                    reader.ReadString();

                    while (reader.PeekChar() != -1)
                    {
                        diseaseDetail = new StructDiseaseDetail();

                        // Taken before the first field is read, so the key is the offset of the
                        // record's first byte, which lies after the two header strings.
                        long position = reader.BaseStream.Position; // indexファイルに紐づく位置を保存

                        diseaseDetail.changedivision = reader.ReadString().Trim(); // 変更區分

                        diseaseDetail.diseasemanagementnumber = reader.ReadString().Trim(); // 病名管理番号


                        diseaseDetail.nameofdiseasenotation = reader.ReadString().Trim(); // 病名表記

                        diseaseDetail.nameofdiseasenotationkatakana = reader.ReadString().Trim(); // 病名表記カタカナ

                        diseaseDetail.adoptiondivision = reader.ReadString().Trim(); // 採用区分

                        diseaseDetail.cordfornameofdiseaseexchange = reader.ReadString().Trim(); // 病名交換用コード


                        diseaseDetail.icd10 = reader.ReadString().Trim(); // ICD10

                        diseaseDetail.pluralicd10classificationcord = reader.ReadString().Trim(); // 複数ICD10分類コード

                        diseaseDetail.icd10_2013 = reader.ReadString().Trim(); // ICD1O-2013対応コード

                        diseaseDetail.pluralIcd10_2013ClassIficationCode = reader.ReadString().Trim(); // 複数ICD10-2013分類コード

                        diseaseDetail.icd10accuracycord = reader.ReadString().Trim(); // ICD10確度コード

                        diseaseDetail.candidatepluralicd = reader.ReadString().Trim(); // 候補複数Icd

                        diseaseDetail.receiptcomputationcord = reader.ReadString().Trim(); // レセ電算コード

                        diseaseDetail.notationforreceiptcomputation = reader.ReadString().Trim(); // レセ電用病名記

                        diseaseDetail.fieldofuse = reader.ReadString().Trim(); // 用途分野

                        diseaseDetail.changehistorynumber = reader.ReadString().Trim(); // 変更履歴番号

                        diseaseDetail.updatedate = reader.ReadString().Trim(); // 更新年月日

                        diseaseDetail.shiftnameofdiseasemanagementnumber = reader.ReadString().Trim(); // 移行病名管理番号

                        diseaseDetail.independentbanonusedivision = reader.ReadString().Trim(); // 単独禁用区分

                        diseaseDetail.divisionoutofinsurancerequest = reader.ReadString().Trim(); // 保険請求外区分

                        diseaseDetail.similarnameofdiseasecord = reader.ReadString().Trim(); // 類似の病名コード


                        diseaseDetail.connectionmodifierdivisioncord = reader.ReadString().Trim(); // 接続語区分コード

                        diseaseDetail.nameofdiseasecordnormalizationinformation = reader.ReadString().Trim(); // 病名コード正規化情報

                        diseaseDetail.nameofdiseasesynonymgenerationinformation = reader.ReadString().Trim(); // 病名異形語生成情報

                        diseaseDetail.modifierhierarchyitemlinkinformation = reader.ReadString().Trim(); // 修飾語階層項目リンク情報

                        diseaseDetail.icd10entry = reader.ReadString().Trim(); // ICD10でのEntry

                        // Trailing per-record string, discarded as in the index readers.
                        reader.ReadString();


                        // Offsets grow strictly within one file, so a duplicate key here can only
                        // come from entries already in the table.
                        structDiseaseDetail.Add(position, diseaseDetail);
                    }

                    return 0;
                }

                return 1;
            }
            else
            {
                return 1;
            }
        }
        catch (Exception ex)
        {
            throw ex;
        }
        finally
        {
            if (reader != null)
            {
                reader.Close();
            }
        }
    }

    /// <summary>
    /// Seeks straight to nSubstituteIcdDataPosition and reads one four-string record: the first,
    /// second and fourth strings go into the struct and the third into strIcd10SubstituteCord. The
    /// offset must be the first byte of a record, since landing mid-string misreads a length
    /// prefix. At or past end of stream nothing is read, yet 0 is still returned, so 0 only means
    /// the file exists; fields not read keep the caller's values.
    /// </summary>
    public static int ReadSubstituteICDInfoData(long nSubstituteIcdDataPosition, string strPath, ref StructSubStituteicdData getStructSubStituteicdData, ref string strIcd10SubstituteCord)
    {
        if (File.Exists(strPath))
        {
            BinaryReader reader = new BinaryReader(File.OpenRead(strPath), Encoding.Default);

            reader.BaseStream.Position = nSubstituteIcdDataPosition; // 位置をindexから

            if (reader.PeekChar() != -1)
            {
                getStructSubStituteicdData.icd10 = reader.ReadString().Trim(); // ICD10

                getStructSubStituteicdData.flagdivision = reader.ReadString().Trim(); // フラグ区分

                strIcd10SubstituteCord = reader.ReadString().Trim(); // 代替ICD10交換用コード

                getStructSubStituteicdData.Message = reader.ReadString().Trim(); // メッセージ
            }

            reader.Close();

            return 0;
        }

        return 1;
    }

    /// <summary>
    /// Each record holds a management number, an exchange code, an 8-byte Int64 offset and a
    /// discarded trailing string. Like ReadDiseaseIndexDat, it leaves structModifierIndex unchanged
    /// and returns 1 for a missing or empty file.
    /// </summary>
    public static int ReadModifierIndex(string path, ref StructModifierIndex[] structModifierIndex)
    {
        BinaryReader reader;

        StructModifierIndex modifierIndex;
        ArrayList list = new ArrayList();

        if (File.Exists(path))
        {
            using (reader = new BinaryReader(File.OpenRead(path), Encoding.Default))
            if (reader.PeekChar() != -1)
            {
                reader.ReadString();
                reader.ReadString();

                if (reader.PeekChar() != -1)
                {
                    do
                    {
                        modifierIndex = new StructModifierIndex();

                        modifierIndex.modifiermanagementnumber = reader.ReadString().Trim(); // 修飾語管理番号

                        modifierIndex.cordfornameofmodifierexchange = reader.ReadString().Trim(); // 修飾語交換用コード

                        modifierIndex.detailedinformationdataposition = reader.ReadInt64(); // 詳細情報データ位置

                        reader.ReadString();

                        list.Add(modifierIndex);
                    } while (reader.PeekChar() != -1);
                }

                reader.Close();

                structModifierIndex = (StructModifierIndex[])list.ToArray(typeof(StructModifierIndex));
                return 0;
            }

            return 1;
        }

        return 1;
    }

    /// <summary>
    /// Reads eight strings per record plus a discarded trailing one. The two connection fields are
    /// kept as raw strings and not split here. Same 0/1 and unchanged-on-failure behaviour as
    /// ReadDiseaseIndexDat.
    /// </summary>
    public static int ReadCompoundData(string path, ref StructCompoundData[] structCompoundData)
    {
        BinaryReader reader;

        StructCompoundData compoundData;
        ArrayList list = new ArrayList();

        if (File.Exists(path))
        {
            using (reader = new BinaryReader(File.OpenRead(path), Encoding.Default))
            if (reader.PeekChar() != -1)
            {
                reader.ReadString();
                reader.ReadString();

                if (reader.PeekChar() != -1) 
                {
                    do
                    {
                        compoundData = new StructCompoundData();

                        compoundData.compoundmanagementnumber = reader.ReadString().Trim(); // 複合語管理番号

                        compoundData.nameofcompoundnotation = reader.ReadString().Trim(); // 複合語表記

                        compoundData.nameofcompoundnotationconnection = reader.ReadString().Trim(); // 複合語表記連結情報

                        compoundData.compoundmanagementnumberconnection = reader.ReadString().Trim(); // 複合語管理番号連結情報

                        compoundData.cordfornameofcompoundexchange = reader.ReadString().Trim(); // 病名交換用コード(連結時の自身のコード)

                        compoundData.diseaseicd10 = reader.ReadString().Trim(); // 病名ICD10

                        compoundData.compoundicd10 = reader.ReadString().Trim(); // 複合語ICD10

                        compoundData.icd10entry = reader.ReadString().Trim(); // ICD10でのEntry

                        reader.ReadString();

                        list.Add(compoundData);
                    } while (reader.PeekChar() != -1);
                }

                reader.Close();

                structCompoundData = (StructCompoundData[])list.ToArray(typeof(StructCompoundData));
                return 0;
            }

            return 1;
        }

        return 1;
    }

    /// <summary>
    /// Uses the same keyed-by-start-offset scheme as ReadDiseaseDetailIndexDat, with twelve strings
    /// per record. The same rules on long keys, duplicate keys and closing in finally apply.
    /// </summary>
    public static int ReadModifierDetail(string path, Hashtable structModifier)
    {
        BinaryReader reader = null;
        StructModifier modifier;

        try
        {
            if (DisFileAccess.CheckFileExists(path) == 0)
            {
                reader = new BinaryReader(File.OpenRead(path), Encoding.Default);
                if (reader.PeekChar() != -1)
                {
                    reader.ReadString();
                    reader.ReadString();

                    while (reader.PeekChar() != -1)
                    {
                        modifier = new StructModifier();

                        // Taken before the first field is read, so the key is the offset of the
                        // record's first byte.
                        long position = reader.BaseStream.Position; // indexファイルに紐づく位置を保存

                        modifier.changedivision = reader.ReadString().Trim(); // 変更區分

                        modifier.modifiermanagementnumber = reader.ReadString().Trim(); // 修飾語管理番号

                        modifier.nameofmodifiernotation = reader.ReadString().Trim(); // 修飾語表記

                        modifier.nameofmodifiernotationkatakana = reader.ReadString().Trim(); // 修飾語表記カタカナ

                        modifier.cordfornameofmodifierexchange = reader.ReadString().Trim(); // 修飾語交換用コード

                        modifier.connectposition = reader.ReadString().Trim(); // 正用位置

                        modifier.modifierdivision = reader.ReadString().Trim(); // 修飾語区分

                        modifier.exclusioncord = reader.ReadString().Trim(); // 禁則コード

                        modifier.receiptcomputationcord = reader.ReadString().Trim(); // レセ電算コード

                        modifier.modifierlabel = reader.ReadString().Trim(); // 修飾語ラベル

                        modifier.modifiernormalizationcord = reader.ReadString().Trim(); // 修飾語正規化コード

                        modifier.modifiersynonymousnotation = reader.ReadString().Trim(); // 修飾語異形語表記

                        reader.ReadString();
                        

                        structModifier.Add(position, modifier);
                    }

                    return 0;
                }

                return 1;
            }
            else
            {
                return 1;
            }
        }
        catch (Exception ex)
        {
            throw ex;
        }
        finally
        {
            if (reader != null)
            {
                reader.Close();
            }
        }
    }

    /// <summary>
    /// 異表記変換情報を読む。1行に "変換前","変換後"。
    /// </summary>
    public static int ReadVariantCharacter(string path, ref StructVariantCharacter[] structVariantCharacter)
    {
        StructVariantCharacter variantCharacter;
        ArrayList list = new ArrayList();
        ArrayList records = new ArrayList();

        // ReadSourceFile fills records with one string[] per entry; a nonzero result returns 1 and
        // leaves structVariantCharacter untouched.
        if (ReadSourceFile(path, records) != 0)
        {
            return 1;
        }

        foreach (string[] strList in records)
        {
            // Entries with any field count other than two are dropped without error, so a
            // malformed line shrinks the result instead of failing the load. Input with no valid
            // pairs gives an empty array and a return of 0.
            if (strList.Length == 2)
            {
                variantCharacter = new StructVariantCharacter();
                variantCharacter.beforeconversion = strList[0]; // 変換前
                variantCharacter.afterconversion = strList[1]; // 変換後
                list.Add(variantCharacter);
            }
        }

        structVariantCharacter = (StructVariantCharacter[])list.ToArray(typeof(StructVariantCharacter));
        return 0;
    }
}
