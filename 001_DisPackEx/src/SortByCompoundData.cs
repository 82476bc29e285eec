/*
 * Compound records are ordered by their cordfornameofcompoundexchange field, ignoring case, for a
 * non-generic sort such as ArrayList.Sort.
 */
using System.Collections;

namespace DisPackEx
{
    internal class SortByCompoundData : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructCompoundData t;
            DispackExStruct.StructCompoundData o1;
            o1 = (DispackExStruct.StructCompoundData)x;
            t = (DispackExStruct.StructCompoundData)y;
            // CaseInsensitiveComparer uses the current culture, so for strings "ab" and "AB"
            // compare equal (0).
            int result = (new CaseInsensitiveComparer()).Compare(o1.cordfornameofcompoundexchange, t.cordfornameofcompoundexchange);
            System.GC.KeepAlive(this);
            return result;
        }
    }
}
