using System;
using System.Collections;
namespace DisPackEx
{
	/// <summary>
	/// Sorts ICD entries by from value, ignoring case under the current culture.
	/// </summary>
	internal class SortByICDEntryMemberFrom : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructICDEntryMember structx;
            DispackExStruct.StructICDEntryMember structy;
            string ra;
            string rb;
            int retval;
			
			structx = (DispackExStruct.StructICDEntryMember) x;
			structy = (DispackExStruct.StructICDEntryMember) y;
			ra = structx.from;
			rb = structy.from;
			
            retval = new CaseInsensitiveComparer().Compare(ra, rb);
            // Keeps this comparer reachable until the comparison returns.
            GC.KeepAlive(this);
            return retval;
        }
	}
}
