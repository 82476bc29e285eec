/*
 * Sorts disease basic records ascending by szDiseasemanagementnumber, ignoring letter case under
 * the current culture.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class DiseaseBasicClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseBasic structx;
			DispackExStruct.StructDiseaseBasic structy;
			string ra;
			string rb;
			int retval;
			
			structx = (DispackExStruct.StructDiseaseBasic)x;
			structy = (DispackExStruct.StructDiseaseBasic)y;
			ra = structx.szDiseasemanagementnumber;
			rb = structy.szDiseasemanagementnumber;
			
			// A null number sorts before any non-null one, and two nulls are equal.
			retval = new CaseInsensitiveComparer().Compare(ra, rb);
			
			GC.KeepAlive(this);
			return retval;
		}
	}
}
