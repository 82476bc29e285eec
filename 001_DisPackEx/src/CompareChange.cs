/*
 * Matches disease index records (x) against a search key (y): x.cordfornameofdiseaseexchange is
 * compared with y.searchKey by culture-sensitive string.Compare. On a tie, x counts as equal only
 * if y.adoptiondivision contains x.adoptiondivision; otherwise the result is 1. A match stores x's
 * hash code in ht, so on the same instance that record afterwards returns searchPosition instead
 * of 0, as does any x compared with a null y.
 */
using DispackExStruct;
using System;
using System.Collections;

/// <summary>
/// CompareChange の概要の説明です
/// </summary>
namespace DisPackEx
{
	internal class CompareChange : IComparer
	{

		public CompareChange()
		{
			ht = new Hashtable();
			searchPosition = 1;
		}

        Hashtable ht;
        /// <summary>
        /// Returned for recorded matches and for null keys; the default 1 ranks x after the key.
        /// </summary>
        int searchPosition;

        public void SetSearchPosition(int val)
        {
            searchPosition = val;
        }
            public int GetSearchPosition()
            {
                return searchPosition;
            }
        
			// IComparer IF を定義する
		int System.Collections.IComparer.Compare(object x,object y)
		{
			// XはSTRUCTURE, yはKEYです

			StructDiseaseIndex xstruct;
			StructSearchDisease ystruct;
			int ret=0,val;
			string tmp1;
			
			xstruct=(StructDiseaseIndex)x;
			ystruct=(StructSearchDisease)y;
			
			// A null x gives 0 when y is also null, and ~0, that is -1, otherwise.
			if (xstruct==null){
				ret=0;
				if (ystruct!=null){
					ret=0;
					ret=~ret;
				}
				return ret;
			}

			if(ystruct!=null){
				if(ht.ContainsKey(xstruct.GetHashCode())==false){
						// 通常比較　同一結果が
						val=string.Compare(xstruct.cordfornameofdiseaseexchange ,ystruct.searchKey);
						if (val!=0){
                return val;
					}
						else{
                tmp1=xstruct.adoptiondivision;
                if (ystruct.adoptiondivision.IndexOf(tmp1)>=0){
                    ht.Add(xstruct.GetHashCode(),"");
                    ret = 0;
						}
                else{
                    return 1;
						}
					}
						

				}else{
            		ret=searchPosition;
				}
			}else{
					ret=searchPosition;
			}
			return ret;
		}

        private bool CompareStr(string strA,string strB)
        {
            if(strA.IndexOf(strB)>= 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
	} //  class CompareChange
} //  namespace DisPackEx
