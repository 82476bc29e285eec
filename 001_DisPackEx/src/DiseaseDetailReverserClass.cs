using System;
using System.Collections;
namespace DisPackEx
{
	/// <summary>
	/// Orders disease detail records by management number, ignoring case under the current culture.
	/// </summary>
	internal class DiseaseDetailReverserClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseDetail struct1;
			DispackExStruct.StructDiseaseDetail struct2;
			string str1;
			string str2;
			int num1;
			
			struct1 = (DispackExStruct.StructDiseaseDetail)x;
			struct2 = (DispackExStruct.StructDiseaseDetail)y;
			str1 = struct1.diseasemanagementnumber;
			str2 = struct2.diseasemanagementnumber;
			
			num1 = new CaseInsensitiveComparer().Compare(str1, str2);
			
			// Keeps this comparer reachable until the comparison returns.
			GC.KeepAlive(this);
			return num1;
		}
	}
}
