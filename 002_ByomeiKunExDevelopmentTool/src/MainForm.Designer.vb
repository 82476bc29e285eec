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
        Me.LabelSelectFolder = New System.Windows.Forms.Label
        Me.LabelSelectOutputFolder = New System.Windows.Forms.Label
        Me.TextSelectOutputFolder = New System.Windows.Forms.TextBox
        Me.TextSelectFolder = New System.Windows.Forms.TextBox
        Me.SelectFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.SelectOutputFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ButtonSelectFolder = New System.Windows.Forms.Button
        Me.ButtonSelectOutputFolder = New System.Windows.Forms.Button
        Me.ButtonSaveQuit = New System.Windows.Forms.Button
        Me.ButtonStart = New System.Windows.Forms.Button
        Me.ButtonQuit = New System.Windows.Forms.Button
        Me.TextVersion = New System.Windows.Forms.TextBox
        Me.LabelInputVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelSelectFolder
        '
        Me.LabelSelectFolder.AutoSize = True
        Me.LabelSelectFolder.Location = New System.Drawing.Point(14, 14)
        Me.LabelSelectFolder.Name = "LabelSelectFolder"
        Me.LabelSelectFolder.Size = New System.Drawing.Size(0, 18)
        Me.LabelSelectFolder.TabIndex = 0
        '
        'LabelSelectOutputFolder
        '
        Me.LabelSelectOutputFolder.AutoSize = True
        Me.LabelSelectOutputFolder.Location = New System.Drawing.Point(14, 65)
        Me.LabelSelectOutputFolder.Name = "LabelSelectOutputFolder"
        Me.LabelSelectOutputFolder.Size = New System.Drawing.Size(0, 18)
        Me.LabelSelectOutputFolder.TabIndex = 1
        '
        'TextSelectOutputFolder
        '
        Me.TextSelectOutputFolder.Location = New System.Drawing.Point(14, 87)
        Me.TextSelectOutputFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextSelectOutputFolder.Name = "TextSelectOutputFolder"
        Me.TextSelectOutputFolder.Size = New System.Drawing.Size(578, 25)
        Me.TextSelectOutputFolder.TabIndex = 2
        '
        'TextSelectFolder
        '
        Me.TextSelectFolder.Location = New System.Drawing.Point(14, 36)
        Me.TextSelectFolder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextSelectFolder.Name = "TextSelectFolder"
        Me.TextSelectFolder.Size = New System.Drawing.Size(578, 25)
        Me.TextSelectFolder.TabIndex = 0
        '
        'ButtonSelectFolder
        '
        Me.ButtonSelectFolder.Location = New System.Drawing.Point(598, 35)
        Me.ButtonSelectFolder.Name = "ButtonSelectFolder"
        Me.ButtonSelectFolder.Size = New System.Drawing.Size(78, 27)
        Me.ButtonSelectFolder.TabIndex = 1
        Me.ButtonSelectFolder.Text = "参照..."
        Me.ButtonSelectFolder.UseVisualStyleBackColor = True
        '
        'ButtonSelectOutputFolder
        '
        Me.ButtonSelectOutputFolder.Location = New System.Drawing.Point(598, 86)
        Me.ButtonSelectOutputFolder.Name = "ButtonSelectOutputFolder"
        Me.ButtonSelectOutputFolder.Size = New System.Drawing.Size(78, 27)
        Me.ButtonSelectOutputFolder.TabIndex = 3
        Me.ButtonSelectOutputFolder.Text = "参照..."
        Me.ButtonSelectOutputFolder.UseVisualStyleBackColor = True
        '
        'ButtonSaveQuit
        '
        Me.ButtonSaveQuit.Location = New System.Drawing.Point(328, 193)
        Me.ButtonSaveQuit.Name = "ButtonSaveQuit"
        Me.ButtonSaveQuit.Size = New System.Drawing.Size(264, 27)
        Me.ButtonSaveQuit.TabIndex = 6
        Me.ButtonSaveQuit.Text = "展開元、出力先フォルダを記憶して終了"
        Me.ButtonSaveQuit.UseVisualStyleBackColor = True
        '
        'ButtonStart
        '
        Me.ButtonStart.Location = New System.Drawing.Point(14, 193)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(78, 27)
        Me.ButtonStart.TabIndex = 5
        Me.ButtonStart.Text = "展開開始"
        Me.ButtonStart.UseVisualStyleBackColor = True
        '
        'ButtonQuit
        '
        Me.ButtonQuit.Location = New System.Drawing.Point(598, 193)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(78, 27)
        Me.ButtonQuit.TabIndex = 7
        Me.ButtonQuit.Text = "終了"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'TextVersion
        '
        Me.TextVersion.Location = New System.Drawing.Point(14, 138)
        Me.TextVersion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextVersion.MaxLength = 100
        Me.TextVersion.Name = "TextVersion"
        Me.TextVersion.Size = New System.Drawing.Size(578, 25)
        Me.TextVersion.TabIndex = 4
        '
        'LabelInputVersion
        '
        Me.LabelInputVersion.AutoSize = True
        Me.LabelInputVersion.Location = New System.Drawing.Point(14, 116)
        Me.LabelInputVersion.Name = "LabelInputVersion"
        Me.LabelInputVersion.Size = New System.Drawing.Size(0, 18)
        Me.LabelInputVersion.TabIndex = 7
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 232)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextVersion)
        Me.Controls.Add(Me.LabelInputVersion)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.ButtonSaveQuit)
        Me.Controls.Add(Me.ButtonSelectOutputFolder)
        Me.Controls.Add(Me.ButtonSelectFolder)
        Me.Controls.Add(Me.TextSelectFolder)
        Me.Controls.Add(Me.TextSelectOutputFolder)
        Me.Controls.Add(Me.LabelSelectOutputFolder)
        Me.Controls.Add(Me.LabelSelectFolder)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSelectFolder As System.Windows.Forms.Label
    Friend WithEvents LabelSelectOutputFolder As System.Windows.Forms.Label
    Friend WithEvents TextSelectOutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents TextSelectFolder As System.Windows.Forms.TextBox
    Friend WithEvents SelectFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SelectOutputFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ButtonSelectFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectOutputFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveQuit As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
    Friend WithEvents TextVersion As System.Windows.Forms.TextBox
    Friend WithEvents LabelInputVersion As System.Windows.Forms.Label

End Class
