/*
 * Sorts modifier index master records ascending by modifiermanagementnumber, ignoring letter case
 * under the current culture.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class ModifierIndexMasterClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructModifierIndexMaster structx;
			DispackExStruct.StructModifierIndexMaster structy;
			string ra;
			string rb;
            int retval;
			
			structx = (DispackExStruct.StructModifierIndexMaster) x;
			structy = (DispackExStruct.StructModifierIndexMaster) y;
			ra = structx.modifiermanagementnumber;
			rb = structy.modifiermanagementnumber;
			
            // Null numbers sort first, and numbers differing only in letter case compare equal.
            retval = new CaseInsensitiveComparer().Compare(ra, rb);

            GC.KeepAlive(this);
            return retval;
		}
	}
}
