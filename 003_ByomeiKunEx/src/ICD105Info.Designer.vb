<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ICD105Info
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ICD105Info))
        Me.TableLayoutRoot = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.ViewText = New System.Windows.Forms.WebBrowser()
        Me.TableLayoutRoot.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutRoot
        '
        Me.TableLayoutRoot.ColumnCount = 1
        Me.TableLayoutRoot.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutRoot.Controls.Add(Me.PanelBottom, 0, 1)
        Me.TableLayoutRoot.Controls.Add(Me.PanelTop, 0, 0)
        Me.TableLayoutRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutRoot.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutRoot.Name = "TableLayoutRoot"
        Me.TableLayoutRoot.RowCount = 2
        Me.TableLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutRoot.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutRoot.Size = New System.Drawing.Size(532, 413)
        Me.TableLayoutRoot.TabIndex = 0
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.ButtonClose)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottom.Location = New System.Drawing.Point(3, 374)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(526, 36)
        Me.PanelBottom.TabIndex = 0
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonClose.Location = New System.Drawing.Point(448, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 30)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "閉じる"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ViewText)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTop.Location = New System.Drawing.Point(3, 3)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(526, 365)
        Me.PanelTop.TabIndex = 1
        '
        'ViewText
        '
        Me.ViewText.AllowWebBrowserDrop = False
        Me.ViewText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewText.IsWebBrowserContextMenuEnabled = False
        Me.ViewText.Location = New System.Drawing.Point(0, 0)
        Me.ViewText.Name = "ViewText"
        Me.ViewText.Size = New System.Drawing.Size(526, 365)
        Me.ViewText.TabIndex = 2
        Me.ViewText.TabStop = False
        Me.ViewText.Url = New System.Uri("", System.UriKind.Relative)
        Me.ViewText.WebBrowserShortcutsEnabled = False
        '
        'ICD105Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 413)
        Me.Controls.Add(Me.TableLayoutRoot)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(540, 440)
        Me.Name = "ICD105Info"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "補助細分類"
        Me.TableLayoutRoot.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutRoot As TableLayoutPanel
    Friend WithEvents PanelBottom As Panel
    Friend WithEvents ButtonClose As Button
    Friend WithEvents PanelTop As Panel
    Friend WithEvents ViewText As WebBrowser
End Class
