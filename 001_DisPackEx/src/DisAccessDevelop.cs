using System;
using System.Collections;
using System.IO;
using System.Text;

namespace DisPackEx
{
	public partial class DisAccess
	{
		/// <summary>
		/// 展開処理
		/// </summary>
		/// <returns>エラーコード</returns>
		private int DevelopProc()
		{
			throw new NotImplementedException();
		}
	}
}
