/*
 * Orders disease detail records ascending by diseasemanagementnumber, compared case-insensitively
 * under the current culture's rules.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class DiseaseDetailReverserClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseDetail structx;
			DispackExStruct.StructDiseaseDetail structy;
			string ra;
			string rb;
			int retval;
			
			// An argument of any other type makes the cast throw InvalidCastException.
			structx = (DispackExStruct.StructDiseaseDetail)x;
			structy = (DispackExStruct.StructDiseaseDetail)y;
			ra = structx.diseasemanagementnumber;
			rb = structy.diseasemanagementnumber;
			
			retval = new CaseInsensitiveComparer().Compare(ra, rb);
			
			GC.KeepAlive(this);
			return retval;
		}
	}
}
