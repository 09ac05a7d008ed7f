' Stand-in for Microsoft.VisualBasic.Compatibility.VB6, which is not on this machine: the three
' members that frmBookmarks calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function

        ''' <summary>
        ''' A twip is 1/1440 inch; the screen is taken as 96 pixels an inch, 15 twips a pixel.
        ''' </summary>
        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * 15
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * 15
        End Function
    End Module
End Namespace
