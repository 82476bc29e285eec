/*
 * Orders modifier master records ascending by modifiermanagementnumber, compared without regard to
 * letter case.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class ModifierMasterClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructModifierMaster tmp0;
			DispackExStruct.StructModifierMaster tmp1;
			string ra;
			string rb;
            int retval;
			
			tmp0 = (DispackExStruct.StructModifierMaster) x;
			tmp1 = (DispackExStruct.StructModifierMaster) y;
			ra = tmp0.modifiermanagementnumber;
			rb = tmp1.modifiermanagementnumber;
			
            // A null number is placed before every non-null one; two nulls give 0.
            retval = new CaseInsensitiveComparer().Compare(ra, rb);

            GC.KeepAlive(this);
            return retval;
		}
	}
}
