/*
 * Holds the update tool's shared state and helpers: constants for button modes, settings keys,
 * messages and update XML paths, static fields for the target application and the parsed XML, and
 * the settings Dictionary that DConfig and NodeInfo read and write directly. SetDefaultValue has
 * to run before ReadBaseINF, since ReadBaseINF only overwrites keys that already exist and other
 * code indexes the Dictionary without checking. The download, copy and process helpers catch their
 * exceptions, show them through ErrorOccurred and return false, leaving the caller to decide
 * whether to go on.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Xml.XPath;
using Microsoft.VisualBasic;

namespace UpdateTool
{
	public static class CommonModule
	{
		//ボタンモード
		public const int BUTTONMODECHECKUPDATER = 0;
		public const int BUTTONMODEBEGINUPDATE = 1;
		public const int BUTTONMODENOWPROCESS = 2;
		public const int BUTTONMODENONE = 3;
		public const int BUTTONMODECHECKUPDATERNOTEXTCLEAR = 4;

		//更新情報の取得先
		public const string UPDATEMODEFROMNET = "NET";
		public const string UPDATEMODEFROMSHARED = "SHARED";

		//INIファイルとキー
		public const string INIFILE = "UpdateTool.ini";
		public const string GDEFAULTCHECKPLACE = "DefaultCheckPlace";
		public const string GINTRAINTERNETURL = "IntraInternetURL";
		public const string GPROXYUSE = "ProxyUse";
		public const string GPROXYSERVER = "ProxyServer";
		public const string GPROXYPORT = "ProxyPort";
		public const string GSHAREDFOLDERPATH = "SharedFolderPath";
		public const string GUPDATEINFOFILE = "UpdateInfoFile";
		public const string GPROXYUSE_ON = "1";
		public const string GPROXYUSE_OFF = "0";

		//メッセージ
		public const string MSGID0001 = "起動引数が不足しています。";
		public const string MSGID0002 = "設定ファイル(" + INIFILE + ")の読み込みに失敗しました。";
		public const string MSGID0003 = "更新が完了しました。更新ツールを終了します。";
		public const string MSGID0004 = "更新ツールを終了します。";
		public const string MSGID0005 = "更新に失敗しました。";
		public const string MSGID2004 = "環境設定に不備があります。設定を確認してください。";
		public const string MSGID3001 = "更新情報の確認に失敗しました。";
		public const string MSGID5001 = "最新の状態です。";
		public const string MSGIDP001 = "更新情報を取得しています...";
		public const string MSGIDP002 = "更新情報を読み込んでいます...";
		public const string MSGIDP003 = "更新ファイルを取得しています...";
		public const string MSGIDP004 = "更新ファイルをコピーしています...";
		public const string MSGIDP005 = "現在のファイルをバックアップしています...";
		public const string MSGIDU001 = " 新規";
		public const string MSGIDU002 = " 更新 ";
		public const string MSGIDU003 = " 最新";

		//記号
		public const string SMBUSEP = "/";
		/// <summary>
		/// Local path separator; SMBUSEP stays "/" because names in the update XML are
		/// '/'-separated and URLs are joined with it, and NodeInfo.LocalPath swaps one for the
		/// other.
		/// </summary>
		public static readonly string SMBFSEP = Path.DirectorySeparatorChar.ToString();
		public const string SMBLPARENT = "(";
		public const string SMBRPARENT = ")";
		public const string SMBLSQUARE = "[";
		public const string SMBRSQUARE = "]";
		public const string SMBARROW = "→";

		//更新情報XMLの要素
		public const string NODEFILE = "/update/file";
		public const string NODEINFORMATION = "/update/information";
		public const string NODESUBFILE = "subfile";

		//作業フォルダ（更新ツールのフォルダ下）とバックアップフォルダ（対象アプリケーションのフォルダ下）
		public const string WorkDirectoryRoot = "work";
		public const string WorkUpdateFileRoot = "update";
		public const string BackUpDirectoryRoot = "backup";

		public static string WindowTitle;
		public static ReadOnlyCollection<string> cmdvalue;
		public static string GApplicationFileName;
		public static string GApplicationPath;
		public static string GApplicationName;
		public static string updatemode;
		public static Dictionary<string, string> INISettingHash = new Dictionary<string, string>();
		public static ArrayList FileArrayList = new ArrayList();
		public static XPathDocument document;
		public static XPathNavigator navigator;

		public static string WorkDirectoryRootFullPath {
			// DirectoryPath is the folder of the running tool, so the work folders are <tool
			// folder>/work and <tool folder>/work/update, joined with SMBFSEP.
			get { return My.MyProject.Application.Info.DirectoryPath + SMBFSEP + WorkDirectoryRoot; }
		}
		public static string WorkUpdateFileRootFullPath {
			get { return WorkDirectoryRootFullPath + SMBFSEP + WorkUpdateFileRoot; }
		}
		private static string INIFilePath {
			get { return My.MyProject.Application.Info.DirectoryPath + SMBFSEP + INIFILE; }
		}

		//***********************************
		//INI設定の既定値を設定する
		//***********************************
		public static void SetDefaultValue()
		{
			// Clearing first drops keys from any earlier load; only keys set here are later
			// accepted by ReadBaseINF, so a new setting needs a default here.
			INISettingHash.Clear();
			INISettingHash[GDEFAULTCHECKPLACE] = UPDATEMODEFROMSHARED;
			INISettingHash[GINTRAINTERNETURL] = "";
			INISettingHash[GPROXYUSE] = GPROXYUSE_OFF;
			INISettingHash[GPROXYSERVER] = "";
			INISettingHash[GPROXYPORT] = "";
			INISettingHash[GSHAREDFOLDERPATH] = "";
			INISettingHash[GUPDATEINFOFILE] = "update.xml";
		}

		//***********************************
		//INIファイル（キー=値）を読み込む
		//
		//戻値：成功（True）/失敗（False）
		//***********************************
		public static bool ReadBaseINF()
		{
			try {
				// A line is used only if '=' appears after the first character and the trimmed key
				// is known; the value is everything after the first '=', trimmed, so
				// "SharedFolderPath = a=b " stores "a=b". Any exception, such as a missing file,
				// returns false with the defaults left in place.
				foreach (string line in File.ReadAllLines(INIFilePath)) {
					int i = line.IndexOf('=');
					if (i > 0 && INISettingHash.ContainsKey(line.Substring(0, i).Trim())) {
						INISettingHash[line.Substring(0, i).Trim()] = line.Substring(i + 1).Trim();
					}
				}
				return true;
			}
			catch (Exception) {
				return false;
			}
		}

		//***********************************
		//INIファイルに書き込む
		//***********************************
		public static void WriteBaseINF()
		{
			try {
				List<string> lines = new List<string>();
				// Rewrites the whole file from the Dictionary, one key=value per line, so lines
				// the reader ignored, such as unknown keys, are lost.
				foreach (KeyValuePair<string, string> item in INISettingHash) {
					lines.Add(item.Key + "=" + item.Value);
				}
				File.WriteAllLines(INIFilePath, lines);
			}
			catch (Exception ex) {
				ErrorOccurred(ex);
			}
		}

		//***********************************
		//例外の内容を表示する
		//***********************************
		public static void ErrorOccurred(Exception ex)
		{
			// MsgBox blocks until the user closes it; SystemModal keeps the box in front of other
			// windows.
			Interaction.MsgBox(ex.Message, MsgBoxStyle.Critical | MsgBoxStyle.SystemModal, WindowTitle);
		}

		public static void CreateFolder(string path)
		{
			Directory.CreateDirectory(path);
		}
		public static void DeleteDirectory(string path)
		{
			if (Directory.Exists(path)) {
				Directory.Delete(path, true);
			}
		}
		public static void DeleteWorkDirectory()
		{
			DeleteDirectory(WorkDirectoryRootFullPath);
		}
		public static void DeleteWorkUpdateDirectory()
		{
			DeleteDirectory(WorkUpdateFileRootFullPath);
		}

		//***********************************
		//更新情報XMLからお知らせを取得する
		//***********************************
		public static string GetUpdateInfo(XPathNavigator nav)
		{
			XPathNavigator info = nav.SelectSingleNode(NODEINFORMATION);
			// A missing information element gives "" instead of null.
			return info == null ? "" : info.Value.Trim();
		}

		//***********************************
		//イントラネット/インターネットからファイルを取得する
		//
		//戻値：取得に成功（True）/失敗（False）
		//***********************************
		public static bool DownloadFile(string uri, string destpath)
		{
			try {
				using (WebClient client = new WebClient()) {
					// The proxy is set only when ProxyUse is "1"; a non-numeric ProxyPort makes
					// int.Parse throw, which the catch reports as a failed download.
					if (INISettingHash[GPROXYUSE].Equals(GPROXYUSE_ON)) {
						client.Proxy = new WebProxy(INISettingHash[GPROXYSERVER], int.Parse(INISettingHash[GPROXYPORT]));
					}
					client.DownloadFile(uri, destpath);
				}
				return true;
			}
			catch (Exception ex) {
				ErrorOccurred(ex);
				return false;
			}
		}

		//***********************************
		//共有フォルダからファイルを取得する
		//
		//戻値：取得に成功（True）/失敗（False）
		//***********************************
		public static bool DownLoadFileShared(string orgpath, string destpath)
		{
			try {
				File.Copy(orgpath, destpath, true);
				return true;
			}
			catch (Exception ex) {
				ErrorOccurred(ex);
				return false;
			}
		}

		//***********************************
		//更新対象アプリケーションのプロセスを終了する（該当なしは成功）
		//
		//戻値：成功（True）/失敗（False）
		//***********************************
		public static bool KillProcess()
		{
			try {
				// Every process whose file name matches GApplicationFileName, ignoring case, is
				// killed and awaited; no match still returns true, while an exception on any
				// process ends the loop and returns false.
				foreach (Process p in Process.GetProcesses()) {
					if (GetProcessFileName(p).Equals(GApplicationFileName, StringComparison.OrdinalIgnoreCase)) {
						p.Kill();
						p.WaitForExit();
					}
				}
				return true;
			}
			catch (Exception ex) {
				ErrorOccurred(ex);
				return false;
			}
		}

		//プロセスの実行ファイル名を返す。Mono上のプログラムはプロセス名がmonoとなるため、コマンドラインの最初の.exeを返す
		private static string GetProcessFileName(Process p)
		{
			try {
				string cmdline = "/proc/" + p.Id + "/cmdline";
				if (p.ProcessName.StartsWith("mono") && File.Exists(cmdline)) {
					// cmdline holds the arguments separated by NUL bytes, and the first one ending
					// in .exe is taken, so "mono\0dir/Target.exe\0-x" gives "Target.exe"; with no
					// such argument Array.Find returns null and the result is "".
					string exe = Array.Find(File.ReadAllText(cmdline).Split('\0'), a => a.EndsWith(".exe", StringComparison.OrdinalIgnoreCase));
					return Path.GetFileName(exe ?? "");
				}
				// ProcessName carries no extension, so ".exe" is appended before comparing with
				// GApplicationFileName.
				return p.ProcessName + ".exe";
			}
			catch (Exception) {
				//列挙の後に終了したプロセス
				return "";
			}
		}
	}
}
