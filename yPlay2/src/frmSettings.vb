Imports SJVars.clsShared

''' <summary>
''' The settings that the program reads. OK stores them in cSettings; the caller saves the file.
''' </summary>
Friend Class frmSettings

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        txtMusicPath.Text = MusicFolder
        chkRecursive.Checked = cSettings.sGet("Recursive", True)
        txtJunkPath.Text = cSettings.sGet("JunkPath", "")
        chkStartInSysTray.Checked = cSettings.sGet("StartInSysTray", False)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        cSettings.sSet("MusicPath", txtMusicPath.Text)
        cSettings.sSet("Recursive", chkRecursive.Checked)
        cSettings.sSet("JunkPath", txtJunkPath.Text)
        cSettings.sSet("StartInSysTray", chkStartInSysTray.Checked)
    End Sub

End Class
