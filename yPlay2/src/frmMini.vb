''' <summary>
''' The small window of mini mode. Its buttons raise events that frmMain handles with its own
''' routines.
''' </summary>
Friend Class frmMini

    ''' <summary>
    ''' Each event below is raised from its button's Click handler with this form as sender rather
    ''' than the button, and with the click's own EventArgs passed on unchanged. A handler therefore
    ''' learns that the mini window was used, but not which control was clicked.
    ''' </summary>
    Public Event PrevClicked As EventHandler
    Public Event PlayClicked As EventHandler
    Public Event PauseClicked As EventHandler
    Public Event StopClicked As EventHandler
    Public Event NextClicked As EventHandler
    Public Event RestoreClicked As EventHandler

    ''' <summary>
    ''' Only replaces the label's text; the caller builds whatever the track line should read.
    ''' </summary>
    Public Sub ShowTrack(ByVal TrackLabel As String)
        lblTrack.Text = TrackLabel
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrev.Click
        RaiseEvent PrevClicked(Me, e)
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPlay.Click
        RaiseEvent PlayClicked(Me, e)
    End Sub

    Private Sub cmdPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPause.Click
        RaiseEvent PauseClicked(Me, e)
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStop.Click
        RaiseEvent StopClicked(Me, e)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNext.Click
        RaiseEvent NextClicked(Me, e)
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRestore.Click
        RaiseEvent RestoreClicked(Me, e)
    End Sub

End Class
