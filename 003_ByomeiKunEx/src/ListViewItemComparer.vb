' Orders ListView items by the text of one subitem column, ascending or descending, with the
' column and direction fixed when the comparer is constructed.
Imports System.Collections
Imports System.Windows.Forms

Public Class ListViewItemComparer
    Implements IComparer
    Private order As SortOrder
    Private col As Integer
    ''' <summary>
    ''' True selects ascending order and False selects descending.
    ''' </summary>
    Sub New(ByVal column As Integer, ByVal theOrder As Boolean)
        col = column
        If theOrder Then
            order = SortOrder.Ascending
        Else
            order = SortOrder.Descending
        End If
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim value As Integer
        value = String.Compare(CType(x, ListViewItem).SubItems(col).Text, _
        CType(y, ListViewItem).SubItems(col).Text)
        If order = SortOrder.Ascending Then
            Return value
        Else
            ' Descending order negates the String.Compare result, so "a" against "b" yields a
            ' positive value instead of a negative one.
            Return -value
        End If
    End Function
End Class
