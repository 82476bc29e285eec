''' <summary>
''' Progress dialog whose button raises a cancel flag that running searches poll.
''' </summary>
Public Class DialogProgress
    Public cancelsearch As Boolean = False

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        cancelsearch = True
    End Sub

End Class
