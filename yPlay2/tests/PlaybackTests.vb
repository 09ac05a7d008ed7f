Imports System.IO
Imports WMPLib

''' <summary>
''' Each test builds a fresh data and music folder with NewSetup and a new frmMain with StartForm.
''' It then drives the form as a user would and checks the window title, the bold list entry and the
''' player's own state.
''' </summary>
Public Class PlaybackTests

    ''' <summary>
    ''' The names of the files the player starts from now on, in order.
    ''' </summary>
    Private Shared Function Starts(ByVal f As frmMain) As List(Of String)
        ' The list is filled later by the player's events, so callers read it only after waiting.
        ' The handler stays attached for the life of the form and records every switch to playing,
        ' a resume after a pause included.
        Dim l As New List(Of String)
        AddHandler f.Player.PlayStateChange, Sub(s, e) If e.newState = WMPPlayState.wmppsPlaying Then l.Add(Path.GetFileName(f.Player.URL))
        Return l
    End Function

    ''' <summary>
    ''' The entry of the playing file is expected to be the only bold one, so this gives the file
    ''' the form marks as playing.
    ''' </summary>
    Private Shared Function Bold(ByVal f As frmMain) As String()
        Return f.ListFiles.Items.Cast(Of ListViewItem).Where(Function(i) i.Font.Bold).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>
    ''' Reads the form's private PlayerIsPlaying field by reflection, so renaming that field breaks
    ''' every test that waits on it.
    ''' </summary>
    Private Shared Function Stopped(ByVal f As frmMain) As Boolean
        Return Not CBool(Field(f, "PlayerIsPlaying"))
    End Function

    ''' <summary>
    ''' Makes a five-second file, long enough to pause, seek and set bookmarks inside; it is the
    ''' only file in its music folder.
    ''' </summary>
    Private Shared Function NewLongSetup() As String
        Return MakeMp3(Path.Combine(NewSetup(), "long.mp3"), 5)
    End Function

    <Fact>
    Sub ButtonsPlayNextPreviousPauseAndStop()
        NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            SelectOnly(f, "b.mp3")
            f.cmdPlay.PerformClick()
            Assert.Equal("b - yPlay2", f.Text)
            Assert.Equal({"b.mp3"}, Bold(f))
            f.cmdNext.PerformClick()
            Assert.Equal("c - yPlay2", f.Text)
            Assert.Equal({"c.mp3"}, Bold(f))
            ' From c, two steps back pass b and reach a.
            f.cmdPrev.PerformClick()
            f.cmdPrev.PerformClick()
            Assert.Equal("a - yPlay2", f.Text)
            f.cmdPause.PerformClick()
            Assert.Equal(WMPPlayState.wmppsPaused, f.Player.playState)
            f.cmdPause.PerformClick()
            Assert.Equal(WMPPlayState.wmppsPlaying, f.Player.playState)
            ' Pausing again before Play sets up the case where Play must resume the paused file.
            f.cmdPause.PerformClick()
            f.cmdPlay.PerformClick() ' resumes a, not the selected b
            Assert.Equal(WMPPlayState.wmppsPlaying, f.Player.playState)
            Assert.Equal("a - yPlay2", f.Text)
            ' Stop is expected to rewind: the position lands near zero and the timer label resets.
            f.cmdStop.PerformClick()
            Assert.Equal(WMPPlayState.wmppsStopped, f.Player.playState)
            Assert.InRange(f.Player.Ctlcontrols.currentPosition, 0, 0.1)
            Assert.Equal("00:00", f.lblTimer.Text)
        End Using
    End Sub

    <Fact>
    Sub PlayPauseStopsAtTheEndOfThatFileOnly()
        NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            ' Starts is hooked before any click, so the very first start is counted.
            Dim l As List(Of String) = Starts(f)
            SelectOnly(f, "a.mp3")
            ' PlayPause plays only the selected file: when a ends, the player stops instead of
            ' going on to b.
            f.cmdPlayPause.PerformClick()
            WaitFor(Function() Stopped(f), 3)
            Assert.Equal({"a.mp3"}, l)
            ' The second PlayPause starts a again. Play on b while a plays then switches to b, and
            ' from b the list plays on, so c follows: a, a, b, c.
            f.cmdPlayPause.PerformClick()
            SelectOnly(f, "b.mp3")
            f.cmdPlay.PerformClick()
            ' With one-second files, waiting for four starts or for a stop bounds the wait.
            WaitFor(Function() l.Count = 4 OrElse Stopped(f), 3)
            Assert.Equal({"a.mp3", "a.mp3", "b.mp3", "c.mp3"}, l)
        End Using
    End Sub

    <Fact>
    Sub TrackEndPlaysTheNextOrWithRepeatTheSame()
        NewSetup("a.mp3", "b.mp3")
        Using f As frmMain = StartForm()
            Dim l As List(Of String) = Starts(f)
            ' With nothing selected, Play begins at the first file, a; its end starts b, which
            ' makes two starts.
            f.cmdPlay.PerformClick()
            WaitFor(Function() l.Count = 2, 3)
            ' Repeat is turned on while b plays, so the end of b starts b again.
            f.chkRepeat.Checked = True
            WaitFor(Function() l.Count = 3, 3)
            Assert.Equal({"a.mp3", "b.mp3", "b.mp3"}, l)
        End Using
    End Sub

    <Fact>
    Sub SeekAndTimerShowElapsedOrRemainingTime()
        NewLongSetup()
        Using f As frmMain = StartForm()
            f.cmdPlay.PerformClick()
            f.cmdPause.PerformClick()
            ' Half the bar's width on a five-second file should seek to about 2.5 seconds; a Y of
            ' 1 keeps the click inside the bar.
            Dim w As Integer = f.picProgBack.ClientSize.Width
            LeftClick(f.picProgBack, w \ 2, 1)
            Assert.InRange(f.Player.Ctlcontrols.currentPosition, 2.4, 2.6)
            Assert.True(f.lblNewPos.Visible)
            ' A position of 2.5 seconds shows as 00:02, so the labels give whole seconds without
            ' rounding up.
            Assert.Equal("00:02", f.lblNewPos.Text)
            WaitFor(Function() f.lblTimer.Visible, 2)
            Assert.Equal("00:02", f.lblTimer.Text)
            ' Clicking the timer label switches it to remaining time. A seek to a fifth of five
            ' seconds, 1 second, leaves 4, shown as -00:04.
            Raise(f.lblTimer, "OnClick", EventArgs.Empty)
            LeftClick(f.picProgBack, w \ 5, 1)
            WaitFor(Function() f.lblTimer.Text = "-00:04", 2)
        End Using
    End Sub

    <Fact>
    Sub VolumeFromTheClickedHeightIsKept()
        NewSetup()
        Dim intVol As Integer
        Using f As frmMain = StartForm()
            ' A click a quarter of the way down the volume bar gives about 75, so the top of the
            ' bar is full volume; the range allows for rounding of the height.
            LeftClick(f.PicVol, 1, f.PicVol.ClientSize.Height \ 4)
            intVol = f.Player.settings.volume
            Assert.InRange(intVol, 73, 77)
            ' Closing saves the volume, and the next form, started from the same data folder, must
            ' read it back.
            f.Close()
        End Using
        Using f As frmMain = StartForm()
            Assert.Equal(intVol, f.Player.settings.volume)
        End Using
    End Sub

    <Fact>
    Sub TrayMenuAndMiniWindowControlThePlayer()
        NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            SelectOnly(f, "a.mp3")
            f.tsmPlay.PerformClick()
            Assert.Equal("a - yPlay2", f.Text)
            f.tsmPlayNext.PerformClick()
            Assert.Equal("b - yPlay2", f.Text)
            f.tsmPause.PerformClick()
            Assert.Equal(WMPPlayState.wmppsPaused, f.Player.playState)
            ' Minimising hides the main window and shows the mini window, titled with the track
            ' name alone.
            f.cmdMinimise.PerformClick()
            Assert.False(f.Visible)
            Assert.True(f.Mini.Visible)
            Assert.Equal("b", f.Mini.lblTrack.Text)
            ' Next in the mini window also starts playback, although b was paused.
            f.Mini.cmdNext.PerformClick()
            Assert.Equal("c", f.Mini.lblTrack.Text)
            Assert.Equal(WMPPlayState.wmppsPlaying, f.Player.playState)
            f.Mini.cmdRestore.PerformClick()
            Assert.True(f.Visible)
            Assert.False(f.Mini.Visible)
            Assert.Equal("c - yPlay2", f.Text)
            ' Exit disposes the main form. The mini window is disposed here because the Using
            ' block only covers f.
            f.tsmExit.PerformClick()
            Assert.True(f.IsDisposed)
            f.Mini.Dispose()
        End Using
    End Sub

    <Fact>
    Sub BookmarksAreJumpedToInTurnAndKept()
        Dim sLong As String = NewLongSetup()
        Using f As frmMain = StartForm()
            f.cmdPlay.PerformClick()
            f.cmdPause.PerformClick()
            ' The marks are set out of order, 3 then 1, so the assertion below shows that the list
            ' is sorted.
            For Each d As Double In {3, 1}
                f.Player.Ctlcontrols.currentPosition = d
                f.tsmSetBookmark.PerformClick()
            Next
            ' From 4, past the last mark, Next wraps to 1, then goes to 3, then wraps to 1 again.
            f.Player.Ctlcontrols.currentPosition = 4
            Dim lJumps As New List(Of Double)
            For i As Integer = 1 To 3
                f.tsmNextBookmark.PerformClick()
                lJumps.Add(f.Player.Ctlcontrols.currentPosition)
            Next
            Assert.Equal({1.0, 3.0, 1.0}, lJumps)
            Assert.Equal({"00:01", "00:03"}, f.fBM.lstBM.Items.Cast(Of String))
            f.Close()
        End Using
        ' Closing the form writes the bookmarks file into the data folder.
        Assert.True(File.Exists(Path.Combine(DATAPATH, "Bookmarks.txt")))
        Using f As frmMain = StartForm()
            ' Playing the same file in a new form loads its saved marks.
            f.cmdPlay.PerformClick()
            Assert.Equal({"00:01", "00:03"}, f.fBM.lstBM.Items.Cast(Of String))
            f.cmdStop.PerformClick()
            ' Setting a mark while stopped is expected to add nothing.
            f.tsmSetBookmark.PerformClick()
            Assert.Equal({"00:01", "00:03"}, f.fBM.lstBM.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Sub BookmarksWindowClosedByTheUserShowsAgainAndJumps()
        NewLongSetup()
        Using f As frmMain = StartForm()
            f.cmdPlay.PerformClick()
            f.cmdPause.PerformClick()
            f.Player.Ctlcontrols.currentPosition = 2
            f.tsmSetBookmark.PerformClick()
            f.tsmListBookmarks.PerformClick()
            ' After the user closes the bookmarks window, the menu item must show it again through
            ' f.fBM.
            f.fBM.Close()
            f.tsmListBookmarks.PerformClick()
            Assert.True(f.fBM.Visible)
            ' The jump goes from position 4 to the selected mark, 2.
            f.Player.Ctlcontrols.currentPosition = 4
            f.fBM.lstBM.SelectedIndex = 0
            f.fBM.cmdJump.PerformClick()
            Assert.Equal(2.0, f.Player.Ctlcontrols.currentPosition)
            f.fBM.Dispose()
        End Using
    End Sub

    <Fact>
    Sub AboutShowsNameAndVersion()
        NewSetup()
        Dim sText As String = ""
        ' The message box blocks inside Raise, so a timer polls the open forms. It finds the one
        ' whose type is named MessageBoxForm, reads its private msgbox_text field and closes it,
        ' which lets Raise return.
        Using f As frmMain = StartForm(), t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If frm.GetType.Name = "MessageBoxForm" Then
                                           t.Stop()
                                           sText = CStr(Field(frm, "msgbox_text"))
                                           frm.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Raise(f.imgAbout, "OnClick", EventArgs.Empty)
        End Using
        ' The text must be the program's name followed by the full assembly version.
        Assert.Equal("yPlay2 version " & GetType(frmMain).Assembly.GetName.Version.ToString, sText)
    End Sub

    <Fact>
    Sub CommandLinePlaysAMusicFileAndIgnoresOthers()
        NewSetup("a.mp3")
        Dim sMp3 As String = MakeMp3(Path.Combine(DATAPATH, "x.mp3"))
        Dim sTxt As String = Path.Combine(DATAPATH, "x.txt")
        File.WriteAllText(sTxt, "")
        Using f As frmMain = StartForm()
            ' The first argument is skipped as the program's own path. Here that skips x.mp3, and
            ' x.txt is no music file, so nothing plays.
            f.PlayCommandLine({sMp3, sTxt})
            Assert.Equal("", f.Player.URL)
            ' With the program path first, x.txt is passed over and x.mp3 plays, titled by its
            ' name without the extension.
            f.PlayCommandLine({"yPlay2.exe", sTxt, sMp3})
            Assert.Equal(sMp3, f.Player.URL)
            Assert.Equal("x - yPlay2", f.Text)
        End Using
    End Sub

    <Fact>
    Sub PreviewPlaysTheSelectedFilesThenStops()
        NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            Dim l As List(Of String) = Starts(f)
            f.cmdPlay.PerformClick()
            f.PreviewFilesToolStripMenuItem.PerformClick() ' nothing selected
            ' A preview with no selection leaves the current playback alone.
            Assert.Equal(WMPPlayState.wmppsPlaying, f.Player.playState)
            SelectOnly(f, "a.mp3", "c.mp3")
            f.PreviewFilesToolStripMenuItem.PerformClick()
            WaitFor(Function() Stopped(f), 4)
            ' Play with nothing selected starts a. The preview then plays the selected a and c in
            ' turn, skipping b, and stops.
            Assert.Equal({"a.mp3", "a.mp3", "c.mp3"}, l)
        End Using
    End Sub

End Class
