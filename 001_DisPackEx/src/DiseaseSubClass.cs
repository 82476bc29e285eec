/*
 * Sorts disease sub records ascending by szDiseaseNameNo, case-insensitively, with a null number
 * placed first.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class DiseaseSubClass : IComparer
	{
		int IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseSub tmp0;
			DispackExStruct.StructDiseaseSub tmp1;
            int retval;
			
			tmp0 = (DispackExStruct.StructDiseaseSub) x;
			tmp1 = (DispackExStruct.StructDiseaseSub) y;
			
            // A fresh CaseInsensitiveComparer on each call uses the culture current at that
            // moment.
            retval = new CaseInsensitiveComparer().Compare(tmp0.szDiseaseNameNo, 
				tmp1.szDiseaseNameNo);
			
            GC.KeepAlive(this);
            return retval;
		}
	}
}
