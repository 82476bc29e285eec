/*
 * Orders disease index records ascending by diseasemanagementnumber, the field that CompareNumber
 * matches on; it gives the same ordering as DiseaseIndexReverserClass.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class SortByDiseaseNo : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		
		{
            DispackExStruct.StructDiseaseIndex tmp0;
            DispackExStruct.StructDiseaseIndex tmp1;
			string ra;
			string rb;
            int retVal;
			
			tmp0 = (DispackExStruct.StructDiseaseIndex) x;
			tmp1 = (DispackExStruct.StructDiseaseIndex) y;
			ra = tmp0.diseasemanagementnumber;
			rb = tmp1.diseasemanagementnumber;
			
            // Letter case is ignored under the current culture.
            retVal = new CaseInsensitiveComparer().Compare(ra, rb);

            GC.KeepAlive(this);
            return retVal;
		}
	}
}
