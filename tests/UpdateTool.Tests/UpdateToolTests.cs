/*
 * Drives the update tool's MainForm end to end against sample files. Each test writes an INI, sets
 * the command line through reflection, shows the form on a fresh STA thread and clicks its
 * buttons. Update files come from the update folder beside the test assembly, either read directly
 * as a shared folder or served by a local HttpListener. Every test gets its own temporary app
 * folder holding SampleApp.exe and SampleLib.dll, deleted on Dispose. Test parallelization is off
 * because the tests share one INI file, the application's command line and static CommonModule
 * state.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using System.Xml.XPath;
using Microsoft.VisualBasic.ApplicationServices;
using UpdateTool;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class UpdateToolTests : IDisposable
{
	/// <summary>
	/// A unique temp folder per instance; xunit creates a new instance for each test, so no test
	/// sees another's files.
	/// </summary>
	readonly string root = Path.Combine(Path.GetTempPath(), "ut" + Guid.NewGuid().ToString("N"));
	readonly string app, shared = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "update");
	/// <summary>
	/// Texts of the message boxes that Ui closed, in the order they appeared.
	/// </summary>
	readonly List<string> messages = new List<string>();
	/// <summary>
	/// The form opened by Start, which Ui disposes when the body ends.
	/// </summary>
	MainForm form;

	public UpdateToolTests()
	{
		app = Path.Combine(root, "app");
		Directory.CreateDirectory(app);
		File.Copy(Path.Combine(shared, "installed", "SampleApp.exe"), Path.Combine(app, "SampleApp.exe"));
		File.Copy(Path.Combine(shared, "SampleLib.dll"), Path.Combine(app, "SampleLib.dll"));
	}

	public void Dispose()
	{
		Directory.Delete(root, true);
	}

	// 画面の操作を新しいスレッドで行う（Application.Exit の終了通知を次のテストに残さない）。MsgBox は記録して閉じる
	void Ui(Action body)
	{
		Exception error = null;
		var thread = new Thread(() => {
			// A WinForms timer ticks on this thread's message loop, which keeps running while a
			// modal message box is open, so it can close boxes that would otherwise block the
			// body.
			using (var closer = new System.Windows.Forms.Timer { Interval = 100 }) {
				closer.Tick += (s, e) => {
					foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList()) {
						// Reads each box's private msgbox_text field by reflection, which depends
						// on the MessageBoxForm type and field names of the WinForms
						// implementation in use.
						messages.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
						f.Close();
					}
				};
				closer.Start();
				// The exception is kept and rethrown on the calling thread, since a failed
				// assertion on this thread would not otherwise fail the test.
				try { body(); } catch (Exception e) { error = e; } finally { form?.Dispose(); }
			}
		});
		// WinForms controls need a single-threaded apartment.
		thread.SetApartmentState(ApartmentState.STA);
		thread.Start();
		thread.Join();
		// ExceptionDispatchInfo keeps the original stack trace when rethrowing.
		if (error != null) ExceptionDispatchInfo.Capture(error).Throw();
	}

	// INI を書いて引数を渡し、MainForm を起動する
	MainForm Start(string ini, params string[] args)
	{
		// The INI goes into the tool's own directory under CommonModule.INIFILE, so every test
		// overwrites the same file.
		File.WriteAllText(Path.Combine(UpdateTool.My.MyProject.Application.Info.DirectoryPath, CommonModule.INIFILE), ini);
		// Sets the private InternalCommandLine of the application object so MainForm sees args as
		// its command line.
		typeof(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic | BindingFlags.Instance)
			.SetValue(UpdateTool.My.MyProject.Application, new ReadOnlyCollection<string>(args));
		// Stored in form so Ui disposes it even when an assertion fails.
		form = new MainForm();
		form.Show();
		return form;
	}

	/// <summary>
	/// The arguments are the target file name, the app folder and a display name, which
	/// StartShowsNameAndReportsIncompleteSettings finds at the end of the title.
	/// </summary>
	MainForm StartShared(string folder) => Start("DefaultCheckPlace=SHARED\nSharedFolderPath=" + folder + "\n", "SampleApp.exe", app, "サンプル");

	static string Version(string path) => FileVersionInfo.GetVersionInfo(path).FileVersion;

	[Fact]
	public void CheckFromSharedFolderListsFiles()
	{
		Ui(() => {
			var f = StartShared(shared);
			f.BTCheck.PerformClick();
			Assert.Equal(new[] { "サンプルプログラム(SampleApp.exe) 更新 [1.0.0.0→1.1.0.0]", "サンプルライブラリ(SampleLib.dll) 最新" }, f.FileList.Items.Cast<string>());
			Assert.StartsWith("サンプル更新情報です。", f.TBInformation.Text);
			Assert.True(f.BTUpdate.Enabled);
		});
	}

	[Fact]
	public void CheckOverHttpListsFiles()
	{
		// Port 0 lets the system pick a free port, which is released again before HttpListener
		// binds it.
		var probe = new TcpListener(IPAddress.Loopback, 0);
		probe.Start();
		int port = ((IPEndPoint)probe.LocalEndpoint).Port;
		probe.Stop();
		var listener = new HttpListener();
		listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
		listener.Start();
		var server = new Thread(() => {
			try {
				while (true) {
					var ctx = listener.GetContext();
					// Maps the request path to a file under shared, so the HTTP check reads the
					// same files as the shared-folder check.
					var bytes = File.ReadAllBytes(Path.Combine(shared, ctx.Request.Url.AbsolutePath.TrimStart('/')));
					ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
					ctx.Response.Close();
				}
			} catch (Exception) { }
		});
		server.Start();
		try {
			Ui(() => {
				var f = Start("DefaultCheckPlace=NET\nIntraInternetURL=http://127.0.0.1:" + port + "\n", "SampleApp.exe", app, "サンプル");
				f.BTCheck.PerformClick();
				Assert.Equal("サンプルプログラム(SampleApp.exe) 更新 [1.0.0.0→1.1.0.0]", f.FileList.Items[0]);
				Assert.True(f.BTUpdate.Enabled);
			});
		} finally {
			// Stopping the listener makes GetContext throw, and the empty catch turns that into
			// the server thread's exit, so Join can return.
			listener.Stop();
			server.Join(5000);
		}
	}

	[Fact]
	public void UpdateEndsTargetBacksUpAndCopies()
	{
		// Starts the installed SampleApp.exe under mono so the update has a running target to end
		// before copying.
		var target = Process.Start(new ProcessStartInfo("mono", "SampleApp.exe") { WorkingDirectory = app, UseShellExecute = false });
		try {
			// Gives the target time to start before the update runs.
			Thread.Sleep(500);
			Ui(() => {
				var f = StartShared(shared);
				f.BTCheck.PerformClick();
				f.BTUpdate.PerformClick();
			});
			Assert.True(target.WaitForExit(5000));
			Assert.Equal("1.1.0.0", Version(Path.Combine(app, "SampleApp.exe")));
			// After a successful update the backup folder is gone.
			Assert.False(Directory.Exists(Path.Combine(app, CommonModule.BackUpDirectoryRoot)));
			Assert.Contains(CommonModule.MSGID0003, messages);
		} finally {
			if (!target.HasExited) target.Kill();
		}
	}

	[Fact]
	public void FailedCopyRestoresBackupAndReportsFailure()
	{
		// 2つ目のファイルの導入先フォルダ Sub がファイルのためコピーに失敗する
		string folder = Path.Combine(root, "shared");
		Directory.CreateDirectory(folder);
		// The shared folder gets the new exe plus a Sub/Lib.dll, while app gets a plain file named
		// Sub, so copying the second file fails.
		File.Copy(Path.Combine(shared, "SampleApp.exe"), Path.Combine(folder, "SampleApp.exe"));
		Directory.CreateDirectory(Path.Combine(folder, "Sub"));
		File.WriteAllText(Path.Combine(folder, "Sub", "Lib.dll"), "x");
		File.WriteAllText(Path.Combine(folder, "update.xml"), "<update><information>i</information><file title='a' name='SampleApp.exe' version='1.1.0.0'/><file title='b' name='Sub/Lib.dll' version='1.0.0.0'/></update>");
		File.WriteAllText(Path.Combine(app, "Sub"), "");
		Ui(() => {
			var f = StartShared(folder);
			f.BTCheck.PerformClick();
			f.BTUpdate.PerformClick();
		});
		// The first file, already copied, must be back at its old version from the backup.
		Assert.Equal("1.0.0.0", Version(Path.Combine(app, "SampleApp.exe")));
		Assert.Contains(CommonModule.MSGID0005, messages);
		Assert.DoesNotContain(CommonModule.MSGID0003, messages);
	}

	[Fact]
	public void TooFewArgumentsShowsMessagesAndExits()
	{
		// With only two arguments, two messages are shown and the form ends up hidden.
		Ui(() => Assert.False(Start("", "SampleApp.exe", app).Visible));
		Assert.Equal(new[] { CommonModule.MSGID0001, CommonModule.MSGID0004 }, messages);
	}

	[Fact]
	public void StartShowsNameAndReportsIncompleteSettings()
	{
		// An empty shared folder path leaves the settings incomplete, yet the title still ends
		// with the display name.
		Ui(() => Assert.EndsWith("－ サンプル", StartShared("").Text));
		Assert.Equal(new[] { CommonModule.MSGID2004 }, messages);
	}

	[Fact]
	public void QuitClosesAndDeletesWorkFolder()
	{
		Ui(() => {
			var f = StartShared(shared);
			// Starting the form creates the work folder; quitting disposes the form and removes
			// the folder.
			Assert.True(Directory.Exists(CommonModule.WorkDirectoryRootFullPath));
			f.BTQuit.PerformClick();
			Assert.True(f.IsDisposed);
			Assert.False(Directory.Exists(CommonModule.WorkDirectoryRootFullPath));
		});
	}

	[Fact]
	public void ConfigOkWritesIni()
	{
		Ui(() => {
			var f = StartShared(shared);
			// The config dialog opens modally, so this timer, ticking inside its loop, fills the
			// shared-folder box once the dialog is visible and presses OK.
			using (var ok = new System.Windows.Forms.Timer { Interval = 100 }) {
				ok.Tick += (s, e) => {
					var d = UpdateTool.My.MyProject.Forms.DConfig;
					if (!d.Visible) return;
					d.TBSharedFolder.Text = root;
					d.BTOK.PerformClick();
				};
				ok.Start();
				f.TSMIConfig.PerformClick();
			}
		});
		Assert.Contains("SharedFolderPath=" + root, File.ReadAllLines(Path.Combine(UpdateTool.My.MyProject.Application.Info.DirectoryPath, CommonModule.INIFILE)));
	}

	[Fact]
	public void NodeInfoCountsAMissingFileAsNew()
	{
		// Sets the static application path before building the node; Missing.dll does not exist in
		// app.
		CommonModule.GApplicationPath = app;
		// Newer and same versions are covered by the shared-folder check.
		var nav = new XPathDocument(new StringReader("<file name='Missing.dll' version='0.1'/>")).CreateNavigator().SelectSingleNode("/file");
		var node = new NodeInfo(nav);
		node.CheckVersion();
		Assert.True(node.IsUpdate());
	}
}
