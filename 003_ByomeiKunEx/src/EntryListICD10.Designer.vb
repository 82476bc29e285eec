<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryListICD10
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryListICD10))
        Me.TablePanelRoot = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelChapter = New System.Windows.Forms.Panel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboChapter = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListViewICDEntryList = New System.Windows.Forms.ListView()
        Me.ColumnICDEntry = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDisease = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelFotter = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TablePanelRoot.SuspendLayout()
        Me.PanelChapter.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.PanelFotter.SuspendLayout()
        Me.SuspendLayout()
        '
        'TablePanelRoot
        '
        Me.TablePanelRoot.ColumnCount = 1
        Me.TablePanelRoot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelRoot.Controls.Add(Me.PanelChapter, 0, 0)
        Me.TablePanelRoot.Controls.Add(Me.ListViewICDEntryList, 0, 1)
        Me.TablePanelRoot.Controls.Add(Me.PanelFotter, 0, 2)
        Me.TablePanelRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablePanelRoot.Location = New System.Drawing.Point(0, 0)
        Me.TablePanelRoot.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TablePanelRoot.Name = "TablePanelRoot"
        Me.TablePanelRoot.RowCount = 3
        Me.TablePanelRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.TablePanelRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TablePanelRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TablePanelRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TablePanelRoot.Size = New System.Drawing.Size(706, 543)
        Me.TablePanelRoot.TabIndex = 0
        '
        'PanelChapter
        '
        Me.PanelChapter.Controls.Add(Me.ComboBox2)
        Me.PanelChapter.Controls.Add(Me.Label3)
        Me.PanelChapter.Controls.Add(Me.ComboBox1)
        Me.PanelChapter.Controls.Add(Me.Label2)
        Me.PanelChapter.Controls.Add(Me.ComboChapter)
        Me.PanelChapter.Controls.Add(Me.Label1)
        Me.PanelChapter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelChapter.Location = New System.Drawing.Point(3, 4)
        Me.PanelChapter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelChapter.Name = "PanelChapter"
        Me.PanelChapter.Size = New System.Drawing.Size(700, 110)
        Me.PanelChapter.TabIndex = 0
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.ItemHeight = 18
        Me.ComboBox2.Location = New System.Drawing.Point(63, 74)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox2.MaxDropDownItems = 25
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(633, 26)
        Me.ComboBox2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "3桁分類"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.ItemHeight = 18
        Me.ComboBox1.Location = New System.Drawing.Point(63, 40)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboBox1.MaxDropDownItems = 25
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(633, 26)
        Me.ComboBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "中間分類"
        '
        'ComboChapter
        '
        Me.ComboChapter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboChapter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboChapter.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboChapter.FormattingEnabled = True
        Me.ComboChapter.ItemHeight = 18
        Me.ComboChapter.Location = New System.Drawing.Point(63, 6)
        Me.ComboChapter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboChapter.MaxDropDownItems = 25
        Me.ComboChapter.Name = "ComboChapter"
        Me.ComboChapter.Size = New System.Drawing.Size(633, 26)
        Me.ComboChapter.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "章"
        '
        'ListViewICDEntryList
        '
        Me.ListViewICDEntryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnICDEntry, Me.ColumnDisease})
        Me.ListViewICDEntryList.ContextMenuStrip = Me.MenuStrip
        Me.ListViewICDEntryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewICDEntryList.FullRowSelect = True
        Me.ListViewICDEntryList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewICDEntryList.HideSelection = False
        Me.ListViewICDEntryList.Location = New System.Drawing.Point(3, 122)
        Me.ListViewICDEntryList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewICDEntryList.MultiSelect = False
        Me.ListViewICDEntryList.Name = "ListViewICDEntryList"
        Me.ListViewICDEntryList.Size = New System.Drawing.Size(700, 360)
        Me.ListViewICDEntryList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewICDEntryList.TabIndex = 3
        Me.ListViewICDEntryList.UseCompatibleStateImageBehavior = False
        Me.ListViewICDEntryList.View = System.Windows.Forms.View.Details
        '
        'ColumnICDEntry
        '
        Me.ColumnICDEntry.Width = 0
        '
        'ColumnDisease
        '
        Me.ColumnDisease.Width = 670
        '
        'MenuStrip
        '
        Me.MenuStrip.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(113, 26)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.CopyMenuItem.Text = "コピー"
        '
        'PanelFotter
        '
        Me.PanelFotter.Controls.Add(Me.Button3)
        Me.PanelFotter.Controls.Add(Me.Button2)
        Me.PanelFotter.Controls.Add(Me.Button1)
        Me.PanelFotter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFotter.Location = New System.Drawing.Point(3, 490)
        Me.PanelFotter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelFotter.Name = "PanelFotter"
        Me.PanelFotter.Size = New System.Drawing.Size(700, 49)
        Me.PanelFotter.TabIndex = 3
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(390, 9)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(118, 34)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "補助細分類あり"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button2.Location = New System.Drawing.Point(609, 9)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 34)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "選択"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button1.Location = New System.Drawing.Point(514, 9)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 34)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'EntryListICD10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(706, 543)
        Me.Controls.Add(Me.TablePanelRoot)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "EntryListICD10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ICD10見出し一覧"
        Me.TablePanelRoot.ResumeLayout(False)
        Me.PanelChapter.ResumeLayout(False)
        Me.PanelChapter.PerformLayout
        Me.MenuStrip.ResumeLayout(False)
        Me.PanelFotter.ResumeLayout(False)
        Me.ResumeLayout(False)

End Sub

    Friend WithEvents TablePanelRoot As TableLayoutPanel
    Friend WithEvents PanelChapter As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboChapter As ComboBox
    Friend WithEvents ListViewICDEntryList As ListView
    Friend WithEvents ColumnICDEntry As ColumnHeader
    Friend WithEvents ColumnDisease As ColumnHeader
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents PanelFotter As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents MenuStrip As ContextMenuStrip
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
End Class
