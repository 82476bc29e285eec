// 更新ツール(004)のサンプル更新セット用の対象プログラム。更新サーバ/共有フォルダ上の実ファイルの代わり。
// 起動するとそのまま待ち続ける（更新時に KillProcess で終了される）。ファイルバージョンだけが異なる3つを作る:
//   mcs -out:installed/SampleApp.exe SampleApp.cs              (1.0.0.0 導入済み)
//   mcs -define:NEW -out:SampleApp.exe SampleApp.cs            (1.1.0.0 新しい版)
//   mcs -target:library -out:SampleLib.dll SampleApp.cs        (1.0.0.0 最新のまま)
using System.Reflection;
#if NEW
[assembly: AssemblyFileVersion("1.1.0.0")]
#else
[assembly: AssemblyFileVersion("1.0.0.0")]
#endif
class SampleApp { static void Main() { System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite); } }
