' fukuro-kun.exe: a plain stand-in for the DPC (診断群分類) application fukuro-kun.exe, which
' the browser's 診断群分類表示 button starts with an ICD10 code as its only argument. The real
' application cannot be had here; this one only shows the ICD10 code it was started with.
Module FukuroKun

    Sub Main(ByVal args() As String)
        Dim form As New Form
        Dim label As New Label

        form.Text = "fukuro-kun"
        form.ClientSize = New System.Drawing.Size(320, 80)
        label.Name = "LabelICD10"
        label.Dock = DockStyle.Fill
        label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        label.Text = "ICD10: " & String.Join(" ", args)
        form.Controls.Add(label)

        Application.Run(form)
    End Sub

End Module
