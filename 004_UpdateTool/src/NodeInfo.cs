/*
 * Models one file element of the update XML, its main file plus subfiles, and carries it through
 * the update steps. CheckVersion must run first because it sets the update flag; until then, or
 * when no update is needed, GetUpdateFile and the backup, copy and restore methods do nothing and
 * return true. Each step treats the main file and all subfiles together, keeping names as
 * '/'-separated relative paths that LocalPath maps under each root folder.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Xml.XPath;

namespace UpdateTool
{
	//***********************************
	//更新情報XMLのfile要素１つ分（サブファイルを含む）
	//***********************************
	public class NodeInfo
	{
		private string filetitle;
		private string filename;
		private string newversion;
		private string currentversion = "";
		private bool update = false;
		//file要素のファイルとサブファイル（/区切りの相対パス）
		private List<string> files = new List<string>();

		public NodeInfo(XPathNavigator nav)
		{
			filetitle = nav.GetAttribute("title", "");
			filename = nav.GetAttribute("name", "");
			newversion = nav.GetAttribute("version", "");
			// The main file is always first, so more than one entry means subfiles exist.
			files.Add(filename);
			foreach (XPathNavigator sub in nav.Select(CommonModule.NODESUBFILE)) {
				files.Add(sub.GetAttribute("name", ""));
			}
		}

		public string GetFileName()
		{
			return filename;
		}
		public string GetFileTitle()
		{
			return filetitle;
		}
		public string GetFileCurrentFileVersion()
		{
			return currentversion;
		}
		public string GetFileNewFileVersion()
		{
			return newversion;
		}
		public bool IsUpdate()
		{
			return update;
		}
		public bool IsHasSubFile()
		{
			return files.Count > 1;
		}

		//***********************************
		//導入済みファイルのバージョンと比較する（未導入・バージョン情報なしは更新対象）
		//***********************************
		public void CheckVersion()
		{
			string path = LocalPath(CommonModule.GApplicationPath, filename);
			currentversion = "";
			if (File.Exists(path)) {
				currentversion = FileVersionInfo.GetVersionInfo(path).FileVersion ?? "";
			}
			update = currentversion.Equals("") || new Version(newversion) > new Version(currentversion);
		}

		//***********************************
		//更新ファイルを作業フォルダに取得する
		//
		//引数：mode 取得先
		//
		//戻値：取得に成功（True）/失敗（False）
		//***********************************
		public bool GetUpdateFile(string mode)
		{
			if (!update) {
				return true;
			}
			foreach (string f in files) {
				// Each file keeps its relative path under the work update folder; from the net,
				// the URL is the configured base, then "/", then the name, so "lib/a.dll" is
				// fetched from "<base>/lib/a.dll".
				string destpath = LocalPath(CommonModule.WorkUpdateFileRootFullPath, f);
				CommonModule.CreateFolder(Path.GetDirectoryName(destpath));
				bool result;
				if (mode.Equals(CommonModule.UPDATEMODEFROMNET)) {
					result = CommonModule.DownloadFile(CommonModule.INISettingHash[CommonModule.GINTRAINTERNETURL] + CommonModule.SMBUSEP + f, destpath);
				} else {
					result = CommonModule.DownLoadFileShared(LocalPath(CommonModule.INISettingHash[CommonModule.GSHAREDFOLDERPATH], f), destpath);
				}
				// The first failure stops the loop, leaving files already fetched in the work
				// folder.
				if (!result) {
					return false;
				}
			}
			return true;
		}

		//現在のファイルをバックアップフォルダにコピーする
		public bool BackupApplicationFile()
		{
			// Backup and restore copy only files present at the source, so a file new in this
			// update is not backed up and restore leaves it in place.
			return CopyFiles(CommonModule.GApplicationPath, BackupPath(), true);
		}
		//作業フォルダの更新ファイルを対象アプリケーションのフォルダにコピーする
		public bool CopyApplicationFile()
		{
			// Not existonly, so a file absent from the work folder makes File.Copy throw and the
			// step fail.
			return CopyFiles(CommonModule.WorkUpdateFileRootFullPath, CommonModule.GApplicationPath, false);
		}
		//バックアップしたファイルを元に戻す
		public bool RestoreOriginalFiles()
		{
			return CopyFiles(BackupPath(), CommonModule.GApplicationPath, true);
		}

		private string BackupPath()
		{
			return CommonModule.GApplicationPath + CommonModule.SMBFSEP + CommonModule.BackUpDirectoryRoot;
		}
		private static string LocalPath(string root, string name)
		{
			return root + CommonModule.SMBFSEP + name.Replace(CommonModule.SMBUSEP, CommonModule.SMBFSEP);
		}

		//***********************************
		//更新対象のファイルをフォルダ間でコピーする
		//
		//引数：src コピー元 dest コピー先 existonly コピー元にあるファイルだけ（未導入のファイルはバックアップしない）
		//
		//戻値：成功（True）/失敗（False）
		//***********************************
		private bool CopyFiles(string src, string dest, bool existonly)
		{
			if (!update) {
				return true;
			}
			try {
				foreach (string f in files) {
					if (existonly && !File.Exists(LocalPath(src, f))) {
						continue;
					}
					CommonModule.CreateFolder(Path.GetDirectoryName(LocalPath(dest, f)));
					File.Copy(LocalPath(src, f), LocalPath(dest, f), true);
				}
				return true;
			}
			catch (Exception ex) {
				CommonModule.ErrorOccurred(ex);
				return false;
			}
		}
	}
}
