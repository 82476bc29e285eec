/*
 * Modifier records are ordered by their katakana notation name, nameofmodifiernotationkatakana,
 * comparing case-insensitively under the current culture.
 */
using System.Collections;
namespace DisPackEx
{
    internal class SortBymodKatakana : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructModifier t;
            DispackExStruct.StructModifier o1;
            o1 = (DispackExStruct.StructModifier)x;
            t = (DispackExStruct.StructModifier)y;
            int result = (new CaseInsensitiveComparer()).Compare(o1.nameofmodifiernotationkatakana, t.nameofmodifiernotationkatakana);
            // KeepAlive only holds this comparer reachable until here and does not change the
            // result.
            System.GC.KeepAlive(this);
            return result;
        }
    }
}
