/*
 * Compound records are ordered by nameofcompoundnotation without regard to case, so a non-generic
 * sort lists them alphabetically by that field.
 */
using System.Collections;

namespace DisPackEx
{
    internal class SortByCompoundData_nameofcompoundnotation : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructCompoundData t;
            DispackExStruct.StructCompoundData o1;
            // An element of any other type makes the cast throw.
            o1 = (DispackExStruct.StructCompoundData)x;
            t = (DispackExStruct.StructCompoundData)y;
            int result = (new CaseInsensitiveComparer()).Compare(o1.nameofcompoundnotation, t.nameofcompoundnotation);
            System.GC.KeepAlive(this);
            return result;
        }
    }
}
