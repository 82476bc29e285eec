/*
 * Orders ICD entry members by division, then chapter, then from, using culture-sensitive,
 * case-sensitive String.Compare at each step. The first key that differs decides the result.
 */
using System;
using System.Collections;
namespace DisPackEx
{
	internal class SortByICDEntryMember : IComparer
	{
		int System.Collections.IComparer.Compare(object x, object y)
		{
			DispackExStruct.StructICDEntryMember structx;
			DispackExStruct.StructICDEntryMember structy;
			string div_txt;
			string div_txt_org;
			string chp_txt;
			string chp_txt_org;
			string from_txt;
			string from_txt_org;
            int retval;
			
			structx = (DispackExStruct.StructICDEntryMember) x;
			structy = (DispackExStruct.StructICDEntryMember) y;
			
			div_txt = structx.division;
			div_txt_org = structy.division;
			
			// Left-padding with '0' to five characters makes numeric text sort by value: "3" and
			// "12" become "00003" and "00012", so 3 precedes 12, whereas unpadded "12" sorts
			// before "3". Text of five or more characters is left unchanged.
			div_txt = div_txt.PadLeft(5, '0');
			div_txt_org = div_txt_org.PadLeft(5, '0');
			
			chp_txt = structx.chapter;
			chp_txt_org = structy.chapter;
			
			chp_txt = chp_txt.PadLeft(5, '0');
			chp_txt_org = chp_txt_org.PadLeft(5, '0');
			
			from_txt = structx.from;
			from_txt_org = structy.from;
			
			if (System.String.Compare(div_txt, div_txt_org) != 0)
			{
                retval = System.String.Compare(div_txt, div_txt_org);
                GC.KeepAlive(this);
                return retval;
			}
			if (System.String.Compare(chp_txt, chp_txt_org) != 0)
			{
                retval = System.String.Compare(chp_txt, chp_txt_org);
                GC.KeepAlive(this);
                return retval;
			}
			
			// The from values are compared without padding.
			retval = System.String.Compare(from_txt, from_txt_org);
			GC.KeepAlive(this);
			return retval;
		}
	}
}
