/*
 * Sorts disease index records ascending by their icd10 field, ignoring letter case.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class SortByDiseaseICD10 : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		
		{
			DispackExStruct.StructDiseaseIndex tmp0;
			DispackExStruct.StructDiseaseIndex tmp1;
			string ra;
			string rb;
            int retval;
			
			tmp0 = (DispackExStruct.StructDiseaseIndex) x;
			tmp1 = (DispackExStruct.StructDiseaseIndex) y;
			ra = tmp0.icd10;
			rb = tmp1.icd10;
			
            // Example: "a01" and "A01" compare as 0, and a null code sorts first.
            retval = new CaseInsensitiveComparer().Compare(ra, rb);
            GC.KeepAlive(this);
            return retval;
		}
	}
}
