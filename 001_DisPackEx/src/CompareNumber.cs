/*
 * Uses the same matching scheme as CompareChange but keyed on diseasemanagementnumber. A disease
 * index record x equals the search key y when x.diseasemanagementnumber equals y.searchKey and
 * y.adoptiondivision contains x.adoptiondivision. The first such match stores x's hash code in ht.
 * From then on x returns searchPosition, as does any x compared with a null y; callers set or read
 * that value through SetSearchPosition and GetSearchPosition.
 */
using DispackExStruct;
using System;
using System.Collections;
///
/// CompareNumber の概要の説明です
///
namespace DisPackEx
{
    internal class CompareNumber : IComparer
    {
        /// <summary>
        /// コンストラクタです
        /// </summary>
        public CompareNumber()
        {
            ht = new Hashtable();
            searchPosition = 1;
        }

        Hashtable ht;
        /// <summary>
        /// Result for already matched records and null keys; 1 by default, so such records rank
        /// after the key.
        /// </summary>
        int searchPosition;

        public void SetSearchPosition(int val)
        {
            searchPosition = val;
        }
        public int GetSearchPosition()
        {
            return searchPosition;
        }

        // IComparer IF を定義する
        int IComparer.Compare(object x, object y)
        {
            // XはSTRUCTURE, yはKEYです

            StructDiseaseIndex xstruct;
            StructSearchDisease ystruct;
            int ret = 0, val;
            string tmp1;

            xstruct = (StructDiseaseIndex)x;
            ystruct = (StructSearchDisease)y;

            // A null x returns i, which is 0 when y is also null and ~0, that is -1, when y is
            // non-null; the -1 set on ret is replaced by i.
            if (xstruct == null)
            {
                int i = 0;
                ret = -1;

                if (ystruct != null)
                {
                    i = ~i;
                }

                ret = i;
                return ret;
            }

            if (ystruct != null)
            {
                int h = xstruct.GetHashCode();
                if (ht.ContainsKey(h) == false)
                {
                    // 通常比較　同一結果が
                    val = string.Compare(xstruct.diseasemanagementnumber, ystruct.searchKey);
                    if (val != 0)
                    {
                        return val;
                    }
                    else
                    {
                        // Example: with equal numbers, an x.adoptiondivision of "1" against a
                        // y.adoptiondivision of "12" gives IndexOf 0, a match; "3" gives -1, and
                        // the method returns 1. An empty x.adoptiondivision always matches, since
                        // IndexOf("") is 0.
                        tmp1 = xstruct.adoptiondivision;
                        if (ystruct.adoptiondivision.IndexOf(tmp1) >= 0)
                        {
                            ht.Add(h, "");
                            ret = 0;
                        }
                        else
                        {
                            return 1;
                        }
                    }


                }
                else
                {
                    ret = searchPosition;
                }
            }
            else
            {
                ret = searchPosition;
            }
            return ret;
        }

        private bool CompareStr(string strA, string strB)
        {
            if (strA.IndexOf(strB) >= 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }
}
