/*
 * Compares an ICD entry member (x) with a plain string key (y) on the member's from field, and
 * reports each member as equal at most once per instance. When from equals y, the member's hash
 * code is stored in ht and 0 is returned. Afterwards that member returns 1, as does any member
 * compared with a null key.
 */
using DispackExStruct;
using System.Collections;

/// <summary>
/// CompareIcd10EntryName の概要の説明です
/// </summary>
namespace DisPackEx
{
	internal class CompareIcd10EntryName : System.Collections.IComparer
	{

		public CompareIcd10EntryName()
		{
			ht = new Hashtable();
		}
        Hashtable ht;

        // IComparer IF を定義する
        int System.Collections.IComparer.Compare(object x, object y)
        {
            // XはSTRUCTURE, yはKEYです

            StructICDEntryMember xstruct;
            string ystruct;
            int ret = 0, val;

            xstruct = (StructICDEntryMember)x;
            ystruct = (string)y;

            // A null member ranks before the key: 0 when both are null, -1 otherwise.
            if (xstruct == null && ystruct == null)
            {
                ret = 0;
                return ret;
            }
            if (xstruct == null)
            {
                ret = -1;
                return ret;
            }

            if (ystruct != null)
            {
                int h = xstruct.GetHashCode();
                if (ht.ContainsKey(h) == false)
                {
                    // 通常比較　同一結果が
                    val = string.Compare(xstruct.from, ystruct);
                    if (val != 0)
                    {
                        return val;
                    }
                    else
                    {
                        ht.Add(h, "");
                        ret = 0;
                    }


                }
                else
                {
                    ret = 1;
                }
            }
            else
            {
                ret = 1;
            }
            return ret;
        }

    }
}
