Partial Class ByomeiKunEx_Main
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ByomeiKunEx_Main))
        Me.ContainerTop = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip = New System.Windows.Forms.StatusStrip()
        Me.TSSLSearchInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripApplicationName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripMasterTitle = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripMasterVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContainerSplit = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupDisease = New System.Windows.Forms.GroupBox()
        Me.TablePanelLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.ListViewDiseaseResult = New System.Windows.Forms.ListView()
        Me.ColumnDiseaseResult01 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult02 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult03 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult04 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult05 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult06 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseResult07 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStripDiseaseResult = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItemDiseaseResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelDisease01 = New System.Windows.Forms.Panel()
        Me.ButtonViewModeChange = New System.Windows.Forms.Button()
        Me.ButtonCutKeywordSearch = New System.Windows.Forms.Button()
        Me.TextBoxDiseaseKeyword = New System.Windows.Forms.TextBox()
        Me.ButtonDiseaseSearch = New System.Windows.Forms.Button()
        Me.LBSearchInfo = New System.Windows.Forms.Label()
        Me.RadioSearchModified = New System.Windows.Forms.RadioButton()
        Me.RadioSearchICD10 = New System.Windows.Forms.RadioButton()
        Me.LBDiseaseSearchKeyword = New System.Windows.Forms.Label()
        Me.RadioSearchWithUserDisease = New System.Windows.Forms.RadioButton()
        Me.RadioSearchStdDisease = New System.Windows.Forms.RadioButton()
        Me.LBDiseaseTarget = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupComposition = New System.Windows.Forms.GroupBox()
        Me.ListViewComposition = New System.Windows.Forms.ListView()
        Me.ColumnComposition01 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnComposition02 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnComposition03 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnComposition04 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStripCompoundData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItemCompoundData = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablePanelRight = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupICD10Information = New System.Windows.Forms.GroupBox()
        Me.PanelICDDetail = New System.Windows.Forms.Panel()
        Me.icd10_2013DetailTextBox = New System.Windows.Forms.TextBox()
        Me.TextBoxICDDetailICD10Title = New System.Windows.Forms.TextBox()
        Me.icd10_2013DetailClassificationTextBox = New System.Windows.Forms.TextBox()
        Me.detailClassificationIcd10_2013Label = New System.Windows.Forms.Label()
        Me.icd10_2013Label = New System.Windows.Forms.Label()
        Me.ButtonMaySelectICD = New System.Windows.Forms.Button()
        Me.TextBoxICDDetailComposition = New System.Windows.Forms.TextBox()
        Me.LBICDDetailComposition = New System.Windows.Forms.Label()
        Me.LBSelect = New System.Windows.Forms.Label()
        Me.ButtonICID10List = New System.Windows.Forms.Button()
        Me.LBICDDetailICD10Title = New System.Windows.Forms.Label()
        Me.ButtonFukuro = New System.Windows.Forms.Button()
        Me.TextBoxICDDetailID = New System.Windows.Forms.TextBox()
        Me.LBICDDetailID = New System.Windows.Forms.Label()
        Me.TextBoxICDDetailDiseaseCode = New System.Windows.Forms.TextBox()
        Me.TextBoxICDDetailICD10 = New System.Windows.Forms.TextBox()
        Me.TextBoxICDDetailClassificationICD10 = New System.Windows.Forms.TextBox()
        Me.TextBoxICDDetailExchangeCode = New System.Windows.Forms.TextBox()
        Me.TextBoxICDDetailName = New System.Windows.Forms.TextBox()
        Me.LBICDDetailDiseaseCode = New System.Windows.Forms.Label()
        Me.LBICDDetailExchangeCode = New System.Windows.Forms.Label()
        Me.LBICDDetailClassificationICD10 = New System.Windows.Forms.Label()
        Me.LBICDDetailICD10 = New System.Windows.Forms.Label()
        Me.LBICDDetailName = New System.Windows.Forms.Label()
        Me.GroupReplacedICD10 = New System.Windows.Forms.GroupBox()
        Me.s = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelupReplacedICD10 = New System.Windows.Forms.Panel()
        Me.ListViewReplaced = New System.Windows.Forms.ListView()
        Me.ColumnICD10Entry = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDisease = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStripReplaced = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItemReplaced = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelupReplacedICD10Info = New System.Windows.Forms.Panel()
        Me.LBReplacedInfo = New System.Windows.Forms.Label()
        Me.GroupIndexWord = New System.Windows.Forms.GroupBox()
        Me.TablePanelIndexWord = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelIndexWordView = New System.Windows.Forms.Panel()
        Me.CheckBoxKaNa = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRuIGi = New System.Windows.Forms.CheckBox()
        Me.PanelIndexWordList = New System.Windows.Forms.Panel()
        Me.ListViewDiseaseIndex = New System.Windows.Forms.ListView()
        Me.ColumnDiseaseIndex01 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDiseaseIndex02 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStripDiseaseIndex = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItemDiseaseIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStripRoot = New System.Windows.Forms.MenuStrip()
        Me.MenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCsvOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.コピーCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.貼り付けVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.診断群分類アプリケーション設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.更新情報の確認ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAboutVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.標準病名マスタ作業班サイトToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SelectFukuroFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ContainerTop.BottomToolStripPanel.SuspendLayout()
        Me.ContainerTop.ContentPanel.SuspendLayout()
        Me.ContainerTop.TopToolStripPanel.SuspendLayout()
        Me.ContainerTop.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        CType(Me.ContainerSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContainerSplit.Panel1.SuspendLayout()
        Me.ContainerSplit.Panel2.SuspendLayout()
        Me.ContainerSplit.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupDisease.SuspendLayout()
        Me.TablePanelLeft.SuspendLayout()
        Me.MenuStripDiseaseResult.SuspendLayout()
        Me.PanelDisease01.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupComposition.SuspendLayout()
        Me.MenuStripCompoundData.SuspendLayout()
        Me.TablePanelRight.SuspendLayout()
        Me.GroupICD10Information.SuspendLayout()
        Me.PanelICDDetail.SuspendLayout()
        Me.GroupReplacedICD10.SuspendLayout()
        Me.s.SuspendLayout()
        Me.PanelupReplacedICD10.SuspendLayout()
        Me.MenuStripReplaced.SuspendLayout()
        Me.PanelupReplacedICD10Info.SuspendLayout()
        Me.GroupIndexWord.SuspendLayout()
        Me.TablePanelIndexWord.SuspendLayout()
        Me.PanelIndexWordView.SuspendLayout()
        Me.PanelIndexWordList.SuspendLayout()
        Me.MenuStripDiseaseIndex.SuspendLayout()
        Me.MenuStripRoot.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContainerTop
        '
        '
        'ContainerTop.BottomToolStripPanel
        '
        Me.ContainerTop.BottomToolStripPanel.Controls.Add(Me.ToolStrip)
        '
        'ContainerTop.ContentPanel
        '
        Me.ContainerTop.ContentPanel.Controls.Add(Me.ContainerSplit)
        Me.ContainerTop.ContentPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ContainerTop.ContentPanel.Size = New System.Drawing.Size(1126, 616)
        Me.ContainerTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerTop.Location = New System.Drawing.Point(0, 0)
        Me.ContainerTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ContainerTop.Name = "ContainerTop"
        Me.ContainerTop.Size = New System.Drawing.Size(1126, 665)
        Me.ContainerTop.TabIndex = 1
        '
        'ContainerTop.TopToolStripPanel
        '
        Me.ContainerTop.TopToolStripPanel.Controls.Add(Me.MenuStripRoot)
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSLSearchInfo, Me.ToolStripApplicationName, Me.ToolStripMasterTitle, Me.ToolStripMasterVersion})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1126, 23)
        Me.ToolStrip.TabIndex = 0
        '
        'TSSLSearchInfo
        '
        Me.TSSLSearchInfo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.TSSLSearchInfo.ForeColor = System.Drawing.Color.Blue
        Me.TSSLSearchInfo.Name = "TSSLSearchInfo"
        Me.TSSLSearchInfo.Size = New System.Drawing.Size(983, 18)
        Me.TSSLSearchInfo.Spring = True
        Me.TSSLSearchInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripApplicationName
        '
        Me.ToolStripApplicationName.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripApplicationName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripApplicationName.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripApplicationName.Name = "ToolStripApplicationName"
        Me.ToolStripApplicationName.Size = New System.Drawing.Size(36, 18)
        Me.ToolStripApplicationName.Text = "0123"
        Me.ToolStripApplicationName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripMasterTitle
        '
        Me.ToolStripMasterTitle.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripMasterTitle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMasterTitle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMasterTitle.Name = "ToolStripMasterTitle"
        Me.ToolStripMasterTitle.Size = New System.Drawing.Size(56, 18)
        Me.ToolStripMasterTitle.Text = "標準病名"
        Me.ToolStripMasterTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripMasterVersion
        '
        Me.ToolStripMasterVersion.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripMasterVersion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMasterVersion.Name = "ToolStripMasterVersion"
        Me.ToolStripMasterVersion.Size = New System.Drawing.Size(36, 18)
        Me.ToolStripMasterVersion.Text = "4567"
        Me.ToolStripMasterVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContainerSplit
        '
        Me.ContainerSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerSplit.Location = New System.Drawing.Point(0, 0)
        Me.ContainerSplit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ContainerSplit.Name = "ContainerSplit"
        '
        'ContainerSplit.Panel1
        '
        Me.ContainerSplit.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'ContainerSplit.Panel2
        '
        Me.ContainerSplit.Panel2.Controls.Add(Me.TablePanelRight)
        Me.ContainerSplit.Size = New System.Drawing.Size(1126, 616)
        Me.ContainerSplit.SplitterDistance = 534
        Me.ContainerSplit.TabIndex = 0
        Me.ContainerSplit.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(534, 616)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupDisease)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(528, 425)
        Me.Panel1.TabIndex = 0
        '
        'GroupDisease
        '
        Me.GroupDisease.Controls.Add(Me.TablePanelLeft)
        Me.GroupDisease.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupDisease.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupDisease.Location = New System.Drawing.Point(0, 0)
        Me.GroupDisease.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupDisease.Name = "GroupDisease"
        Me.GroupDisease.Padding = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.GroupDisease.Size = New System.Drawing.Size(528, 425)
        Me.GroupDisease.TabIndex = 1
        Me.GroupDisease.TabStop = False
        Me.GroupDisease.Text = "①傷病名検索(ｷｰﾜｰﾄﾞはｽﾍﾟｰｽで区切って%1個まで指定可能)"
        '
        'TablePanelLeft
        '
        Me.TablePanelLeft.ColumnCount = 1
        Me.TablePanelLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelLeft.Controls.Add(Me.ListViewDiseaseResult, 0, 1)
        Me.TablePanelLeft.Controls.Add(Me.PanelDisease01, 0, 0)
        Me.TablePanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablePanelLeft.Location = New System.Drawing.Point(3, 18)
        Me.TablePanelLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TablePanelLeft.Name = "TablePanelLeft"
        Me.TablePanelLeft.RowCount = 2
        Me.TablePanelLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TablePanelLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelLeft.Size = New System.Drawing.Size(522, 403)
        Me.TablePanelLeft.TabIndex = 0
        '
        'ListViewDiseaseResult
        '
        Me.ListViewDiseaseResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnDiseaseResult01, Me.ColumnDiseaseResult02, Me.ColumnDiseaseResult03, Me.ColumnDiseaseResult04, Me.ColumnDiseaseResult05, Me.ColumnDiseaseResult06, Me.ColumnDiseaseResult07})
        Me.ListViewDiseaseResult.ContextMenuStrip = Me.MenuStripDiseaseResult
        Me.ListViewDiseaseResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewDiseaseResult.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewDiseaseResult.FullRowSelect = True
        Me.ListViewDiseaseResult.HideSelection = False
        Me.ListViewDiseaseResult.Location = New System.Drawing.Point(3, 95)
        Me.ListViewDiseaseResult.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewDiseaseResult.MultiSelect = False
        Me.ListViewDiseaseResult.Name = "ListViewDiseaseResult"
        Me.ListViewDiseaseResult.Size = New System.Drawing.Size(516, 304)
        Me.ListViewDiseaseResult.TabIndex = 8
        Me.ListViewDiseaseResult.UseCompatibleStateImageBehavior = False
        Me.ListViewDiseaseResult.View = System.Windows.Forms.View.Details
        '
        'ColumnDiseaseResult07
        '
        Me.ColumnDiseaseResult07.Width = 25
        '
        'MenuStripDiseaseResult
        '
        Me.MenuStripDiseaseResult.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.MenuStripDiseaseResult.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItemDiseaseResult})
        Me.MenuStripDiseaseResult.Name = "MenuStrip"
        Me.MenuStripDiseaseResult.Size = New System.Drawing.Size(113, 26)
        '
        'CopyMenuItemDiseaseResult
        '
        Me.CopyMenuItemDiseaseResult.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.CopyMenuItemDiseaseResult.Name = "CopyMenuItemDiseaseResult"
        Me.CopyMenuItemDiseaseResult.Size = New System.Drawing.Size(112, 22)
        Me.CopyMenuItemDiseaseResult.Text = "コピー"
        '
        'PanelDisease01
        '
        Me.PanelDisease01.Controls.Add(Me.ButtonViewModeChange)
        Me.PanelDisease01.Controls.Add(Me.ButtonCutKeywordSearch)
        Me.PanelDisease01.Controls.Add(Me.TextBoxDiseaseKeyword)
        Me.PanelDisease01.Controls.Add(Me.ButtonDiseaseSearch)
        Me.PanelDisease01.Controls.Add(Me.LBSearchInfo)
        Me.PanelDisease01.Controls.Add(Me.RadioSearchModified)
        Me.PanelDisease01.Controls.Add(Me.RadioSearchICD10)
        Me.PanelDisease01.Controls.Add(Me.LBDiseaseSearchKeyword)
        Me.PanelDisease01.Controls.Add(Me.RadioSearchWithUserDisease)
        Me.PanelDisease01.Controls.Add(Me.RadioSearchStdDisease)
        Me.PanelDisease01.Controls.Add(Me.LBDiseaseTarget)
        Me.PanelDisease01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDisease01.Location = New System.Drawing.Point(3, 4)
        Me.PanelDisease01.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelDisease01.Name = "PanelDisease01"
        Me.PanelDisease01.Size = New System.Drawing.Size(516, 83)
        Me.PanelDisease01.TabIndex = 0
        '
        'ButtonViewModeChange
        '
        Me.ButtonViewModeChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonViewModeChange.Location = New System.Drawing.Point(355, 25)
        Me.ButtonViewModeChange.Name = "ButtonViewModeChange"
        Me.ButtonViewModeChange.Size = New System.Drawing.Size(94, 26)
        Me.ButtonViewModeChange.TabIndex = 45
        Me.ButtonViewModeChange.Text = "Button1"
        Me.ButtonViewModeChange.UseVisualStyleBackColor = True
        Me.ButtonViewModeChange.Visible = False
        '
        'ButtonCutKeywordSearch
        '
        Me.ButtonCutKeywordSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCutKeywordSearch.Location = New System.Drawing.Point(328, 55)
        Me.ButtonCutKeywordSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonCutKeywordSearch.Name = "ButtonCutKeywordSearch"
        Me.ButtonCutKeywordSearch.Size = New System.Drawing.Size(185, 26)
        Me.ButtonCutKeywordSearch.TabIndex = 7
        Me.ButtonCutKeywordSearch.Text = "キーワードを減らして検索(&R)"
        Me.ButtonCutKeywordSearch.UseVisualStyleBackColor = True
        '
        'TextBoxDiseaseKeyword
        '
        Me.TextBoxDiseaseKeyword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDiseaseKeyword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxDiseaseKeyword.Location = New System.Drawing.Point(77, 25)
        Me.TextBoxDiseaseKeyword.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxDiseaseKeyword.Name = "TextBoxDiseaseKeyword"
        Me.TextBoxDiseaseKeyword.Size = New System.Drawing.Size(372, 25)
        Me.TextBoxDiseaseKeyword.TabIndex = 5
        '
        'ButtonDiseaseSearch
        '
        Me.ButtonDiseaseSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDiseaseSearch.Location = New System.Drawing.Point(455, 24)
        Me.ButtonDiseaseSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonDiseaseSearch.Name = "ButtonDiseaseSearch"
        Me.ButtonDiseaseSearch.Size = New System.Drawing.Size(58, 26)
        Me.ButtonDiseaseSearch.TabIndex = 6
        Me.ButtonDiseaseSearch.Text = "検索(&S)"
        Me.ButtonDiseaseSearch.UseVisualStyleBackColor = True
        '
        'LBSearchInfo
        '
        Me.LBSearchInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBSearchInfo.AutoSize = True
        Me.LBSearchInfo.Location = New System.Drawing.Point(74, 59)
        Me.LBSearchInfo.Name = "LBSearchInfo"
        Me.LBSearchInfo.Size = New System.Drawing.Size(240, 18)
        Me.LBSearchInfo.TabIndex = 44
        Me.LBSearchInfo.Text = "※ICD10での検索の場合 前方一致検索のみ"
        '
        'RadioSearchModified
        '
        Me.RadioSearchModified.AutoSize = True
        Me.RadioSearchModified.Location = New System.Drawing.Point(437, -1)
        Me.RadioSearchModified.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioSearchModified.Name = "RadioSearchModified"
        Me.RadioSearchModified.Size = New System.Drawing.Size(79, 22)
        Me.RadioSearchModified.TabIndex = 4
        Me.RadioSearchModified.Text = "修飾語(&4)"
        Me.RadioSearchModified.UseVisualStyleBackColor = True
        '
        'RadioSearchICD10
        '
        Me.RadioSearchICD10.AutoSize = True
        Me.RadioSearchICD10.Location = New System.Drawing.Point(319, -1)
        Me.RadioSearchICD10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioSearchICD10.Name = "RadioSearchICD10"
        Me.RadioSearchICD10.Size = New System.Drawing.Size(83, 22)
        Me.RadioSearchICD10.TabIndex = 2
        Me.RadioSearchICD10.Text = "ICD10 (&3)"
        Me.RadioSearchICD10.UseVisualStyleBackColor = True
        '
        'LBDiseaseSearchKeyword
        '
        Me.LBDiseaseSearchKeyword.AutoSize = True
        Me.LBDiseaseSearchKeyword.Location = New System.Drawing.Point(3, 28)
        Me.LBDiseaseSearchKeyword.Name = "LBDiseaseSearchKeyword"
        Me.LBDiseaseSearchKeyword.Size = New System.Drawing.Size(68, 18)
        Me.LBDiseaseSearchKeyword.TabIndex = 39
        Me.LBDiseaseSearchKeyword.Text = "キーワード"
        '
        'RadioSearchWithUserDisease
        '
        Me.RadioSearchWithUserDisease.AutoSize = True
        Me.RadioSearchWithUserDisease.Location = New System.Drawing.Point(162, -1)
        Me.RadioSearchWithUserDisease.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioSearchWithUserDisease.Name = "RadioSearchWithUserDisease"
        Me.RadioSearchWithUserDisease.Size = New System.Drawing.Size(151, 22)
        Me.RadioSearchWithUserDisease.TabIndex = 1
        Me.RadioSearchWithUserDisease.Text = "非標準病名も含める(&2)"
        Me.RadioSearchWithUserDisease.UseVisualStyleBackColor = True
        '
        'RadioSearchStdDisease
        '
        Me.RadioSearchStdDisease.AutoSize = True
        Me.RadioSearchStdDisease.Checked = True
        Me.RadioSearchStdDisease.Location = New System.Drawing.Point(65, -1)
        Me.RadioSearchStdDisease.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioSearchStdDisease.Name = "RadioSearchStdDisease"
        Me.RadioSearchStdDisease.Size = New System.Drawing.Size(91, 22)
        Me.RadioSearchStdDisease.TabIndex = 0
        Me.RadioSearchStdDisease.TabStop = True
        Me.RadioSearchStdDisease.Text = "標準病名(&1)"
        Me.RadioSearchStdDisease.UseVisualStyleBackColor = True
        '
        'LBDiseaseTarget
        '
        Me.LBDiseaseTarget.AutoSize = True
        Me.LBDiseaseTarget.Location = New System.Drawing.Point(3, 1)
        Me.LBDiseaseTarget.Name = "LBDiseaseTarget"
        Me.LBDiseaseTarget.Size = New System.Drawing.Size(56, 18)
        Me.LBDiseaseTarget.TabIndex = 36
        Me.LBDiseaseTarget.Text = "検索対象"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupComposition)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 434)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(528, 179)
        Me.Panel2.TabIndex = 1
        '
        'GroupComposition
        '
        Me.GroupComposition.Controls.Add(Me.ListViewComposition)
        Me.GroupComposition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupComposition.Location = New System.Drawing.Point(0, 0)
        Me.GroupComposition.Name = "GroupComposition"
        Me.GroupComposition.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupComposition.Size = New System.Drawing.Size(528, 179)
        Me.GroupComposition.TabIndex = 12
        Me.GroupComposition.TabStop = False
        Me.GroupComposition.Text = "②選択項目の合成候補"
        '
        'ListViewComposition
        '
        Me.ListViewComposition.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnComposition01, Me.ColumnComposition02, Me.ColumnComposition03, Me.ColumnComposition04})
        Me.ListViewComposition.ContextMenuStrip = Me.MenuStripCompoundData
        Me.ListViewComposition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewComposition.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewComposition.FullRowSelect = True
        Me.ListViewComposition.HideSelection = False
        Me.ListViewComposition.Location = New System.Drawing.Point(3, 18)
        Me.ListViewComposition.MultiSelect = False
        Me.ListViewComposition.Name = "ListViewComposition"
        Me.ListViewComposition.Size = New System.Drawing.Size(522, 158)
        Me.ListViewComposition.TabIndex = 9
        Me.ListViewComposition.UseCompatibleStateImageBehavior = False
        Me.ListViewComposition.View = System.Windows.Forms.View.Details
        '
        'ColumnComposition01
        '
        Me.ColumnComposition01.Text = "傷病名"
        Me.ColumnComposition01.Width = 255
        '
        'ColumnComposition02
        '
        Me.ColumnComposition02.Text = "ICD10"
        Me.ColumnComposition02.Width = 55
        '
        'ColumnComposition03
        '
        Me.ColumnComposition03.Text = "交換用ｺｰﾄﾞ"
        '
        'ColumnComposition04
        '
        Me.ColumnComposition04.Text = "管理番号"
        Me.ColumnComposition04.Width = 70
        '
        'MenuStripCompoundData
        '
        Me.MenuStripCompoundData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItemCompoundData})
        Me.MenuStripCompoundData.Name = "MenuStripCompoundData"
        Me.MenuStripCompoundData.Size = New System.Drawing.Size(100, 26)
        '
        'CopyMenuItemCompoundData
        '
        Me.CopyMenuItemCompoundData.Name = "CopyMenuItemCompoundData"
        Me.CopyMenuItemCompoundData.Size = New System.Drawing.Size(99, 22)
        Me.CopyMenuItemCompoundData.Text = "コピー"
        '
        'TablePanelRight
        '
        Me.TablePanelRight.ColumnCount = 1
        Me.TablePanelRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelRight.Controls.Add(Me.GroupICD10Information, 0, 0)
        Me.TablePanelRight.Controls.Add(Me.GroupReplacedICD10, 0, 1)
        Me.TablePanelRight.Controls.Add(Me.GroupIndexWord, 0, 2)
        Me.TablePanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablePanelRight.Location = New System.Drawing.Point(0, 0)
        Me.TablePanelRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TablePanelRight.Name = "TablePanelRight"
        Me.TablePanelRight.RowCount = 3
        Me.TablePanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.18634!))
        Me.TablePanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 18.47826!))
        Me.TablePanelRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 36.18012!))
        Me.TablePanelRight.Size = New System.Drawing.Size(588, 616)
        Me.TablePanelRight.TabIndex = 0
        '
        'GroupICD10Information
        '
        Me.GroupICD10Information.Controls.Add(Me.PanelICDDetail)
        Me.GroupICD10Information.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupICD10Information.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupICD10Information.Location = New System.Drawing.Point(3, 4)
        Me.GroupICD10Information.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupICD10Information.Name = "GroupICD10Information"
        Me.GroupICD10Information.Padding = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.GroupICD10Information.Size = New System.Drawing.Size(582, 270)
        Me.GroupICD10Information.TabIndex = 0
        Me.GroupICD10Information.TabStop = False
        Me.GroupICD10Information.Text = "ICD10情報"
        '
        'PanelICDDetail
        '
        Me.PanelICDDetail.Controls.Add(Me.icd10_2013DetailTextBox)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailICD10Title)
        Me.PanelICDDetail.Controls.Add(Me.icd10_2013DetailClassificationTextBox)
        Me.PanelICDDetail.Controls.Add(Me.detailClassificationIcd10_2013Label)
        Me.PanelICDDetail.Controls.Add(Me.icd10_2013Label)
        Me.PanelICDDetail.Controls.Add(Me.ButtonMaySelectICD)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailComposition)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailComposition)
        Me.PanelICDDetail.Controls.Add(Me.LBSelect)
        Me.PanelICDDetail.Controls.Add(Me.ButtonICID10List)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailICD10Title)
        Me.PanelICDDetail.Controls.Add(Me.ButtonFukuro)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailID)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailID)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailDiseaseCode)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailICD10)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailClassificationICD10)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailExchangeCode)
        Me.PanelICDDetail.Controls.Add(Me.TextBoxICDDetailName)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailDiseaseCode)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailExchangeCode)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailClassificationICD10)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailICD10)
        Me.PanelICDDetail.Controls.Add(Me.LBICDDetailName)
        Me.PanelICDDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelICDDetail.Location = New System.Drawing.Point(3, 18)
        Me.PanelICDDetail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelICDDetail.Name = "PanelICDDetail"
        Me.PanelICDDetail.Size = New System.Drawing.Size(576, 248)
        Me.PanelICDDetail.TabIndex = 0
        '
        'icd10_2013DetailTextBox
        '
        Me.icd10_2013DetailTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icd10_2013DetailTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.icd10_2013DetailTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.icd10_2013DetailTextBox.Location = New System.Drawing.Point(134, 59)
        Me.icd10_2013DetailTextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.icd10_2013DetailTextBox.Name = "icd10_2013DetailTextBox"
        Me.icd10_2013DetailTextBox.ReadOnly = True
        Me.icd10_2013DetailTextBox.Size = New System.Drawing.Size(188, 25)
        Me.icd10_2013DetailTextBox.TabIndex = 18
        '
        'TextBoxICDDetailICD10Title
        '
        Me.TextBoxICDDetailICD10Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailICD10Title.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailICD10Title.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.TextBoxICDDetailICD10Title.Location = New System.Drawing.Point(24, 232)
        Me.TextBoxICDDetailICD10Title.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailICD10Title.Name = "TextBoxICDDetailICD10Title"
        Me.TextBoxICDDetailICD10Title.ReadOnly = True
        Me.TextBoxICDDetailICD10Title.Size = New System.Drawing.Size(439, 25)
        Me.TextBoxICDDetailICD10Title.TabIndex = 15
        Me.TextBoxICDDetailICD10Title.Visible = False
        '
        'icd10_2013DetailClassificationTextBox
        '
        Me.icd10_2013DetailClassificationTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.icd10_2013DetailClassificationTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.icd10_2013DetailClassificationTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.icd10_2013DetailClassificationTextBox.Location = New System.Drawing.Point(134, 88)
        Me.icd10_2013DetailClassificationTextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.icd10_2013DetailClassificationTextBox.Name = "icd10_2013DetailClassificationTextBox"
        Me.icd10_2013DetailClassificationTextBox.ReadOnly = True
        Me.icd10_2013DetailClassificationTextBox.Size = New System.Drawing.Size(255, 25)
        Me.icd10_2013DetailClassificationTextBox.TabIndex = 19
        '
        'detailClassificationIcd10_2013Label
        '
        Me.detailClassificationIcd10_2013Label.AutoSize = True
        Me.detailClassificationIcd10_2013Label.ForeColor = System.Drawing.SystemColors.Desktop
        Me.detailClassificationIcd10_2013Label.Location = New System.Drawing.Point(3, 91)
        Me.detailClassificationIcd10_2013Label.Name = "detailClassificationIcd10_2013Label"
        Me.detailClassificationIcd10_2013Label.Size = New System.Drawing.Size(125, 18)
        Me.detailClassificationIcd10_2013Label.TabIndex = 65
        Me.detailClassificationIcd10_2013Label.Text = "ICD10-2013複数分類"
        Me.detailClassificationIcd10_2013Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'icd10_2013Label
        '
        Me.icd10_2013Label.AutoSize = True
        Me.icd10_2013Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.icd10_2013Label.Location = New System.Drawing.Point(51, 62)
        Me.icd10_2013Label.Name = "icd10_2013Label"
        Me.icd10_2013Label.Size = New System.Drawing.Size(77, 18)
        Me.icd10_2013Label.TabIndex = 64
        Me.icd10_2013Label.Text = "ICD10-2013"
        Me.icd10_2013Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonMaySelectICD
        '
        Me.ButtonMaySelectICD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMaySelectICD.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMaySelectICD.Enabled = False
        Me.ButtonMaySelectICD.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonMaySelectICD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonMaySelectICD.Location = New System.Drawing.Point(392, 62)
        Me.ButtonMaySelectICD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonMaySelectICD.Name = "ButtonMaySelectICD"
        Me.ButtonMaySelectICD.Size = New System.Drawing.Size(178, 22)
        Me.ButtonMaySelectICD.TabIndex = 23
        Me.ButtonMaySelectICD.Text = "ICD10-2013決定の条件選択"
        Me.ButtonMaySelectICD.UseVisualStyleBackColor = True
        '
        'TextBoxICDDetailComposition
        '
        Me.TextBoxICDDetailComposition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailComposition.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailComposition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxICDDetailComposition.Location = New System.Drawing.Point(134, 33)
        Me.TextBoxICDDetailComposition.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailComposition.Name = "TextBoxICDDetailComposition"
        Me.TextBoxICDDetailComposition.ReadOnly = True
        Me.TextBoxICDDetailComposition.Size = New System.Drawing.Size(439, 25)
        Me.TextBoxICDDetailComposition.TabIndex = 14
        '
        'LBICDDetailComposition
        '
        Me.LBICDDetailComposition.AutoSize = True
        Me.LBICDDetailComposition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBICDDetailComposition.Location = New System.Drawing.Point(36, 36)
        Me.LBICDDetailComposition.Name = "LBICDDetailComposition"
        Me.LBICDDetailComposition.Size = New System.Drawing.Size(92, 18)
        Me.LBICDDetailComposition.TabIndex = 61
        Me.LBICDDetailComposition.Text = "連結表記傷病名"
        Me.LBICDDetailComposition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBSelect
        '
        Me.LBSelect.AutoSize = True
        Me.LBSelect.BackColor = System.Drawing.SystemColors.Control
        Me.LBSelect.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBSelect.Location = New System.Drawing.Point(328, 66)
        Me.LBSelect.Name = "LBSelect"
        Me.LBSelect.Size = New System.Drawing.Size(55, 18)
        Me.LBSelect.TabIndex = 59
        Me.LBSelect.Text = "dummy"
        Me.LBSelect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBSelect.Visible = False
        '
        'ButtonICID10List
        '
        Me.ButtonICID10List.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonICID10List.Enabled = False
        Me.ButtonICID10List.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonICID10List.Location = New System.Drawing.Point(392, 88)
        Me.ButtonICID10List.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonICID10List.Name = "ButtonICID10List"
        Me.ButtonICID10List.Size = New System.Drawing.Size(178, 25)
        Me.ButtonICID10List.TabIndex = 24
        Me.ButtonICID10List.Text = "ICD10-2013見出し一覧表示"
        Me.ButtonICID10List.UseVisualStyleBackColor = True
        '
        'LBICDDetailICD10Title
        '
        Me.LBICDDetailICD10Title.AutoSize = True
        Me.LBICDDetailICD10Title.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.LBICDDetailICD10Title.Location = New System.Drawing.Point(21, 62)
        Me.LBICDDetailICD10Title.Name = "LBICDDetailICD10Title"
        Me.LBICDDetailICD10Title.Size = New System.Drawing.Size(113, 18)
        Me.LBICDDetailICD10Title.TabIndex = 56
        Me.LBICDDetailICD10Title.Text = "ICD10-2003見出し"
        Me.LBICDDetailICD10Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBICDDetailICD10Title.Visible = False
        '
        'ButtonFukuro
        '
        Me.ButtonFukuro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFukuro.Enabled = False
        Me.ButtonFukuro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonFukuro.Location = New System.Drawing.Point(392, 167)
        Me.ButtonFukuro.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonFukuro.Name = "ButtonFukuro"
        Me.ButtonFukuro.Size = New System.Drawing.Size(178, 32)
        Me.ButtonFukuro.TabIndex = 25
        Me.ButtonFukuro.Text = "診断群分類表示"
        Me.ButtonFukuro.UseVisualStyleBackColor = True
        Me.ButtonFukuro.Visible = False
        '
        'TextBoxICDDetailID
        '
        Me.TextBoxICDDetailID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailID.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxICDDetailID.Location = New System.Drawing.Point(134, 174)
        Me.TextBoxICDDetailID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailID.Name = "TextBoxICDDetailID"
        Me.TextBoxICDDetailID.ReadOnly = True
        Me.TextBoxICDDetailID.Size = New System.Drawing.Size(255, 25)
        Me.TextBoxICDDetailID.TabIndex = 22
        '
        'LBICDDetailID
        '
        Me.LBICDDetailID.AutoSize = True
        Me.LBICDDetailID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBICDDetailID.Location = New System.Drawing.Point(72, 177)
        Me.LBICDDetailID.Name = "LBICDDetailID"
        Me.LBICDDetailID.Size = New System.Drawing.Size(56, 18)
        Me.LBICDDetailID.TabIndex = 52
        Me.LBICDDetailID.Text = "管理番号"
        Me.LBICDDetailID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxICDDetailDiseaseCode
        '
        Me.TextBoxICDDetailDiseaseCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailDiseaseCode.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailDiseaseCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxICDDetailDiseaseCode.Location = New System.Drawing.Point(134, 145)
        Me.TextBoxICDDetailDiseaseCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailDiseaseCode.Name = "TextBoxICDDetailDiseaseCode"
        Me.TextBoxICDDetailDiseaseCode.ReadOnly = True
        Me.TextBoxICDDetailDiseaseCode.Size = New System.Drawing.Size(255, 25)
        Me.TextBoxICDDetailDiseaseCode.TabIndex = 21
        '
        'TextBoxICDDetailICD10
        '
        Me.TextBoxICDDetailICD10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailICD10.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailICD10.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.TextBoxICDDetailICD10.Location = New System.Drawing.Point(248, 217)
        Me.TextBoxICDDetailICD10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailICD10.Name = "TextBoxICDDetailICD10"
        Me.TextBoxICDDetailICD10.ReadOnly = True
        Me.TextBoxICDDetailICD10.Size = New System.Drawing.Size(188, 25)
        Me.TextBoxICDDetailICD10.TabIndex = 16
        Me.TextBoxICDDetailICD10.Visible = False
        '
        'TextBoxICDDetailClassificationICD10
        '
        Me.TextBoxICDDetailClassificationICD10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailClassificationICD10.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailClassificationICD10.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.TextBoxICDDetailClassificationICD10.Location = New System.Drawing.Point(240, 232)
        Me.TextBoxICDDetailClassificationICD10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailClassificationICD10.Name = "TextBoxICDDetailClassificationICD10"
        Me.TextBoxICDDetailClassificationICD10.ReadOnly = True
        Me.TextBoxICDDetailClassificationICD10.Size = New System.Drawing.Size(255, 25)
        Me.TextBoxICDDetailClassificationICD10.TabIndex = 17
        Me.TextBoxICDDetailClassificationICD10.Visible = False
        '
        'TextBoxICDDetailExchangeCode
        '
        Me.TextBoxICDDetailExchangeCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailExchangeCode.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailExchangeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxICDDetailExchangeCode.Location = New System.Drawing.Point(134, 114)
        Me.TextBoxICDDetailExchangeCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailExchangeCode.Name = "TextBoxICDDetailExchangeCode"
        Me.TextBoxICDDetailExchangeCode.ReadOnly = True
        Me.TextBoxICDDetailExchangeCode.Size = New System.Drawing.Size(255, 25)
        Me.TextBoxICDDetailExchangeCode.TabIndex = 20
        '
        'TextBoxICDDetailName
        '
        Me.TextBoxICDDetailName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxICDDetailName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxICDDetailName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxICDDetailName.Location = New System.Drawing.Point(134, 4)
        Me.TextBoxICDDetailName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxICDDetailName.Name = "TextBoxICDDetailName"
        Me.TextBoxICDDetailName.ReadOnly = True
        Me.TextBoxICDDetailName.Size = New System.Drawing.Size(439, 25)
        Me.TextBoxICDDetailName.TabIndex = 13
        '
        'LBICDDetailDiseaseCode
        '
        Me.LBICDDetailDiseaseCode.AutoSize = True
        Me.LBICDDetailDiseaseCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBICDDetailDiseaseCode.Location = New System.Drawing.Point(3, 148)
        Me.LBICDDetailDiseaseCode.Name = "LBICDDetailDiseaseCode"
        Me.LBICDDetailDiseaseCode.Size = New System.Drawing.Size(126, 18)
        Me.LBICDDetailDiseaseCode.TabIndex = 46
        Me.LBICDDetailDiseaseCode.Text = "傷病名(レセプト)ｺｰﾄﾞ"
        Me.LBICDDetailDiseaseCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBICDDetailExchangeCode
        '
        Me.LBICDDetailExchangeCode.AutoSize = True
        Me.LBICDDetailExchangeCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBICDDetailExchangeCode.Location = New System.Drawing.Point(60, 120)
        Me.LBICDDetailExchangeCode.Name = "LBICDDetailExchangeCode"
        Me.LBICDDetailExchangeCode.Size = New System.Drawing.Size(68, 18)
        Me.LBICDDetailExchangeCode.TabIndex = 45
        Me.LBICDDetailExchangeCode.Text = "交換用ｺｰﾄﾞ"
        Me.LBICDDetailExchangeCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBICDDetailClassificationICD10
        '
        Me.LBICDDetailClassificationICD10.AutoSize = True
        Me.LBICDDetailClassificationICD10.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.LBICDDetailClassificationICD10.Location = New System.Drawing.Point(9, 120)
        Me.LBICDDetailClassificationICD10.Name = "LBICDDetailClassificationICD10"
        Me.LBICDDetailClassificationICD10.Size = New System.Drawing.Size(125, 18)
        Me.LBICDDetailClassificationICD10.TabIndex = 43
        Me.LBICDDetailClassificationICD10.Text = "ICD10-2003複数分類"
        Me.LBICDDetailClassificationICD10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBICDDetailClassificationICD10.Visible = False
        '
        'LBICDDetailICD10
        '
        Me.LBICDDetailICD10.AutoSize = True
        Me.LBICDDetailICD10.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.LBICDDetailICD10.Location = New System.Drawing.Point(54, 92)
        Me.LBICDDetailICD10.Name = "LBICDDetailICD10"
        Me.LBICDDetailICD10.Size = New System.Drawing.Size(77, 18)
        Me.LBICDDetailICD10.TabIndex = 42
        Me.LBICDDetailICD10.Text = "ICD10-2003"
        Me.LBICDDetailICD10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBICDDetailICD10.Visible = False
        '
        'LBICDDetailName
        '
        Me.LBICDDetailName.AutoSize = True
        Me.LBICDDetailName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBICDDetailName.Location = New System.Drawing.Point(84, 7)
        Me.LBICDDetailName.Name = "LBICDDetailName"
        Me.LBICDDetailName.Size = New System.Drawing.Size(44, 18)
        Me.LBICDDetailName.TabIndex = 41
        Me.LBICDDetailName.Text = "傷病名"
        Me.LBICDDetailName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupReplacedICD10
        '
        Me.GroupReplacedICD10.Controls.Add(Me.s)
        Me.GroupReplacedICD10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupReplacedICD10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupReplacedICD10.Location = New System.Drawing.Point(3, 282)
        Me.GroupReplacedICD10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupReplacedICD10.Name = "GroupReplacedICD10"
        Me.GroupReplacedICD10.Padding = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.GroupReplacedICD10.Size = New System.Drawing.Size(582, 106)
        Me.GroupReplacedICD10.TabIndex = 1
        Me.GroupReplacedICD10.TabStop = False
        Me.GroupReplacedICD10.Text = "③選択項目の代替候補"
        '
        's
        '
        Me.s.ColumnCount = 1
        Me.s.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.s.Controls.Add(Me.PanelupReplacedICD10, 0, 1)
        Me.s.Controls.Add(Me.PanelupReplacedICD10Info, 0, 0)
        Me.s.Dock = System.Windows.Forms.DockStyle.Fill
        Me.s.Location = New System.Drawing.Point(3, 18)
        Me.s.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.s.Name = "s"
        Me.s.RowCount = 2
        Me.s.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.s.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.s.Size = New System.Drawing.Size(576, 84)
        Me.s.TabIndex = 0
        '
        'PanelupReplacedICD10
        '
        Me.PanelupReplacedICD10.Controls.Add(Me.ListViewReplaced)
        Me.PanelupReplacedICD10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelupReplacedICD10.Location = New System.Drawing.Point(3, 27)
        Me.PanelupReplacedICD10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelupReplacedICD10.Name = "PanelupReplacedICD10"
        Me.PanelupReplacedICD10.Size = New System.Drawing.Size(570, 53)
        Me.PanelupReplacedICD10.TabIndex = 0
        '
        'ListViewReplaced
        '
        Me.ListViewReplaced.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnICD10Entry, Me.ColumnDisease})
        Me.ListViewReplaced.ContextMenuStrip = Me.MenuStripReplaced
        Me.ListViewReplaced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewReplaced.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewReplaced.FullRowSelect = True
        Me.ListViewReplaced.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewReplaced.HideSelection = False
        Me.ListViewReplaced.Location = New System.Drawing.Point(0, 0)
        Me.ListViewReplaced.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewReplaced.MultiSelect = False
        Me.ListViewReplaced.Name = "ListViewReplaced"
        Me.ListViewReplaced.Size = New System.Drawing.Size(570, 53)
        Me.ListViewReplaced.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewReplaced.TabIndex = 26
        Me.ListViewReplaced.UseCompatibleStateImageBehavior = False
        Me.ListViewReplaced.View = System.Windows.Forms.View.Details
        '
        'ColumnICD10Entry
        '
        Me.ColumnICD10Entry.Text = ""
        Me.ColumnICD10Entry.Width = 0
        '
        'ColumnDisease
        '
        Me.ColumnDisease.Text = ""
        Me.ColumnDisease.Width = 430
        '
        'MenuStripReplaced
        '
        Me.MenuStripReplaced.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.MenuStripReplaced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItemReplaced})
        Me.MenuStripReplaced.Name = "MenuStripReplaced"
        Me.MenuStripReplaced.Size = New System.Drawing.Size(113, 26)
        '
        'CopyMenuItemReplaced
        '
        Me.CopyMenuItemReplaced.Name = "CopyMenuItemReplaced"
        Me.CopyMenuItemReplaced.Size = New System.Drawing.Size(112, 22)
        Me.CopyMenuItemReplaced.Text = "コピー"
        '
        'PanelupReplacedICD10Info
        '
        Me.PanelupReplacedICD10Info.Controls.Add(Me.LBReplacedInfo)
        Me.PanelupReplacedICD10Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelupReplacedICD10Info.Location = New System.Drawing.Point(3, 4)
        Me.PanelupReplacedICD10Info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelupReplacedICD10Info.Name = "PanelupReplacedICD10Info"
        Me.PanelupReplacedICD10Info.Size = New System.Drawing.Size(570, 15)
        Me.PanelupReplacedICD10Info.TabIndex = 1
        '
        'LBReplacedInfo
        '
        Me.LBReplacedInfo.AutoEllipsis = True
        Me.LBReplacedInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBReplacedInfo.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBReplacedInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBReplacedInfo.Location = New System.Drawing.Point(0, 0)
        Me.LBReplacedInfo.Name = "LBReplacedInfo"
        Me.LBReplacedInfo.Size = New System.Drawing.Size(570, 15)
        Me.LBReplacedInfo.TabIndex = 0
        Me.LBReplacedInfo.Text = "部位を指定することによって詳細なコードが付けられます"
        '
        'GroupIndexWord
        '
        Me.GroupIndexWord.Controls.Add(Me.TablePanelIndexWord)
        Me.GroupIndexWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupIndexWord.Location = New System.Drawing.Point(3, 395)
        Me.GroupIndexWord.Name = "GroupIndexWord"
        Me.GroupIndexWord.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupIndexWord.Size = New System.Drawing.Size(582, 218)
        Me.GroupIndexWord.TabIndex = 4
        Me.GroupIndexWord.TabStop = False
        Me.GroupIndexWord.Text = "選択項目の索引用語"
        '
        'TablePanelIndexWord
        '
        Me.TablePanelIndexWord.ColumnCount = 1
        Me.TablePanelIndexWord.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelIndexWord.Controls.Add(Me.PanelIndexWordView, 0, 0)
        Me.TablePanelIndexWord.Controls.Add(Me.PanelIndexWordList, 0, 1)
        Me.TablePanelIndexWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablePanelIndexWord.Location = New System.Drawing.Point(3, 18)
        Me.TablePanelIndexWord.Name = "TablePanelIndexWord"
        Me.TablePanelIndexWord.RowCount = 2
        Me.TablePanelIndexWord.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TablePanelIndexWord.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelIndexWord.Size = New System.Drawing.Size(576, 197)
        Me.TablePanelIndexWord.TabIndex = 0
        '
        'PanelIndexWordView
        '
        Me.PanelIndexWordView.Controls.Add(Me.CheckBoxKaNa)
        Me.PanelIndexWordView.Controls.Add(Me.CheckBoxRuIGi)
        Me.PanelIndexWordView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelIndexWordView.Location = New System.Drawing.Point(3, 3)
        Me.PanelIndexWordView.Name = "PanelIndexWordView"
        Me.PanelIndexWordView.Size = New System.Drawing.Size(570, 19)
        Me.PanelIndexWordView.TabIndex = 0
        '
        'CheckBoxKaNa
        '
        Me.CheckBoxKaNa.Location = New System.Drawing.Point(237, -4)
        Me.CheckBoxKaNa.Name = "CheckBoxKaNa"
        Me.CheckBoxKaNa.Size = New System.Drawing.Size(126, 22)
        Me.CheckBoxKaNa.TabIndex = 28
        Me.CheckBoxKaNa.Text = "カナ読み語も表示"
        Me.CheckBoxKaNa.UseVisualStyleBackColor = True
        '
        'CheckBoxRuIGi
        '
        Me.CheckBoxRuIGi.Location = New System.Drawing.Point(15, -4)
        Me.CheckBoxRuIGi.Name = "CheckBoxRuIGi"
        Me.CheckBoxRuIGi.Size = New System.Drawing.Size(219, 22)
        Me.CheckBoxRuIGi.TabIndex = 27
        Me.CheckBoxRuIGi.Text = "類義語を含む全ての索引用語を表示"
        Me.CheckBoxRuIGi.UseVisualStyleBackColor = True
        '
        'PanelIndexWordList
        '
        Me.PanelIndexWordList.Controls.Add(Me.ListViewDiseaseIndex)
        Me.PanelIndexWordList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelIndexWordList.Location = New System.Drawing.Point(3, 28)
        Me.PanelIndexWordList.Name = "PanelIndexWordList"
        Me.PanelIndexWordList.Size = New System.Drawing.Size(570, 166)
        Me.PanelIndexWordList.TabIndex = 1
        '
        'ListViewDiseaseIndex
        '
        Me.ListViewDiseaseIndex.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnDiseaseIndex01, Me.ColumnDiseaseIndex02})
        Me.ListViewDiseaseIndex.ContextMenuStrip = Me.MenuStripDiseaseIndex
        Me.ListViewDiseaseIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewDiseaseIndex.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewDiseaseIndex.FullRowSelect = True
        Me.ListViewDiseaseIndex.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewDiseaseIndex.HideSelection = False
        Me.ListViewDiseaseIndex.Location = New System.Drawing.Point(0, 0)
        Me.ListViewDiseaseIndex.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewDiseaseIndex.MultiSelect = False
        Me.ListViewDiseaseIndex.Name = "ListViewDiseaseIndex"
        Me.ListViewDiseaseIndex.Size = New System.Drawing.Size(570, 166)
        Me.ListViewDiseaseIndex.TabIndex = 29
        Me.ListViewDiseaseIndex.UseCompatibleStateImageBehavior = False
        Me.ListViewDiseaseIndex.View = System.Windows.Forms.View.Details
        '
        'ColumnDiseaseIndex01
        '
        Me.ColumnDiseaseIndex01.Text = ""
        Me.ColumnDiseaseIndex01.Width = 15
        '
        'ColumnDiseaseIndex02
        '
        Me.ColumnDiseaseIndex02.Text = ""
        Me.ColumnDiseaseIndex02.Width = 420
        '
        'MenuStripDiseaseIndex
        '
        Me.MenuStripDiseaseIndex.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.MenuStripDiseaseIndex.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItemDiseaseIndex})
        Me.MenuStripDiseaseIndex.Name = "MenuStripDiseaseIndex"
        Me.MenuStripDiseaseIndex.Size = New System.Drawing.Size(113, 26)
        '
        'CopyMenuItemDiseaseIndex
        '
        Me.CopyMenuItemDiseaseIndex.Name = "CopyMenuItemDiseaseIndex"
        Me.CopyMenuItemDiseaseIndex.Size = New System.Drawing.Size(112, 22)
        Me.CopyMenuItemDiseaseIndex.Text = "コピー"
        '
        'MenuStripRoot
        '
        Me.MenuStripRoot.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStripRoot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFile, Me.MenuItemEdit, Me.MenuItemTool, Me.MenuItemHelp})
        Me.MenuStripRoot.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripRoot.Name = "MenuStripRoot"
        Me.MenuStripRoot.Size = New System.Drawing.Size(1126, 26)
        Me.MenuStripRoot.TabIndex = 0
        Me.MenuStripRoot.Text = "MenuStrip1"
        '
        'MenuItemFile
        '
        Me.MenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCsvOut, Me.MenuItemExit})
        Me.MenuItemFile.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuItemFile.Name = "MenuItemFile"
        Me.MenuItemFile.Size = New System.Drawing.Size(85, 22)
        Me.MenuItemFile.Text = "ファイル(&F)"
        '
        'MenuItemCsvOut
        '
        Me.MenuItemCsvOut.Name = "MenuItemCsvOut"
        Me.MenuItemCsvOut.Size = New System.Drawing.Size(124, 22)
        Me.MenuItemCsvOut.Text = "CSV出力"
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Name = "MenuItemExit"
        Me.MenuItemExit.Size = New System.Drawing.Size(124, 22)
        Me.MenuItemExit.Text = "終了(&X)"
        '
        'MenuItemEdit
        '
        Me.MenuItemEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーCToolStripMenuItem, Me.貼り付けVToolStripMenuItem})
        Me.MenuItemEdit.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuItemEdit.Name = "MenuItemEdit"
        Me.MenuItemEdit.Size = New System.Drawing.Size(61, 22)
        Me.MenuItemEdit.Text = "編集(&E)"
        '
        'コピーCToolStripMenuItem
        '
        Me.コピーCToolStripMenuItem.Name = "コピーCToolStripMenuItem"
        Me.コピーCToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.コピーCToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.コピーCToolStripMenuItem.Text = "コピー"
        '
        '貼り付けVToolStripMenuItem
        '
        Me.貼り付けVToolStripMenuItem.Name = "貼り付けVToolStripMenuItem"
        Me.貼り付けVToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.貼り付けVToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.貼り付けVToolStripMenuItem.Text = "貼り付け"
        '
        'MenuItemTool
        '
        Me.MenuItemTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.診断群分類アプリケーション設定ToolStripMenuItem, Me.ToolStripSeparator2, Me.更新情報の確認ToolStripMenuItem})
        Me.MenuItemTool.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuItemTool.Name = "MenuItemTool"
        Me.MenuItemTool.Size = New System.Drawing.Size(74, 22)
        Me.MenuItemTool.Text = "ツール(&T)"
        '
        '診断群分類アプリケーション設定ToolStripMenuItem
        '
        Me.診断群分類アプリケーション設定ToolStripMenuItem.Name = "診断群分類アプリケーション設定ToolStripMenuItem"
        Me.診断群分類アプリケーション設定ToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.診断群分類アプリケーション設定ToolStripMenuItem.Text = "診断群分類アプリケーション設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(253, 6)
        '
        '更新情報の確認ToolStripMenuItem
        '
        Me.更新情報の確認ToolStripMenuItem.Name = "更新情報の確認ToolStripMenuItem"
        Me.更新情報の確認ToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.更新情報の確認ToolStripMenuItem.Text = "マスター更新情報の確認"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAboutVersion, Me.ヘルプToolStripMenuItem, Me.ToolStripSeparator1, Me.標準病名マスタ作業班サイトToolStripMenuItem})
        Me.MenuItemHelp.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuItemHelp.Name = "MenuItemHelp"
        Me.MenuItemHelp.Size = New System.Drawing.Size(75, 22)
        Me.MenuItemHelp.Text = "ヘルプ(&H)"
        '
        'MenuItemAboutVersion
        '
        Me.MenuItemAboutVersion.Name = "MenuItemAboutVersion"
        Me.MenuItemAboutVersion.Size = New System.Drawing.Size(232, 22)
        Me.MenuItemAboutVersion.Text = "バージョン(&A)"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(229, 6)
        '
        '標準病名マスタ作業班サイトToolStripMenuItem
        '
        Me.標準病名マスタ作業班サイトToolStripMenuItem.Name = "標準病名マスタ作業班サイトToolStripMenuItem"
        Me.標準病名マスタ作業班サイトToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.標準病名マスタ作業班サイトToolStripMenuItem.Text = "標準病名マスタ作業班サイト"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "CSV ファイル (*.csv)|*.csv"
        '
        'ByomeiKunEx_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1126, 665)
        Me.Controls.Add(Me.ContainerTop)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(980, 634)
        Me.Name = "ByomeiKunEx_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ss"
        Me.ContainerTop.BottomToolStripPanel.ResumeLayout(False)
        Me.ContainerTop.BottomToolStripPanel.PerformLayout()
        Me.ContainerTop.ContentPanel.ResumeLayout(False)
        Me.ContainerTop.TopToolStripPanel.ResumeLayout(False)
        Me.ContainerTop.TopToolStripPanel.PerformLayout()
        Me.ContainerTop.ResumeLayout(False)
        Me.ContainerTop.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ContainerSplit.Panel1.ResumeLayout(False)
        Me.ContainerSplit.Panel2.ResumeLayout(False)
        CType(Me.ContainerSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContainerSplit.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupDisease.ResumeLayout(False)
        Me.TablePanelLeft.ResumeLayout(False)
        Me.MenuStripDiseaseResult.ResumeLayout(False)
        Me.PanelDisease01.ResumeLayout(False)
        Me.PanelDisease01.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupComposition.ResumeLayout(False)
        Me.MenuStripCompoundData.ResumeLayout(False)
        Me.TablePanelRight.ResumeLayout(False)
        Me.GroupICD10Information.ResumeLayout(False)
        Me.PanelICDDetail.ResumeLayout(False)
        Me.PanelICDDetail.PerformLayout()
        Me.GroupReplacedICD10.ResumeLayout(False)
        Me.s.ResumeLayout(False)
        Me.PanelupReplacedICD10.ResumeLayout(False)
        Me.MenuStripReplaced.ResumeLayout(False)
        Me.PanelupReplacedICD10Info.ResumeLayout(False)
        Me.GroupIndexWord.ResumeLayout(False)
        Me.TablePanelIndexWord.ResumeLayout(False)
        Me.PanelIndexWordView.ResumeLayout(False)
        Me.PanelIndexWordList.ResumeLayout(False)
        Me.MenuStripDiseaseIndex.ResumeLayout(False)
        Me.MenuStripRoot.ResumeLayout(False)
        Me.MenuStripRoot.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
