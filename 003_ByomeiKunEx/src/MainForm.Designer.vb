<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.LabelInformation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListContent = New System.Windows.Forms.ListView()
        Me.アプリケーション = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonSelect = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelInformation
        '
        Me.LabelInformation.AutoSize = True
        Me.LabelInformation.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelInformation.Location = New System.Drawing.Point(12, 9)
        Me.LabelInformation.Name = "LabelInformation"
        Me.LabelInformation.Size = New System.Drawing.Size(474, 24)
        Me.LabelInformation.TabIndex = 0
        Me.LabelInformation.Text = "起動設定対象の診断群分類アプリケーションが見つかりました。"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(442, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "アプリケーションを選択して決定ボタンを押してください。"
        '
        'ListContent
        '
        Me.ListContent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.アプリケーション})
        Me.ListContent.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListContent.Location = New System.Drawing.Point(16, 60)
        Me.ListContent.Name = "ListContent"
        Me.ListContent.Size = New System.Drawing.Size(551, 121)
        Me.ListContent.TabIndex = 2
        Me.ListContent.UseCompatibleStateImageBehavior = False
        Me.ListContent.View = System.Windows.Forms.View.Details
        '
        'アプリケーション
        '
        Me.アプリケーション.Text = ""
        Me.アプリケーション.Width = 530
        '
        'ButtonSelect
        '
        Me.ButtonSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonSelect.Location = New System.Drawing.Point(397, 187)
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.Size = New System.Drawing.Size(82, 32)
        Me.ButtonSelect.TabIndex = 3
        Me.ButtonSelect.Text = "決定"
        Me.ButtonSelect.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(485, 187)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(82, 32)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "閉じる"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 221)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonSelect)
        Me.Controls.Add(Me.ListContent)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelInformation)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelInformation As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListContent As System.Windows.Forms.ListView
    Friend WithEvents ButtonSelect As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents アプリケーション As System.Windows.Forms.ColumnHeader
End Class
