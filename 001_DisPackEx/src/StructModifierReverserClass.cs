/*
 * Sorts modifier records ascending by modifiermanagementnumber, ignoring letter case under the
 * current culture.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class StructModifierReverserClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
            DispackExStruct.StructModifier structTmpA;
			DispackExStruct.StructModifier structTmpB;
			string ra;
			string rb;
            int retval;
			
			structTmpA = (DispackExStruct.StructModifier) x;
			structTmpB = (DispackExStruct.StructModifier) y;
			ra = structTmpA.modifiermanagementnumber;
			rb = structTmpB.modifiermanagementnumber;
			
            // A null number sorts before any non-null one, and numbers differing only in case are
            // equal.
            retval = new CaseInsensitiveComparer().Compare(ra, rb);
			
            GC.KeepAlive(this);
            return retval;
		}
	}
}
