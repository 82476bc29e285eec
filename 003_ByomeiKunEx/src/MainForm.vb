' Lets the user pick an application from a list; only a confirmed selection sets the shared
' g_DiaFlg before the form closes.
Imports System.Windows.Forms

Public Class MainForm
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click
        If Me.ListContent.SelectedItems.Count = 0 Then
            MsgBox("アプリケーションを選択してください", MsgBoxStyle.Information, m_msgbox_title)
            Exit Sub
        End If

        ' The flag is set only here, so callers can tell a selection apart from a plain close.
        g_DiaFlg = True

        Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = m_msgbox_title
    End Sub
End Class
