' Stand-in for Microsoft.VisualBasic.Compatibility.VB6, which is not on this machine: the member
' that frmBookmarks calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function
    End Module
End Namespace
