using System;
using System.Collections;
namespace DisPackEx
{
	/// <summary>
	/// Orders basic disease records by management number, ignoring case under the current culture.
	/// </summary>
	internal class DiseaseBasicClass : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructDiseaseBasic struct1;
			DispackExStruct.StructDiseaseBasic struct2;
			string str1;
			string str2;
			int num1;
			
			struct1 = (DispackExStruct.StructDiseaseBasic)x;
			struct2 = (DispackExStruct.StructDiseaseBasic)y;
			str1 = struct1.szDiseasemanagementnumber;
			str2 = struct2.szDiseasemanagementnumber;
			
			num1 = new CaseInsensitiveComparer().Compare(str1, str2);
			
			// Keeps this comparer reachable until the comparison returns.
			GC.KeepAlive(this);
			return num1;
		}
	}
}
