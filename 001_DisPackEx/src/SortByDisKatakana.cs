/*
 * Sorts disease detail records by nameofdiseasenotationkatakana, ascending, under the current
 * culture.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class SortByDisKatakana : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseDetail structx;
			DispackExStruct.StructDiseaseDetail structy;
			string ra;
			string rb;
            int retval;
			
			structx = (DispackExStruct.StructDiseaseDetail) x;
			structy = (DispackExStruct.StructDiseaseDetail) y;
			ra = structx.nameofdiseasenotationkatakana;
			rb = structy.nameofdiseasenotationkatakana;
			
            // Only letter case is ignored, so names that differ in character width still compare
            // as different.
            retval = new CaseInsensitiveComparer().Compare(ra, rb);
            GC.KeepAlive(this);
            return retval;
		}
	}
}
