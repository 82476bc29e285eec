/*
 * A Windows Forms window that updates another application, named by three startup arguments, from
 * an update-info XML file. The XML is fetched from a URL or a shared folder into a work directory,
 * and each file entry in it becomes a NodeInfo in CommonModule.FileArrayList. Each NodeInfo
 * compares its own versions, and the results are listed on screen. Starting the update downloads
 * every entry, ends the target process, backs the files up and copies the new ones in. The steps
 * share static state in CommonModule: INISettingHash, updatemode, FileArrayList, document and
 * navigator. SetButtonMode enforces the order: load, then check, then update, with the update
 * button enabled only after a check finds files that need updating.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Xml;
using System.Xml.XPath;

namespace UpdateTool
{
	/// <summary>
	/// The main update window. Its controls are created in InitializeComponent, and the rest of the
	/// class runs the check and update workflow on the UI thread.
	/// </summary>
	[DesignerGenerated()]
	public class MainForm : System.Windows.Forms.Form
	{



		//Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。


		//保守: Windows フォームデザイナで必要です。
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Each control field is reached only through the property of the same name below, so that
		/// the Click handlers of the buttons and menu items are attached when InitializeComponent
		/// assigns the controls.
		/// </summary>
		[AccessedThroughProperty("MSMain")]
		private System.Windows.Forms.MenuStrip _MSMain;
		[AccessedThroughProperty("TSMIFileMain")]
		private System.Windows.Forms.ToolStripMenuItem _TSMIFileMain;
		[AccessedThroughProperty("TSMIQuit")]
		private System.Windows.Forms.ToolStripMenuItem _TSMIQuit;
		[AccessedThroughProperty("TSMIConfigMain")]
		private System.Windows.Forms.ToolStripMenuItem _TSMIConfigMain;
		[AccessedThroughProperty("TSMIConfig")]
		private System.Windows.Forms.ToolStripMenuItem _TSMIConfig;
		[AccessedThroughProperty("BTCheck")]
		private System.Windows.Forms.Button _BTCheck;
		[AccessedThroughProperty("BTUpdate")]
		private System.Windows.Forms.Button _BTUpdate;
		[AccessedThroughProperty("GBCurrentApplication")]
		private System.Windows.Forms.GroupBox _GBCurrentApplication;
		[AccessedThroughProperty("BTQuit")]
		private System.Windows.Forms.Button _BTQuit;
		[AccessedThroughProperty("SSStatus")]
		private System.Windows.Forms.StatusStrip _SSStatus;
		[AccessedThroughProperty("TSSLProcessInfo")]
		private System.Windows.Forms.ToolStripStatusLabel _TSSLProcessInfo;
		[AccessedThroughProperty("TSPBStatus")]
		private System.Windows.Forms.ToolStripProgressBar _TSPBStatus;
		[AccessedThroughProperty("GBInformation")]
		private System.Windows.Forms.GroupBox _GBInformation;
		[AccessedThroughProperty("TBInformation")]
		private System.Windows.Forms.TextBox _TBInformation;
		[AccessedThroughProperty("FileList")]
		private System.Windows.Forms.ListBox _FileList;
		//メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
		//Windows フォーム デザイナを使用して変更できます。  
		//コード エディタでは、変更しないでください。

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			// The work directory is deleted before the components are released. Any exception is
			// swallowed so that disposing the form never throws, and the finally block still
			// passes disposal to the base form.
			try {
				CommonModule.DeleteWorkDirectory();
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			catch (Exception) {
			}
			finally {
				base.Dispose(disposing);
			}
		}

		//保守: Windows フォーム デザイナでは、この手順が必要とされています。
		//フォーム デザイナ を使用して、これを修正できます。  
		//コード エディタで、修正できないと思います。
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			MSMain = new System.Windows.Forms.MenuStrip();
			TSMIFileMain = new System.Windows.Forms.ToolStripMenuItem();
			TSMIQuit = new System.Windows.Forms.ToolStripMenuItem();
			TSMIConfigMain = new System.Windows.Forms.ToolStripMenuItem();
			TSMIConfig = new System.Windows.Forms.ToolStripMenuItem();
			BTCheck = new System.Windows.Forms.Button();
			BTUpdate = new System.Windows.Forms.Button();
			GBCurrentApplication = new System.Windows.Forms.GroupBox();
			FileList = new System.Windows.Forms.ListBox();
			BTQuit = new System.Windows.Forms.Button();
			SSStatus = new System.Windows.Forms.StatusStrip();
			TSPBStatus = new System.Windows.Forms.ToolStripProgressBar();
			TSSLProcessInfo = new System.Windows.Forms.ToolStripStatusLabel();
			GBInformation = new System.Windows.Forms.GroupBox();
			TBInformation = new System.Windows.Forms.TextBox();
			MSMain.SuspendLayout();
			GBCurrentApplication.SuspendLayout();
			SSStatus.SuspendLayout();
			GBInformation.SuspendLayout();
			this.SuspendLayout();
			//
			//MSMain
			//
			this.MSMain.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.MSMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.TSMIFileMain,
				this.TSMIConfigMain
			});
			this.MSMain.Location = new System.Drawing.Point(0, 0);
			this.MSMain.Name = "MSMain";
			this.MSMain.Size = new System.Drawing.Size(710, 28);
			this.MSMain.TabIndex = 12;
			this.MSMain.Text = "MenuStrip1";
			//
			//TSMIFileMain
			//
			this.TSMIFileMain.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.TSMIQuit });
			this.TSMIFileMain.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSMIFileMain.Name = "TSMIFileMain";
			this.TSMIFileMain.Size = new System.Drawing.Size(92, 24);
			this.TSMIFileMain.Text = "ファイル(&F)";
			//
			//TSMIQuit
			//
			this.TSMIQuit.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSMIQuit.Name = "TSMIQuit";
			this.TSMIQuit.Size = new System.Drawing.Size(152, 24);
			this.TSMIQuit.Text = "終了(&Q)";
			//
			//TSMIConfigMain
			//
			this.TSMIConfigMain.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.TSMIConfig });
			this.TSMIConfigMain.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSMIConfigMain.Name = "TSMIConfigMain";
			this.TSMIConfigMain.Size = new System.Drawing.Size(68, 24);
			this.TSMIConfigMain.Text = "設定(&C)";
			this.TSMIConfigMain.Visible = false;
			//
			//TSMIConfig
			//
			this.TSMIConfig.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSMIConfig.Name = "TSMIConfig";
			this.TSMIConfig.Size = new System.Drawing.Size(152, 24);
			this.TSMIConfig.Text = "環境設定(&B)";
			//
			//BTCheck
			//
			this.BTCheck.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.BTCheck.Location = new System.Drawing.Point(536, 44);
			this.BTCheck.Name = "BTCheck";
			this.BTCheck.Size = new System.Drawing.Size(154, 35);
			this.BTCheck.TabIndex = 3;
			this.BTCheck.Text = "確認する(&1)";
			this.BTCheck.UseVisualStyleBackColor = true;
			//
			//BTUpdate
			//
			this.BTUpdate.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.BTUpdate.Location = new System.Drawing.Point(536, 103);
			this.BTUpdate.Name = "BTUpdate";
			this.BTUpdate.Size = new System.Drawing.Size(154, 35);
			this.BTUpdate.TabIndex = 4;
			this.BTUpdate.Text = "更新を開始(&2)";
			this.BTUpdate.UseVisualStyleBackColor = true;
			//
			//GBCurrentApplication
			//
			this.GBCurrentApplication.Controls.Add(this.FileList);
			this.GBCurrentApplication.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.GBCurrentApplication.Location = new System.Drawing.Point(17, 250);
			this.GBCurrentApplication.Name = "GBCurrentApplication";
			this.GBCurrentApplication.Size = new System.Drawing.Size(673, 198);
			this.GBCurrentApplication.TabIndex = 13;
			this.GBCurrentApplication.TabStop = false;
			//
			//FileList
			//
			this.FileList.FormattingEnabled = true;
			this.FileList.ItemHeight = 20;
			this.FileList.Location = new System.Drawing.Point(6, 26);
			this.FileList.Name = "FileList";
			this.FileList.Size = new System.Drawing.Size(660, 164);
			this.FileList.TabIndex = 0;
			//
			//BTQuit
			//
			this.BTQuit.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.BTQuit.Location = new System.Drawing.Point(536, 162);
			this.BTQuit.Name = "BTQuit";
			this.BTQuit.Size = new System.Drawing.Size(154, 35);
			this.BTQuit.TabIndex = 5;
			this.BTQuit.Text = "終了(&Q)";
			this.BTQuit.UseVisualStyleBackColor = true;
			//
			//SSStatus
			//
			this.SSStatus.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.SSStatus.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.TSPBStatus,
				this.TSSLProcessInfo
			});
			this.SSStatus.Location = new System.Drawing.Point(0, 457);
			this.SSStatus.Name = "SSStatus";
			this.SSStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
			this.SSStatus.Size = new System.Drawing.Size(710, 25);
			this.SSStatus.SizingGrip = false;
			this.SSStatus.TabIndex = 18;
			//
			//TSPBStatus
			//
			this.TSPBStatus.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSPBStatus.Name = "TSPBStatus";
			this.TSPBStatus.Size = new System.Drawing.Size(400, 19);
			//
			//TSSLProcessInfo
			//
			this.TSSLProcessInfo.BorderStyle = System.Windows.Forms.Border3DStyle.Raised;
			this.TSSLProcessInfo.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.TSSLProcessInfo.Name = "TSSLProcessInfo";
			this.TSSLProcessInfo.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.TSSLProcessInfo.Size = new System.Drawing.Size(80, 20);
			this.TSSLProcessInfo.Text = "TSSLStatus";
			//
			//GBInformation
			//
			this.GBInformation.Controls.Add(this.TBInformation);
			this.GBInformation.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.GBInformation.Location = new System.Drawing.Point(18, 31);
			this.GBInformation.Name = "GBInformation";
			this.GBInformation.Size = new System.Drawing.Size(512, 213);
			this.GBInformation.TabIndex = 19;
			this.GBInformation.TabStop = false;
			this.GBInformation.Text = "お知らせ";
			//
			//TBInformation
			//
			this.TBInformation.BackColor = System.Drawing.Color.FromArgb(255, 224, 192);
			this.TBInformation.Location = new System.Drawing.Point(6, 17);
			this.TBInformation.Multiline = true;
			this.TBInformation.Name = "TBInformation";
			this.TBInformation.ReadOnly = true;
			this.TBInformation.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.TBInformation.Size = new System.Drawing.Size(500, 190);
			this.TBInformation.TabIndex = 0;
			//
			//MainForm
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(8.0f, 20.0f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(710, 482);
			this.Controls.Add(this.GBInformation);
			this.Controls.Add(this.GBCurrentApplication);
			this.Controls.Add(this.SSStatus);
			this.Controls.Add(this.BTQuit);
			this.Controls.Add(this.BTUpdate);
			this.Controls.Add(this.BTCheck);
			this.Controls.Add(this.MSMain);
			this.Font = new System.Drawing.Font("メイリオ", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MainMenuStrip = this.MSMain;
			this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "MainForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "更新ツール";
			MSMain.ResumeLayout(false);
			MSMain.PerformLayout();
			GBCurrentApplication.ResumeLayout(false);
			SSStatus.ResumeLayout(false);
			SSStatus.PerformLayout();
			GBInformation.ResumeLayout(false);
			GBInformation.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		/// <summary>
		/// The setters marked Synchronized lock the form instance while they run. The plain
		/// properties store the control, and the properties for clickable controls also move the
		/// handler.
		/// </summary>
		internal virtual System.Windows.Forms.MenuStrip MSMain {
			get { return _MSMain; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _MSMain = value; }
		}
		internal virtual System.Windows.Forms.ToolStripMenuItem TSMIFileMain {
			get { return _TSMIFileMain; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TSMIFileMain = value; }
		}
		internal virtual System.Windows.Forms.ToolStripMenuItem TSMIQuit {
			get { return _TSMIQuit; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The old control is detached before the new one is attached, so reassigning the
				// property moves the Click subscription instead of doubling it. Assigning null
				// just removes it.
				System.EventHandler TSMIQuit_ClickEventHandler = TSMIQuit_Click;
				if (_TSMIQuit != null) {
					_TSMIQuit.Click -= TSMIQuit_ClickEventHandler;
				}
				_TSMIQuit = value;
				if (_TSMIQuit != null) {
					_TSMIQuit.Click += TSMIQuit_ClickEventHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.ToolStripMenuItem TSMIConfigMain {
			get { return _TSMIConfigMain; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TSMIConfigMain = value; }
		}
		internal virtual System.Windows.Forms.ToolStripMenuItem TSMIConfig {
			get { return _TSMIConfig; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				System.EventHandler TSMIConfig_ClickEventHandler = TSMIConfig_Click;
				if (_TSMIConfig != null) {
					_TSMIConfig.Click -= TSMIConfig_ClickEventHandler;
				}
				_TSMIConfig = value;
				if (_TSMIConfig != null) {
					_TSMIConfig.Click += TSMIConfig_ClickEventHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.Button BTCheck {
			get { return _BTCheck; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				System.EventHandler BTCheck_ClickEventHandler = BTCheck_Click;
				if (_BTCheck != null) {
					_BTCheck.Click -= BTCheck_ClickEventHandler;
				}
				_BTCheck = value;
				if (_BTCheck != null) {
					_BTCheck.Click += BTCheck_ClickEventHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.Button BTUpdate {
			get { return _BTUpdate; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				System.EventHandler BTUpdate_ClickEventHandler = BTUpdate_Click;
				if (_BTUpdate != null) {
					_BTUpdate.Click -= BTUpdate_ClickEventHandler;
				}
				_BTUpdate = value;
				if (_BTUpdate != null) {
					_BTUpdate.Click += BTUpdate_ClickEventHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.GroupBox GBCurrentApplication {
			get { return _GBCurrentApplication; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GBCurrentApplication = value; }
		}
		internal virtual System.Windows.Forms.Button BTQuit {
			get { return _BTQuit; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				System.EventHandler BTQuit_ClickEventHandler = BTQuit_Click;
				if (_BTQuit != null) {
					_BTQuit.Click -= BTQuit_ClickEventHandler;
				}
				_BTQuit = value;
				if (_BTQuit != null) {
					_BTQuit.Click += BTQuit_ClickEventHandler;
				}
			}
		}
		internal virtual System.Windows.Forms.StatusStrip SSStatus {
			get { return _SSStatus; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _SSStatus = value; }
		}
		internal virtual System.Windows.Forms.ToolStripStatusLabel TSSLProcessInfo {
			get { return _TSSLProcessInfo; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TSSLProcessInfo = value; }
		}
		internal virtual System.Windows.Forms.ToolStripProgressBar TSPBStatus {
			get { return _TSPBStatus; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TSPBStatus = value; }
		}
		internal virtual System.Windows.Forms.GroupBox GBInformation {
			get { return _GBInformation; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _GBInformation = value; }
		}
		internal virtual System.Windows.Forms.TextBox TBInformation {
			get { return _TBInformation; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TBInformation = value; }
		}
		internal virtual System.Windows.Forms.ListBox FileList {
			get { return _FileList; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _FileList = value; }
		}
		#region "オリジナルコード"
		public MainForm()
		{
			// Load is subscribed before the controls exist, but the event fires only when the form
			// is first shown, by which time InitializeComponent has finished.
			this.Load += MainForm_Load;
			InitializeComponent();
		}

		//***********************************
		//ボタンの付加状態を設定する
		//
		//引数：buttonmode ボタンモード
		//
		//戻値：なし
		//
		//***********************************
		public void SetButtonMode(int buttonmode)
		{
			// Sets which buttons are enabled for a workflow stage. A value matching no case leaves
			// everything as it is. CHECKUPDATER and CHECKUPDATERNOTEXTCLEAR enable the same
			// buttons, but only the first resets the notice text and empties the file list. The
			// second keeps a shown update notice visible when no listed file needs updating.
			// NOWPROCESS and NONE both disable all three buttons.
			switch (buttonmode) {
				case CommonModule.BUTTONMODECHECKUPDATER:
					BTCheck.Enabled = true;
					BTUpdate.Enabled = false;
					BTQuit.Enabled = true;
					TBInformation.Text = "リモートサーバからマスタ更新情報を取得します。\r\nインターネットに接続した状態で「確認する」ボタンをクリックしてください。";
					FileList.Items.Clear();
					break;
				case CommonModule.BUTTONMODEBEGINUPDATE:
					BTCheck.Enabled = true;
					BTUpdate.Enabled = true;
					BTQuit.Enabled = true;
					break;
				case CommonModule.BUTTONMODENOWPROCESS:
					BTCheck.Enabled = false;
					BTUpdate.Enabled = false;
					BTQuit.Enabled = false;
					break;
				case CommonModule.BUTTONMODENONE:
					BTCheck.Enabled = false;
					BTUpdate.Enabled = false;
					BTQuit.Enabled = false;
					break;
				case CommonModule.BUTTONMODECHECKUPDATERNOTEXTCLEAR:
					BTCheck.Enabled = true;
					BTUpdate.Enabled = false;
					BTQuit.Enabled = true;
					break;
			}
		}
		//***********************************
		//環境設定メニューをクリックしたときの処理
		//
		//引数：sender 起動オブジェクト
		//　　　e 起動イベント
		//
		//戻値：なし
		//***********************************
		private void TSMIConfig_Click(System.Object sender, System.EventArgs e)
		{
			// Only an OK result applies the new settings. The mode is reloaded into updatemode,
			// the INI is written, and the buttons return to the check stage so a list from the old
			// settings cannot be used for an update. The parent menu is hidden in
			// InitializeComponent, so this item is not reachable until that menu is shown.
			if (DialogResult.OK == My.MyProject.Forms.DConfig.ShowDialog()) {
				SetDefaultPlace();
				CommonModule.WriteBaseINF();
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
			}
		}

		//***********************************
		//進捗状況を表すステータスバーの設定を元に戻す
		//
		//引数：なし
		//
		//戻値：なし
		//
		//***********************************
		private void StatusInfoReset()
		{
			// Minimum and Maximum are set before Value so that 0 always lies inside the range when
			// it is assigned.
			TSPBStatus.Style = ProgressBarStyle.Blocks;
			TSPBStatus.Minimum = 0;
			TSPBStatus.Maximum = 100;
			TSPBStatus.Value = 0;
			TSSLProcessInfo.Text = "";
		}
		private void MainForm_Load(System.Object sender, System.EventArgs e)
		{
			// The base title (product title and version) is stored here. init later appends the
			// application name to it.
			CommonModule.WindowTitle = My.MyProject.Application.Info.Title + " (" + My.MyProject.Application.Info.Version.ToString() + ")";
			// The command-line arguments are kept so init can read the target application's file
			// name, path and name from them.
			CommonModule.cmdvalue = My.MyProject.Application.CommandLineArgs;
			init();
		}
		//***********************************
		//INIファイルの情報をチェックする
		//
		//引数：なし
		//
		//戻値：設定に不備なし（True）/不備あり（False）
		//
		//***********************************
		public bool CheckINIInformation()
		{
			// Checks that the settings needed by the selected source are filled in. Network mode
			// needs a URL, and also a proxy server and port when the proxy is on. Shared mode
			// needs a folder path. Any other mode passes unchecked. For example, network mode with
			// the proxy on and an empty port gives false.
			bool result = true;

			if (CommonModule.INISettingHash[CommonModule.GDEFAULTCHECKPLACE].Equals(CommonModule.UPDATEMODEFROMNET)) {
				if (CommonModule.INISettingHash[CommonModule.GINTRAINTERNETURL].Equals("")) {
					result = false;
				}
				if (CommonModule.INISettingHash[CommonModule.GPROXYUSE].Equals(CommonModule.GPROXYUSE_ON)) {
					if (CommonModule.INISettingHash[CommonModule.GPROXYSERVER].Equals("")) {
						result = false;
					}
					if (CommonModule.INISettingHash[CommonModule.GPROXYPORT].Equals("")) {
						result = false;
					}
				}
			} else if (CommonModule.INISettingHash[CommonModule.GDEFAULTCHECKPLACE].Equals(CommonModule.UPDATEMODEFROMSHARED)) {
				if (CommonModule.INISettingHash[CommonModule.GSHAREDFOLDERPATH].Equals("")) {
					result = false;
				}
			}
			// On a failed check every button is disabled, so the user can only leave through the
			// menu or the window. Each missing setting is not reported separately.
			if (!result) {
				SetButtonMode(CommonModule.BUTTONMODENONE);
				Interaction.MsgBox(CommonModule.MSGID2004, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
			}

			return result;
		}

		//***********************************
		//フォームの初期化処理
		//
		//引数：なし
		//
		//戻値：初期化を実行した（True）/起動引数が不足（False）
		//
		//***********************************
		private bool init()
		{
			// At least three arguments are required, read by index 0, 1 and 2 below. With fewer,
			// two messages are shown and Application.Exit is called. Exit does not stop this
			// method, so the explicit return false is what skips the rest.
			if (CommonModule.cmdvalue.Count < 3) {
				Interaction.MsgBox(CommonModule.MSGID0001, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
				Interaction.MsgBox(CommonModule.MSGID0004, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
				Application.Exit();
				return false;
			}

			try {
				// The target application's file name, its folder and its display name. The backup
				// folder used in CopyUpdateFile is built from this folder.
				CommonModule.GApplicationFileName = CommonModule.cmdvalue[0];
				CommonModule.GApplicationPath = CommonModule.cmdvalue[1];
				CommonModule.GApplicationName = CommonModule.cmdvalue[2];
				CommonModule.SetDefaultValue();

				// The display name is appended to both the window title and the group box caption,
				// so later message boxes show which application is being updated.
				CommonModule.WindowTitle = CommonModule.WindowTitle + " － " + CommonModule.GApplicationName;
				this.Text = CommonModule.WindowTitle;
				GBCurrentApplication.Text = GBCurrentApplication.Text + " " + CommonModule.GApplicationName;
				// The work directory is deleted and recreated so that no file left over from an
				// earlier run is read as the current update information.
				InitWorkFolder();
				TBInformation.Text = "";
				// A failed INI read only shows a message. Setup continues with whatever
				// INISettingHash holds, and CheckINIInformation then reports any missing values.
				if (!CommonModule.ReadBaseINF()) {
					Interaction.MsgBox(CommonModule.MSGID0002, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
				}
				SetDefaultPlace();
				StatusInfoReset();

				// The check stage is set before CheckINIInformation. If the order were reversed, a
				// failed validation's NONE mode would be overwritten and the buttons would stay
				// enabled.
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
				CheckINIInformation();
			}
			catch (Exception ex) {
				CommonModule.ErrorOccurred(ex);
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
			}

			return true;
		}
		private void SetDefaultPlace()
		{
			// Copies the configured source from the INI into updatemode. GetUpdateXMLFile compares
			// updatemode by string equality against the two mode constants.
			CommonModule.updatemode = CommonModule.INISettingHash[CommonModule.GDEFAULTCHECKPLACE];
		}
		private void BTCheck_Click(System.Object sender, System.EventArgs e)
		{
			// False means the XML could not be fetched or parsed, or an exception occurred. A
			// check that simply finds nothing to update still counts as success.
			if (!CheckUpdater()) {
				Interaction.MsgBox(CommonModule.MSGID3001, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
			}
			StatusInfoReset();
		}
		private bool CheckUpdater()
		{
			// Every check starts from an empty work directory, so an XML downloaded by an earlier
			// check is never reread.
			InitWorkFolder();
			return StartCheckUpdate();
		}
		private bool BeginUpdate()
		{
			// Only the update-file subfolder is cleared here. The update XML in the work directory
			// stays, because FileArrayList is still built from it.
			InitWorkUpdateFolder();
			return StartFileUpdate();
		}
		private void InitWorkFolder()
		{
			CommonModule.DeleteWorkDirectory();
			CommonModule.CreateFolder(CommonModule.WorkDirectoryRootFullPath);
		}
		private void InitWorkUpdateFolder()
		{
			CommonModule.DeleteWorkUpdateDirectory();
			CommonModule.CreateFolder(CommonModule.WorkUpdateFileRootFullPath);
		}

		private void BTUpdate_Click(System.Object sender, System.EventArgs e)
		{
			// After a successful update the tool exits, so the updated application is not shown
			// with stale state. On failure the window stays open with the buttons set by
			// StartFileUpdate.
			if (BeginUpdate()) {
				Interaction.MsgBox(CommonModule.MSGID0003, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
				Application.Exit();
			} else {
				Interaction.MsgBox(CommonModule.MSGID0005, MsgBoxStyle.Information | MsgBoxStyle.SystemModal, CommonModule.WindowTitle);
			}
			StatusInfoReset();
		}

		private void RBFromInternet_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			// Switching to the network source affects the next check only. Nothing is written to
			// the INI.
			CommonModule.updatemode = CommonModule.UPDATEMODEFROMNET;
		}

		private void RBFromShared_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			CommonModule.updatemode = CommonModule.UPDATEMODEFROMSHARED;
		}
		#endregion

		//***********************************
		//以下、画面制御用メソッド
		//***********************************

		//***********************************
		//最新バージョンに更新処理を開始する
		//
		//引数：なし
		//
		//戻値：更新に成功（True）/失敗（False）
		//
		//***********************************
		public bool StartFileUpdate()
		{
			// Runs the update on the UI thread. DoEvents lets the status label and the disabled
			// buttons repaint between the long steps. If downloading or copying fails, the form
			// returns to BEGINUPDATE so the user can retry without checking again. Success returns
			// to the check stage.
			bool result = false;
			try {
				SetButtonMode(CommonModule.BUTTONMODENOWPROCESS);
				My.MyProject.Application.DoEvents();

				//ファイルの最新版を取得する
				TSSLProcessInfo.Text = CommonModule.MSGIDP003;
				My.MyProject.Application.DoEvents();

				if (!GetUpdateFile()) {
					SetButtonMode(CommonModule.BUTTONMODEBEGINUPDATE);
					return false;
				}
				My.MyProject.Application.DoEvents();

				if (!CopyUpdateFile()) {
					SetButtonMode(CommonModule.BUTTONMODEBEGINUPDATE);
					return false;
				}
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
				result = true;
			}
			catch (Exception ex) {
				// Any exception is reported, the form falls back to the check stage, and result
				// stays false.
				CommonModule.ErrorOccurred(ex);
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
			}

			return result;
		}
		//***********************************
		//更新チェック処理を開始する
		//
		//引数：なし
		//
		//戻値：確認に成功（True）/失敗（False）
		//
		//***********************************
		public bool StartCheckUpdate()
		{
			// Runs the check: fetch the XML, parse it, build a NodeInfo list and display it. The
			// final button mode depends on whether any file needs updating.
			bool result = false;

			try {
				SetButtonMode(CommonModule.BUTTONMODENOWPROCESS);
				My.MyProject.Application.DoEvents();

				//リモートから更新XMLを取得する
				TSSLProcessInfo.Text = CommonModule.MSGIDP001;
				My.MyProject.Application.DoEvents();
				if (!GetUpdateXMLFile()) {
					SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
					return false;
				}
				My.MyProject.Application.DoEvents();

				TSSLProcessInfo.Text = CommonModule.MSGIDP002;
				My.MyProject.Application.DoEvents();
				// A successful read replaces CommonModule.navigator, which CheckVersion and
				// GetUpdateInfo then query.
				if (ReadUpdateInfo()) {
					FileList.Items.Clear();

					//バージョンの新旧を比較する
					if (CheckVersion(CommonModule.NODEFILE, CommonModule.navigator)) {
						// Surrounding whitespace is trimmed and every tab is removed from the
						// update notice text before it is shown.
						TBInformation.Text = Strings.Replace(Strings.Trim(CommonModule.GetUpdateInfo(CommonModule.navigator)), "\t", "");
						// The update button is enabled only when at least one node reports
						// IsUpdate. Otherwise the notice and the list stay visible, but only
						// checking again is possible.
						if (CreateFileList()) {
							SetButtonMode(CommonModule.BUTTONMODEBEGINUPDATE);
						} else {
							SetButtonMode(CommonModule.BUTTONMODECHECKUPDATERNOTEXTCLEAR);
						}
					} else {
						TBInformation.Text = CommonModule.MSGID5001;
						SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
					}
					// True here means that the check ran, not that updates exist.
					result = true;
				} else {
					SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
					result = false;
				}
			}
			catch (Exception ex) {
				CommonModule.ErrorOccurred(ex);
				SetButtonMode(CommonModule.BUTTONMODECHECKUPDATER);
			}

			return result;
		}

		//***********************************
		//画面のファイルリストに表示する文字列を作成する
		//
		//引数：なし
		//
		//戻値：更新対象あり（True）/なし（False）
		//
		//***********************************
		private bool CreateFileList()
		{
			string dispfile;
			string filest;
			NodeInfo node;
			int i;
			bool update = false;
			// Builds one display line per node: title, then the file name in brackets unless the
			// node has sub-files, then a status text. The display name is the part after the last
			// SMBUSEP. With no separator, LastIndexOf returns -1 and Substring(0) keeps the whole
			// name. Returns true if any node needs updating.
			for (i = 0; i <= CommonModule.FileArrayList.Count - 1; i++) {
				node = (NodeInfo)CommonModule.FileArrayList[i];
				dispfile = node.GetFileName();
				dispfile = dispfile.Substring(dispfile.LastIndexOf(CommonModule.SMBUSEP) + 1);

				if (node.IsUpdate()) {
					update = true;
					// An empty current version is shown with the MSGIDU001 text. Otherwise the
					// line shows the current and new versions inside square brackets, joined by
					// the arrow symbol.
					if (node.GetFileCurrentFileVersion().Equals("")) {
						filest = node.GetFileTitle();
						if (!node.IsHasSubFile()) {
							filest = filest + CommonModule.SMBLPARENT + dispfile + CommonModule.SMBRPARENT;
						}
						filest += CommonModule.MSGIDU001;
					} else {
						filest = node.GetFileTitle();
						if (!node.IsHasSubFile()) {
							filest = filest + CommonModule.SMBLPARENT + dispfile + CommonModule.SMBRPARENT;
						}
						filest = filest + CommonModule.MSGIDU002 + CommonModule.SMBLSQUARE + node.GetFileCurrentFileVersion() + CommonModule.SMBARROW + node.GetFileNewFileVersion() + CommonModule.SMBRSQUARE;
					}
				} else {
					filest = node.GetFileTitle();
					if (!node.IsHasSubFile()) {
						filest = filest + CommonModule.SMBLPARENT + dispfile + CommonModule.SMBRPARENT;
					}
					// Nodes that need no update still get a line, with the MSGIDU003 text, so
					// every XML entry appears in the list.
					filest += CommonModule.MSGIDU003;
				}

				FileList.Items.Add(filest);
			}
			return update;
		}

		//***********************************
		//xmlファイルを取得する
		//
		//引数：なし
		//
		//戻値：取得に成功（True）/失敗（False）
		//
		//***********************************
		private bool GetUpdateXMLFile()
		{
			// A mode other than the two constants returns false, so the check fails with MSGID3001
			// without trying any download.
			if (CommonModule.updatemode == CommonModule.UPDATEMODEFROMNET) {
				return GetUpdateXMLFileFromIntraInternet();
			} else if (CommonModule.updatemode == CommonModule.UPDATEMODEFROMSHARED) {
				return GetUpdateXMLFileFromSharedFolder();
			}
			return false;
		}

		//***********************************
		//イントラネットからxmlファイルを取得する
		//
		//引数：なし
		//
		//戻値：取得に成功（True）/失敗（False）
		//
		//***********************************
		private bool GetUpdateXMLFileFromIntraInternet()
		{
			string uri;
			string destpath;
			// The URL is the configured base URL, then SMBUSEP, then the info file name. The
			// destination is the same work-directory path that ReadUpdateInfo later opens.
			uri = CommonModule.INISettingHash[CommonModule.GINTRAINTERNETURL] + CommonModule.SMBUSEP + CommonModule.INISettingHash[CommonModule.GUPDATEINFOFILE];
			destpath = My.MyProject.Application.Info.DirectoryPath + CommonModule.SMBFSEP + CommonModule.WorkDirectoryRoot + CommonModule.SMBFSEP + CommonModule.INISettingHash[CommonModule.GUPDATEINFOFILE];
			return CommonModule.DownloadFile(uri, destpath);
		}
		//***********************************
		//指定した共有フォルダからxmlファイルを取得する
		//
		//引数：なし
		//
		//戻値：取得に成功（True）/失敗（False）
		//
		//***********************************
		private bool GetUpdateXMLFileFromSharedFolder()
		{
			string orgpath;
			string destpath;
			// The source path is joined with the file-system separator SMBFSEP instead of SMBUSEP.
			// The destination matches the network case, so parsing does not depend on the source.
			orgpath = CommonModule.INISettingHash[CommonModule.GSHAREDFOLDERPATH] + CommonModule.SMBFSEP + CommonModule.INISettingHash[CommonModule.GUPDATEINFOFILE];
			destpath = My.MyProject.Application.Info.DirectoryPath + CommonModule.SMBFSEP + CommonModule.WorkDirectoryRoot + CommonModule.SMBFSEP + CommonModule.INISettingHash[CommonModule.GUPDATEINFOFILE];
			return CommonModule.DownLoadFileShared(orgpath, destpath);
		}

		//***********************************
		//更新ファイルを取得する
		//
		//引数：なし
		//
		//戻値：取得に成功（True）/失敗（False）
		//
		//***********************************
		private bool GetUpdateFile()
		{
			int i;
			NodeInfo node;

			// Downloads proceed node by node and stop at the first failure. Files already fetched
			// for earlier nodes stay in the work folder until the next BeginUpdate clears it.
			for (i = 0; i <= CommonModule.FileArrayList.Count - 1; i++) {
				node = (NodeInfo)CommonModule.FileArrayList[i];
				if (!node.GetUpdateFile(CommonModule.updatemode)) {
					return false;
				}
			}
			return true;
		}

		//***********************************
		//更新ファイルを適用させる
		//
		//引数：なし
		//
		//戻値：コピーに成功（True）/失敗（False）
		//
		//***********************************
		private bool CopyUpdateFile()
		{
			// The order is fixed: end the target process, back up every node, then copy every
			// node. All backups finish before any file is overwritten, and a failed copy restores
			// all nodes. The finally block deletes the backup folder under the application path on
			// every exit, including early returns and exceptions.
			bool result;
			try {
				My.MyProject.Application.DoEvents();

				// プロセス終了
				if (!CommonModule.KillProcess()) {
					return false;
				}

				My.MyProject.Application.DoEvents();
				TSSLProcessInfo.Text = CommonModule.MSGIDP005;
				My.MyProject.Application.DoEvents();
				int i;
				NodeInfo node;
				for (i = 0; i <= CommonModule.FileArrayList.Count - 1; i++) {
					node = (NodeInfo)CommonModule.FileArrayList[i];
					// A backup failure returns before any copy starts, so the installed files are
					// untouched.
					if (!node.BackupApplicationFile()) {
						return false;
					}
				}

				My.MyProject.Application.DoEvents();
				TSSLProcessInfo.Text = CommonModule.MSGIDP004;
				My.MyProject.Application.DoEvents();
				for (i = 0; i <= CommonModule.FileArrayList.Count - 1; i++) {
					node = (NodeInfo)CommonModule.FileArrayList[i];
					if (!node.CopyApplicationFile()) {
						// A copy failure restores the originals from the backups before the
						// finally block deletes the backup folder. The restore's own result does
						// not change the false returned here.
						RestoreOriginalFiles();
						return false;
					}
				}
				result = true;
			}
			finally {
				// 後片付け
				CommonModule.DeleteDirectory(CommonModule.GApplicationPath + CommonModule.SMBFSEP + CommonModule.BackUpDirectoryRoot);
			}

			return result;
		}
		//***********************************
		//元のファイルに戻す
		//
		//引数：なし
		//
		//戻値：復元に成功（True）/失敗（False）
		//
		//***********************************
		private bool RestoreOriginalFiles()
		{
			int i;
			NodeInfo node;
			// Restoration stops at the first node that fails. Nodes after it are not restored.
			for (i = 0; i <= CommonModule.FileArrayList.Count - 1; i++) {
				node = (NodeInfo)CommonModule.FileArrayList[i];
				if (!node.RestoreOriginalFiles()) {
					return false;
				}
			}
			return true;
		}
		//***********************************
		//アップデート情報を取得する
		//
		//引数：なし
		//
		//戻値：取得に成功（True）/失敗（False）
		//
		//***********************************
		private bool ReadUpdateInfo()
		{
			// The list is emptied first so that a repeated check does not add nodes to those of
			// the previous check.
			CommonModule.FileArrayList.Clear();

			//XMLファイルの読み込み
			XmlReaderSettings settings = new XmlReaderSettings();
			// The DTD is parsed, but with the resolver set to null no external resource it names
			// is fetched.
			settings.DtdProcessing = DtdProcessing.Parse;
			settings.XmlResolver = null;
			// This path is the download destination built in both GetUpdateXML methods.
			using (System.IO.FileStream stream = new System.IO.FileStream(My.MyProject.Application.Info.DirectoryPath + CommonModule.SMBFSEP + CommonModule.WorkDirectoryRoot + CommonModule.SMBFSEP + CommonModule.INISettingHash[CommonModule.GUPDATEINFOFILE], System.IO.FileMode.Open, System.IO.FileAccess.Read))
			using (XmlReader reader = XmlReader.Create(stream, settings)) {
				// XmlSpace.None drops whitespace-only nodes. The document is kept in CommonModule,
				// and the navigator created from it is used by the version check and the notice
				// text.
				CommonModule.document = new XPathDocument(reader, XmlSpace.None);
			}
			CommonModule.navigator = CommonModule.document.CreateNavigator();
			return true;
		}

		//***********************************
		//バージョンの新旧を判定する
		//
		//引数：elementname 対象の要素
		//　　　nodes 検索元のナビゲータ
		//
		//戻値：判定を実行した（True）
		//
		//***********************************
		private bool CheckVersion(string elementname, XPathNavigator nodes)
		{
			NodeInfo node;
			// elementname is evaluated as an XPath expression. Each matched node becomes a
			// NodeInfo, which is added to FileArrayList and then asked to compare its versions, so
			// list order follows document order. A result that is not a node set fails the cast,
			// and StartCheckUpdate catches the exception.
			foreach (XPathNavigator nav in (System.Collections.IEnumerable)nodes.Evaluate(elementname)) {
				node = new NodeInfo(nav);
				CommonModule.FileArrayList.Add(node);
				node.CheckVersion();
			}
			return true;
		}

		//***********************************
		//アプリケーションを終了する
		//
		//引数：sender 起動オブジェクト
		//　　　e 起動イベント
		//
		//戻値：なし
		//
		//***********************************
		private void BTQuit_Click(System.Object sender, System.EventArgs e)
		{
			// Ends the message loop. No confirmation is asked, so this button is disabled while a
			// check or update is running.
			Application.Exit();
		}

		//***********************************
		//アプリケーションを終了する
		//
		//引数：sender 起動オブジェクト
		//　　　e 起動イベント
		//
		//戻値：なし
		//
		//***********************************
		private void TSMIQuit_Click(System.Object sender, System.EventArgs e)
		{
			// Same exit as the quit button. Unlike that button, this menu item is not disabled by
			// SetButtonMode.
			Application.Exit();
		}
	}
}
