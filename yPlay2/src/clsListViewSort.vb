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
        If TryNumber(sX, dX) AndAlso TryNumber(sY, dY) Then
            ret = dX.CompareTo(dY)
        Else
            ret = String.Compare(sX, sY, StringComparison.CurrentCultureIgnoreCase)
        End If
        Return If(Order = SortOrder.Descending, -ret, ret)
    End Function

    ''' <summary>
    ''' A cell's number: a time ("mm:ss" or "h:mm:ss") in seconds, a bitrate without its " VBR".
    ''' </summary>
    Private Function TryNumber(ByVal Text As String, ByRef Value As Double) As Boolean
        Value = 0
        For Each sPart As String In Text.Replace(" VBR", "").Split(":"c)
            Dim d As Double
            If Not Double.TryParse(sPart, d) Then Return False
            Value = Value * 60 + d
        Next
        Return True
    End Function

    Private Function CellText(ByVal Item As Object) As String
        Dim lvi As ListViewItem = Item
        If SortColumn < lvi.SubItems.Count Then Return lvi.SubItems(SortColumn).Text
        Return ""
    End Function
End Class
