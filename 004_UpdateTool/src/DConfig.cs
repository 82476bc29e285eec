/*
 * Settings dialog that edits CommonModule.INISettingHash in place. Each time it becomes visible it
 * loads the current values into its controls; OK writes them back and closes with DialogResult.OK,
 * while Cancel closes without touching the Dictionary.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace UpdateTool
{
	//***********************************
	//環境設定ダイアログ（取得先、URL、プロキシ、共有フォルダ）
	//***********************************
	public class DConfig : System.Windows.Forms.Form
	{
		internal RadioButton RBFromInternet;
		internal RadioButton RBFromShared;
		internal TextBox TBURL;
		internal CheckBox CBProxyUse;
		internal TextBox TBProxyServer;
		internal TextBox TBProxyPort;
		internal TextBox TBSharedFolder;
		internal Button BTOK;
		internal Button BTCancel;

		public DConfig()
		{
			// Loading on every show rather than once here lets a reused instance, such as the one
			// kept by My.MyProject.Forms, reflect settings changed since it was built.
			this.VisibleChanged += DConfig_VisibleChanged;
			InitializeComponent();
		}

		/// <summary>
		/// Fixed pixel layout in a non-resizable dialog; both radio buttons sit directly on the
		/// form, so checking one clears the other.
		/// </summary>
		private void InitializeComponent()
		{
			RBFromInternet = new RadioButton();
			RBFromShared = new RadioButton();
			TBURL = new TextBox();
			CBProxyUse = new CheckBox();
			TBProxyServer = new TextBox();
			TBProxyPort = new TextBox();
			TBSharedFolder = new TextBox();
			BTOK = new Button();
			BTCancel = new Button();

			RBFromInternet.Text = "イントラネット/インターネット";
			RBFromInternet.SetBounds(12, 12, 300, 24);
			AddLabel("URL", 32, 42);
			TBURL.SetBounds(130, 40, 380, 24);
			CBProxyUse.Text = "プロキシを使用する";
			CBProxyUse.SetBounds(32, 70, 200, 24);
			AddLabel("サーバ", 52, 100);
			TBProxyServer.SetBounds(130, 98, 240, 24);
			AddLabel("ポート", 380, 100);
			TBProxyPort.SetBounds(440, 98, 70, 24);
			RBFromShared.Text = "共有フォルダ";
			RBFromShared.SetBounds(12, 136, 300, 24);
			AddLabel("フォルダ", 32, 166);
			TBSharedFolder.SetBounds(130, 164, 380, 24);
			BTOK.Text = "OK";
			BTOK.SetBounds(330, 204, 86, 30);
			BTOK.Click += BTOK_Click;
			BTCancel.Text = "キャンセル";
			BTCancel.DialogResult = DialogResult.Cancel;
			BTCancel.SetBounds(424, 204, 86, 30);

			this.Controls.AddRange(new Control[] { RBFromInternet, TBURL, CBProxyUse, TBProxyServer, TBProxyPort, RBFromShared, TBSharedFolder, BTOK, BTCancel });
			this.AcceptButton = BTOK;
			this.CancelButton = BTCancel;
			this.ClientSize = new Size(524, 246);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.Text = "環境設定";
		}

		private void AddLabel(string text, int x, int y)
		{
			Label label = new Label();
			label.Text = text;
			label.Location = new Point(x, y);
			label.AutoSize = true;
			this.Controls.Add(label);
		}

		//表示のたびに現在のINI設定を表示する
		private void DConfig_VisibleChanged(System.Object sender, System.EventArgs e)
		{
			if (!this.Visible) {
				return;
			}
			RBFromInternet.Checked = CommonModule.INISettingHash[CommonModule.GDEFAULTCHECKPLACE].Equals(CommonModule.UPDATEMODEFROMNET);
			// Any value other than NET, even a hand-edited one, shows as the shared folder choice.
			RBFromShared.Checked = !RBFromInternet.Checked;
			TBURL.Text = CommonModule.INISettingHash[CommonModule.GINTRAINTERNETURL];
			CBProxyUse.Checked = CommonModule.INISettingHash[CommonModule.GPROXYUSE].Equals(CommonModule.GPROXYUSE_ON);
			TBProxyServer.Text = CommonModule.INISettingHash[CommonModule.GPROXYSERVER];
			TBProxyPort.Text = CommonModule.INISettingHash[CommonModule.GPROXYPORT];
			TBSharedFolder.Text = CommonModule.INISettingHash[CommonModule.GSHAREDFOLDERPATH];
		}

		//入力をINI設定に反映して閉じる（INIファイルへの書き込みは呼び出し側）
		private void BTOK_Click(System.Object sender, System.EventArgs e)
		{
			CommonModule.INISettingHash[CommonModule.GDEFAULTCHECKPLACE] = RBFromInternet.Checked ? CommonModule.UPDATEMODEFROMNET : CommonModule.UPDATEMODEFROMSHARED;
			CommonModule.INISettingHash[CommonModule.GINTRAINTERNETURL] = TBURL.Text;
			CommonModule.INISettingHash[CommonModule.GPROXYUSE] = CBProxyUse.Checked ? CommonModule.GPROXYUSE_ON : CommonModule.GPROXYUSE_OFF;
			CommonModule.INISettingHash[CommonModule.GPROXYSERVER] = TBProxyServer.Text;
			CommonModule.INISettingHash[CommonModule.GPROXYPORT] = TBProxyPort.Text;
			CommonModule.INISettingHash[CommonModule.GSHAREDFOLDERPATH] = TBSharedFolder.Text;
			// Setting DialogResult on a modal form closes it; the port is stored as typed and is
			// only parsed when a download uses the proxy.
			this.DialogResult = DialogResult.OK;
		}
	}
}
