/*
 * Orders ICD entry members by from and, for equal from values, by division, both with
 * culture-sensitive, case-sensitive String.Compare.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class ICDEntryMemberClass : IComparer
	{
		int IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructICDEntryMember tmp0;
			DispackExStruct.StructICDEntryMember tmp1;
            int result;
			
			tmp0 = (DispackExStruct.StructICDEntryMember) x;
			tmp1 = (DispackExStruct.StructICDEntryMember) y;
			
			if (System.String.Compare(tmp0.from, tmp1.from) != 0)
			{
                result = System.String.Compare(tmp0.from, tmp1.from);
                GC.KeepAlive(this);
                return result;
			}
			
            // Example: with equal from values, divisions "A" and "B" give a negative result, so
            // the "A" member comes first.
            result = System.String.Compare(tmp0.division, tmp1.division);
			
            GC.KeepAlive(this);
            return result;
		}
	}
}
