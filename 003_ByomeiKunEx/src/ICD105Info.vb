Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms


Public Class ICD105Info
    Private Sub ICD105Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim ret As Integer
            Dim value As New System.Text.StringBuilder
            ' A failed fetch only resets the cursor and returns. The window stays open and empty,
            ' and g_DiaFlg is left as it was.
            Try
                ' 補助細分類情報を取得する。
                ret = g_DBLib.GetICD10FifthColumnInfo(g_hyouji, value)
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, m_msgbox_title)
                Return
            End Try
            ' A nonzero ret is an error code passed as text to ShowMessage.
            If ret <> 0 Then
                ShowMessage(CStr(ret))
                Me.Cursor = Cursors.Arrow
                Return
            End If

            ' The fetched text is set as the raw HTML of the page. DocumentText also works where
            ' the WebBrowser has no document (Mono has no browser engine; the page stays blank).
            Me.ViewText.DocumentText = value.ToString

            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, m_msgbox_title)
            g_DiaFlg = False
            Me.Close()
        End Try
    End Sub

    ' 「閉じる」
    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
