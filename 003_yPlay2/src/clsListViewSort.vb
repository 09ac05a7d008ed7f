''' <summary>
''' Compares ListView items by the text of one column, as numbers where both are numbers. An Order of
''' None leaves the items as they are.
''' </summary>
Public Class clsListViewSort
    Implements IComparer

    Public Property SortColumn As Integer
    Public Property Order As SortOrder = SortOrder.None

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If Order = SortOrder.None Then Return 0
        Dim sX As String = CellText(x), sY As String = CellText(y)
        Dim dX, dY As Double
        Dim ret As Integer
        If Double.TryParse(sX, dX) AndAlso Double.TryParse(sY, dY) Then
            ret = dX.CompareTo(dY)
        Else
            ret = String.Compare(sX, sY, StringComparison.CurrentCultureIgnoreCase)
        End If
        Return If(Order = SortOrder.Descending, -ret, ret)
    End Function

    Private Function CellText(ByVal Item As Object) As String
        Dim lvi As ListViewItem = Item
        If SortColumn < lvi.SubItems.Count Then Return lvi.SubItems(SortColumn).Text
        Return ""
    End Function
End Class
