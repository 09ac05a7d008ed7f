''' <summary>
''' Picks a font family and size.
''' </summary>
Friend Class frmPickFont

    ''' <summary>
    ''' Shows the dialog starting from Current; gives the picked font, or Nothing when cancelled.
    ''' </summary>
    Public Function PickFont(ByVal Current As Font) As Font
        cboFamily.Items.Clear()
        For Each ff As FontFamily In FontFamily.Families
            cboFamily.Items.Add(ff.Name)
        Next
        cboFamily.Text = Current.FontFamily.Name
        nudSize.Value = CDec(Current.SizeInPoints)
        If ShowDialog() <> DialogResult.OK Then Return Nothing
        Return New Font(cboFamily.Text, CSng(nudSize.Value))
    End Function

End Class
