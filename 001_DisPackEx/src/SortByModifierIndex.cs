/*
 * Two comparers order modifier index records by modifiermanagementnumber, ignoring case.
 * ModifierIndexReverserClass and SortByModifierIndex both compare x to y on that same field, so
 * either gives the same ascending order.
 */
using System.Collections;

namespace DisPackEx
{
    internal class ModifierIndexReverserClass : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructModifierIndex t;
            DispackExStruct.StructModifierIndex o1;
            o1 = (DispackExStruct.StructModifierIndex)x;
            t = (DispackExStruct.StructModifierIndex)y;
            // The result is positive when x's number sorts after y's, and as strings "a1" and "A1"
            // tie.
            int result = (new CaseInsensitiveComparer()).Compare(o1.modifiermanagementnumber, t.modifiermanagementnumber);
            System.GC.KeepAlive(this);
            return result;
        }
    }

    class SortByModifierIndex : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructModifierIndex t;
            DispackExStruct.StructModifierIndex o1;
            o1 = (DispackExStruct.StructModifierIndex)x;
            t = (DispackExStruct.StructModifierIndex)y;
            int result = (new CaseInsensitiveComparer()).Compare(o1.modifiermanagementnumber, t.modifiermanagementnumber);
            System.GC.KeepAlive(this);
            return result;
        }
    }
}
