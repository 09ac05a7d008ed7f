Option Explicit On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Lorbeto
Imports SJVars.clsShared

Partial Friend Class frmMain
    ''' <summary>
    ''' Program name used in the window title, message box captions, the About text and the update
    ''' check.
    ''' </summary>
    Const ProgName As String = "yPlay2"
    Dim RunOnExit As String
#Region "Backgroundworker for loading duration of tracks"
    ''' <summary>
    ''' Being WithEvents, the Handles methods for these workers fire only once an instance is stored
    ''' in this field; a worker kept in a local variable would run without them.
    ''' </summary>
    Friend WithEvents BGDur As New BackgroundWorker
    ''' <summary>
    ''' Second pass of song info reading, started by BGDur_RunWorkerCompleted for files that the
    ''' filter hides; both workers share the same DoWork, ProgressChanged and RunWorkerCompleted
    ''' handlers.
    ''' </summary>
    Friend WithEvents BGTrickle As New BackgroundWorker
    ''' <summary>
    ''' True while the main window is hidden in favour of the mini window; tsmShow_Click reads it to
    ''' decide whether the mini window must be hidden.
    ''' </summary>
    Private MiniMode As Boolean
    ''' <summary>
    ''' Set by tsmStopCopying_Click; CopyFiles checks it before each file, so the copy in progress
    ''' finishes and the loop then ends.
    ''' </summary>
    Private StopCopy As Boolean
    Private Copying As Boolean
    ''' <summary>
    ''' DraggingPL and DraggedPL carry a left-button press in the playlist pane over to
    ''' ListPL_MouseUp; DraggedPL holds the pressed playlist's ID.
    ''' </summary>
    Private DraggingPL As Boolean
    Private DraggedPL As Integer
    Private Filling As Boolean
    ''' <summary>
    ''' Set while code changes the selection in ListPL, so ListPL_SelectedIndexChanged does not call
    ''' ShowPlaylist again in the middle of it.
    ''' </summary>
    Private SuppressPLChange As Boolean
#End Region

#Region "Forms"
    ''' <summary>
    ''' Kept in a WithEvents field so that the Handles methods for the font dialog follow each new
    ''' instance made in tsmSetFont_Click.
    ''' </summary>
    Friend WithEvents fFont As frmPickFont
#End Region 'Must be before timers!

#Region "Working variables"
    Private PlayerIsPlaying As Boolean
    Private ExitAfterPlay As Boolean
    ''' <summary>
    ''' Toggled by clicking the timer label; playTimer_Tick then shows the time left with a leading
    ''' minus sign in SetTimerTextColour.
    ''' </summary>
    Private ShowRemaining As Boolean
    ''' <summary>
    ''' Assigning a new form to any of these WithEvents fields moves its Handles methods to the new
    ''' instance and drops them from the old one.
    ''' </summary>
    Friend WithEvents Mini As frmMini
    Friend WithEvents fSettings As frmSettings
    Friend WithEvents fBM As frmBookmarks
    Friend WithEvents Player As AxWMPLib.AxWindowsMediaPlayer

#End Region

#Region "Player parameters"
    Private Paused As Boolean
    Private Repeat As Boolean
    ''' <summary>
    ''' Set by cmdPlayPause_Click after PlayFile, so TrackEnded stops at the end of that track
    ''' instead of moving on; PlayFile and StopPlaying clear it.
    ''' </summary>
    Private PauseAfter As Boolean
#End Region

#Region "Internal control"
    Private FileListShowing As Boolean
    Private PLShowing As Boolean
    Private StartInSysTray As Boolean
#End Region

#Region "File parameters"
    Private FilterString As String
#End Region

#Region "Custom playlist"
    ''' <summary>
    ''' ID, as text, of the saved playlist whose files are listed; "" means CustomPL is listed.
    ''' ShownPL turns it back into a playlist.
    ''' </summary>
    Private PlayListID As String
    ''' <summary>
    ''' ID of the playlist that the pane's menu commands act on. Showing CustomPL leaves it
    ''' unchanged, so those commands keep acting on the last saved playlist.
    ''' </summary>
    Private mvarEditingPL As Integer
#End Region

#Region "Colours"
    Private ProgressBarColour As Color
    Private VolumeBarColour As Color
    Private TimerTextColour As Color
    Private SetTimerTextColour As Color
    Private ClickPointColour As Color
#End Region

#Region "Controls for reading track info - ID3 etc."
    Private StopReadingSongInfo As Boolean
#End Region

#Region "Volume control stuff"
    ''' <summary>
    ''' Volume from 0 to 100, clamped by SetVolume before it reaches the player, the bar and the
    ''' settings.
    ''' </summary>
    Private VolPercent As Short
#End Region

    ' LV Focus
    'Column Sorting
    Private lvwColumnSorter As clsListViewSort

#Region "Start and quit"
    Const SettingsFile As String = "yPlay2Settings.txt"
    ''' <summary>
    ''' Used as the file dialog filter, as the list of extensions PlayCommandLine accepts, and as
    ''' the pattern for scanning the music folder in LocateMissing.
    ''' </summary>
    Const MusicFiles As String = "*.mp3;*.mid;*.wav;*.ogg;*.wma;*.flac"
    ''' <summary>
    ''' A preview moves to its next file once the position passes this many seconds.
    ''' </summary>
    Const PreviewSeconds As Integer = 10
    ''' <summary>
    ''' The files still waiting for a preview; Nothing when no preview runs.
    ''' </summary>
    Private PreviewFiles As Queue(Of String)

    Private Function SettingsPath() As String
        ' Settings live in DATAPATH, which frmMain_Load creates before the first read.
        Return Path.Combine(DATAPATH, SettingsFile)
    End Function

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Player must be set before SetVolume below, which writes the player's volume.
        Player = WMP1
        ' Seeds Rnd, which tsmRandomise_Click uses as a sort key.
        Randomize()
        Directory.CreateDirectory(DATAPATH)
        ' Settings, cache and playlists are loaded before anything below reads them: the volume
        ' and font come from the settings, and the first playlist is shown from the playlists.
        cSettings.LoadSettings(SettingsPath)
        cCache.Load()
        cPlaylists.Load()
        ProgressBarColour = Color.SteelBlue
        VolumeBarColour = Color.SeaGreen
        TimerTextColour = lblTimer.ForeColor
        SetTimerTextColour = Color.Firebrick
        BGDur.WorkerReportsProgress = True
        BGTrickle.WorkerReportsProgress = True
        lvwColumnSorter = New clsListViewSort
        FileListShowing = True
        PLShowing = True
        ' The saved volume, 50 when none is saved, passes through SetVolume so it is clamped,
        ' applied to the player and drawn.
        SetVolume(cSettings.sGet("Volume", 50))
        If cSettings.sGet("FontName", "") <> "" Then SetListFont(New Font(CStr(cSettings.sGet("FontName", "")), CSng(cSettings.sGet("FontSize", 10))))
        For i As Integer = 1 To 5
            ' Each rating item carries its value in Tag; "Clear rating" carries 0, which
            ' RateSelectedToolStripMenuItem_DropDownItemClicked treats as removing the rating.
            RateSelectedToolStripMenuItem.DropDownItems.Add(CStr(i)).Tag = i
        Next
        RateSelectedToolStripMenuItem.DropDownItems.Add("Clear rating").Tag = 0
        ' The bookmarks form is created here once and kept for the form's life; PlayFile and the
        ' bookmark menu items call it without checking for Nothing.
        fBM = New frmBookmarks
        fBM.LoadAllBookmarks()
        FillPLList()
        ' The first playlist is shown at start; this fills the file list and starts reading
        ' missing song info.
        ShowPlaylist(cPlaylists.PlayListByIndex(1))
        TimerUpdate.Enabled = True
        StartInSysTray = cSettings.sGet("StartInSysTray", False)
        ' Hiding inside Load would be undone when the form is shown, so the hide is posted to run
        ' after the form has appeared.
        If StartInSysTray Then BeginInvoke(New MethodInvoker(AddressOf Hide))
    End Sub

    Private Sub tsmQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmQuit.Click, tsmExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' What the program keeps is saved however the window closes.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Setting this first makes a running song info worker leave its loop at the next file
        ' instead of reading the whole list while the form closes.
        StopReadingSongInfo = True
        cSettings.SaveSettings(SettingsPath)
        cPlaylists.Save()
        cCache.Save()
        ' Hiding the tray icon removes it at once instead of leaving it in the notification area
        ' until the mouse passes over it.
        TrayIcon.Visible = False
    End Sub

    Private Sub TimerUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerUpdate.Tick
        ' The timer is switched off first so the update check runs a single time.
        TimerUpdate.Enabled = False
        Updater = New frmUpdater
        Updater.CheckForUpdate(ProgName, My.Application.Info.Version.ToString)
    End Sub

    Private Sub TimerPlayClicked_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerPlayClicked.Tick
        ' One-shot: the command line is played once, after the form is up, rather than from Load.
        TimerPlayClicked.Enabled = False
        PlayCommandLine(Environment.GetCommandLineArgs)
    End Sub

    ''' <summary>
    ''' Plays the first music file among the arguments after the program's own name.
    ''' </summary>
    Friend Sub PlayCommandLine(ByVal Args() As String)
        ' Skip(1) drops the program's own path. The extension is lowercased and prefixed with "*"
        ' to match an entry of MusicFiles, so "Song.MP3" matches "*.mp3"; files of other kinds are
        ' passed over.
        For Each sArg As String In Args.Skip(1)
            If cFile.FileExists(sArg) AndAlso MusicFiles.Split(";"c).Contains("*" & Path.GetExtension(sArg).ToLower) Then
                PreloadFile = Path.GetFullPath(sArg)
                PlayFile(PreloadFile)
                Exit For
            End If
        Next
    End Sub

    Private Sub imgAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles imgAbout.Click
        MsgBox(ProgName & " version " & My.Application.Info.Version.ToString, MsgBoxStyle.Information, "About " & ProgName)
    End Sub

    Private Sub cmdSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSettings.Click
        ' The old folder and scan setting are taken before the dialog changes them, so
        ' SettingsChanged can tell what changed.
        Dim sOldMusicFolder As String = MusicFolder
        Dim sOldRecursive As String = cSettings.sGet("Recursive", True)
        fSettings = New frmSettings
        If fSettings.ShowDialog(Me) = DialogResult.OK Then SettingsChanged(sOldMusicFolder, sOldRecursive)
    End Sub

    ''' <summary>
    ''' Saves the settings. A changed music folder moves the folder playlists that listed the old one,
    ''' "All tracks" among them, and a changed music folder or scan setting reads them again.
    ''' </summary>
    Friend Sub SettingsChanged(ByVal OldMusicFolder As String, ByVal OldRecursive As String)
        cSettings.SaveSettings(SettingsPath)
        StartInSysTray = cSettings.sGet("StartInSysTray", False)
        ' The settings are saved and the tray option reread even when nothing else changed; only a
        ' different music folder or a different Recursive value goes on to rescan.
        If MusicFolder = OldMusicFolder AndAlso CStr(cSettings.sGet("Recursive", True)) = OldRecursive Then Exit Sub
        For Each cPL As clsPlaylist In cPlaylists
            If cPL.IsVirtual Then
                ' Every folder-backed playlist is rescanned, not only those moved from the old
                ' folder, since the Recursive setting affects them all.
                If cPL.VirtualFolder = OldMusicFolder Then cPL.VirtualFolder = MusicFolder
                cPL.Rescan()
            End If
        Next
        PlaylistsChanged()
    End Sub

    Private Sub tsmSetFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSetFont.Click
        fFont = New frmPickFont
        Dim fnt As Font = fFont.PickFont(ListFiles.Font)
        ' PickFont gives Nothing when no font is chosen, and the lists keep their font.
        If fnt IsNot Nothing Then SetListFont(fnt)
    End Sub

    ''' <summary>
    ''' The font of both lists, kept in the settings.
    ''' </summary>
    Friend Sub SetListFont(ByVal NewFont As Font)
        ListFiles.Font = NewFont
        ListPL.Font = NewFont
        cSettings.sSet("FontName", NewFont.Name)
        cSettings.sSet("FontSize", NewFont.Size)
        ' Called again because the bold font of the playing item is built from the list font and
        ' must follow the new one.
        MarkPlaying()
    End Sub
#End Region

#Region "Playing"
    Private Sub PlayFile(ByVal Filename As String)
        ' Any normal play ends a preview; PlayNextPreview puts its queue back after calling this.
        PreviewFiles = Nothing
        CurrentFile = Filename
        Paused = False
        ' Cleared here, so cmdPlayPause_Click must set PauseAfter after calling PlayFile.
        PauseAfter = False
        Player.URL = Filename
        Player.Ctlcontrols.play()
        PlayerIsPlaying = True
        playTimer.Enabled = True
        CurrentTrackLabel = cFile.Fileroot(Filename)
        Text = CurrentTrackLabel & " - " & ProgName
        ' NotifyIcon text is limited to 63 characters and longer text is rejected, so the label is
        ' cut to fit.
        TrayIcon.Text = Strings.Left(CurrentTrackLabel, 63)
        If Mini IsNot Nothing Then Mini.ShowTrack(CurrentTrackLabel)
        ShowRating()
        ' Loads the bookmarks of the new file, so Next bookmark and the bookmark list refer to it.
        fBM.ReadBookmarks(Filename)
        MarkPlaying()
    End Sub

    Private Sub StopPlaying()
        PreviewFiles = Nothing
        Player.Ctlcontrols.stop()
        PlayerIsPlaying = False
        Paused = False
        PauseAfter = False
        playTimer.Enabled = False
        ' The timer label and the progress bar are reset to zero, since playTimer no longer
        ' updates them.
        lblTimer.Text = ToTimeValues(0)
        DrawBar(picProgBack, ProgressBarColour, 0, False)
    End Sub

    ''' <summary>
    ''' The playing file is shown in bold in the list.
    ''' </summary>
    Private Sub MarkPlaying()
        ' Any item left bold from an earlier track goes back to the plain list font before the
        ' playing item is made bold.
        For Each lvi As ListViewItem In ListFiles.Items
            If lvi.Font.Bold Then lvi.Font = ListFiles.Font
        Next
        ' Items are keyed by full path, so this finds the playing file only when it is in the
        ' shown list; otherwise nothing is bold.
        Dim lviPlaying As ListViewItem = ListFiles.Items(CurrentFile)
        If lviPlaying IsNot Nothing Then
            lviPlaying.Font = New Font(ListFiles.Font, FontStyle.Bold)
            lviPlaying.EnsureVisible()
        End If
    End Sub

    Private Sub ShowRating()
        Dim intRating As Integer = cPlaylists.RatingByFilename(CurrentFile)
        ' A rating of 0 or less shows as "--".
        lblRating.Text = If(intRating > 0, CStr(intRating), "--")
    End Sub

    ''' <summary>
    ''' The file Offset places from the playing one in the shown list, or "" past either end.
    ''' </summary>
    Private Function ListNeighbour(ByVal Offset As Integer) As String
        ' When the playing file is not listed, i stays -1: Offset 1 gives index 0, the first item,
        ' and Offset -1 gives -2, which returns "". With the playing file at index 4 of 5 items,
        ' Offset 1 gives 5 and also returns "".
        Dim i As Integer = -1
        Dim lviPlaying As ListViewItem = ListFiles.Items(CurrentFile)
        If lviPlaying IsNot Nothing Then i = lviPlaying.Index
        i += Offset
        If i < 0 OrElse i >= ListFiles.Items.Count Then Return ""
        Return ListFiles.Items(i).Name
    End Function

    Private Function SelectedFile() As String
        If ListFiles.SelectedItems.Count = 0 Then Return ""
        Return ListFiles.SelectedItems(0).Name
    End Function

    Private Function SelectedFiles() As Collection
        ' Holds the full paths of the selected items, in their order in the list.
        SelectedFiles = New Collection
        For Each lvi As ListViewItem In ListFiles.SelectedItems
            SelectedFiles.Add(lvi.Name)
        Next
    End Function

    Private Sub cmdPlay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPlay.Click, tsmPlay.Click, Mini.PlayClicked
        ' A paused track resumes before anything else is considered; otherwise the selected file
        ' plays, and with no selection the first listed file.
        If Paused Then
            Player.Ctlcontrols.play()
            Paused = False
        ElseIf SelectedFile() <> "" Then
            PlayFile(SelectedFile)
        ElseIf ListFiles.Items.Count > 0 Then
            PlayFile(ListFiles.Items(0).Name)
        End If
    End Sub

    Private Sub ListFiles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListFiles.DoubleClick
        If SelectedFile() <> "" Then PlayFile(SelectedFile)
    End Sub

    Private Sub cmdPlayPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPlayPause.Click
        If SelectedFile() = "" Then Exit Sub
        PlayFile(SelectedFile)
        PauseAfter = True
    End Sub

    Private Sub cmdPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPause.Click, tsmPause.Click, Mini.PauseClicked
        ' Toggles pause: a paused track resumes, a playing one pauses, and when nothing plays the
        ' state is left alone.
        If Paused Then
            Player.Ctlcontrols.play()
        ElseIf PlayerIsPlaying Then
            Player.Ctlcontrols.pause()
        Else
            Exit Sub
        End If
        Paused = Not Paused
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStop.Click, Mini.StopClicked
        StopPlaying()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNext.Click, tsmPlayNext.Click, Mini.NextClicked
        Dim sNext As String = ListNeighbour(1)
        If sNext <> "" Then PlayFile(sNext)
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrev.Click, Mini.PrevClicked
        Dim sPrev As String = ListNeighbour(-1)
        If sPrev <> "" Then PlayFile(sPrev)
    End Sub

    Private Sub chkRepeat_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRepeat.CheckedChanged
        Repeat = chkRepeat.Checked
    End Sub

    Private Sub Player_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles Player.PlayStateChange
        ' The next file is opened once the player has finished with this one.
        If e.newState = WMPLib.WMPPlayState.wmppsMediaEnded Then BeginInvoke(New MethodInvoker(AddressOf TrackEnded))
    End Sub

    Private Sub TrackEnded()
        ' A preview queue takes precedence, then Repeat, then PauseAfter or the end of the list,
        ' which stop; otherwise the next listed file plays.
        If PreviewFiles IsNot Nothing Then
            PlayNextPreview()
        ElseIf Repeat Then
            PlayFile(CurrentFile)
        ElseIf PauseAfter OrElse ListNeighbour(1) = "" Then
            StopPlaying()
        Else
            PlayFile(ListNeighbour(1))
        End If
    End Sub

    Private Sub playTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles playTimer.Tick
        ' There is no position or duration to show until media is loaded.
        If Player.currentMedia Is Nothing Then Exit Sub
        Dim dPos As Double = Player.Ctlcontrols.currentPosition
        Dim dDur As Double = Player.currentMedia.duration
        ' During a preview, each file is cut off once it passes PreviewSeconds and the next one
        ' starts.
        If PreviewFiles IsNot Nothing AndAlso dPos >= PreviewSeconds Then
            PlayNextPreview()
            Exit Sub
        End If
        lblNewPos.Visible = False
        lblTimer.Visible = True
        If ShowRemaining Then
            lblTimer.Text = "-" & ToTimeValues(dDur - dPos)
            lblTimer.ForeColor = SetTimerTextColour
        Else
            lblTimer.Text = ToTimeValues(dPos)
            lblTimer.ForeColor = TimerTextColour
        End If
        ' The fraction is 0 while the duration is still 0, to avoid dividing by zero; at 60 of 240
        ' seconds it is 0.25.
        DrawBar(picProgBack, ProgressBarColour, If(dDur > 0, dPos / dDur, 0), False)
    End Sub

    Private Sub lblTimer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTimer.Click
        ShowRemaining = Not ShowRemaining
    End Sub

    ''' <summary>
    ''' Fills the part Fraction of a picture box with Colour, from the left or, upright, from the bottom.
    ''' </summary>
    Private Sub DrawBar(ByVal pic As PictureBox, ByVal Colour As Color, ByVal Fraction As Double, ByVal Upright As Boolean)
        ' A fresh bitmap of at least 1 by 1 pixel is drawn on each call; the fraction is clamped
        ' to 0 to 1. Flat, with width 200 and fraction 0.25, the left 50 pixels are filled.
        ' Upright, with height 100 and fraction 0.3, filling starts at y 70 and runs down past the
        ' bottom edge, which is clipped.
        Dim w As Integer = Math.Max(pic.ClientSize.Width, 1), h As Integer = Math.Max(pic.ClientSize.Height, 1)
        Dim bmp As New Bitmap(w, h)
        Fraction = Math.Max(0, Math.Min(Fraction, 1))
        Using g As Graphics = Graphics.FromImage(bmp), b As New SolidBrush(Colour)
            If Upright Then
                g.FillRectangle(b, 0, CInt(h * (1 - Fraction)), w, h)
            Else
                g.FillRectangle(b, 0, 0, CInt(w * Fraction), h)
            End If
        End Using
        ' The new image is set before the old one is disposed, so the picture box never holds a
        ' disposed image.
        Dim imgOld As Image = pic.Image
        pic.Image = bmp
        If imgOld IsNot Nothing Then imgOld.Dispose()
    End Sub

    ''' <summary>
    ''' Handles both MouseDown and Click; the TryCast drops any event whose arguments carry no mouse
    ''' position.
    ''' </summary>
    Private Sub picProgBack_MouseDown(ByVal sender As Object, ByVal e As EventArgs) Handles picProgBack.MouseDown, picProgBack.Click
        Dim eMouse As MouseEventArgs = TryCast(e, MouseEventArgs)
        If eMouse Is Nothing OrElse eMouse.Button <> MouseButtons.Left OrElse Player.currentMedia Is Nothing Then Exit Sub
        ' Maps the click across the bar to a time: X 50 on a bar 200 wide, for a 240 second track,
        ' seeks to 60 seconds.
        Dim dPos As Double = Player.currentMedia.duration * eMouse.X / picProgBack.ClientSize.Width
        Player.Ctlcontrols.currentPosition = dPos
        lblNewPos.Text = ToTimeValues(dPos)
        lblNewPos.Visible = True
    End Sub

    Private Sub PicVol_MouseDown(ByVal sender As Object, ByVal e As EventArgs) Handles PicVol.MouseDown, PicVol.Click
        Dim eMouse As MouseEventArgs = TryCast(e, MouseEventArgs)
        If eMouse Is Nothing OrElse eMouse.Button <> MouseButtons.Left Then Exit Sub
        ' The volume rises towards the top: Y 25 in a box 100 high gives 75 percent.
        SetVolume(100 * (PicVol.ClientSize.Height - eMouse.Y) / PicVol.ClientSize.Height)
    End Sub

    Private Sub SetVolume(ByVal Percent As Integer)
        VolPercent = Math.Max(0, Math.Min(100, Percent))
        Player.settings.volume = VolPercent
        DrawBar(PicVol, VolumeBarColour, VolPercent / 100, True)
        cSettings.sSet("Volume", VolPercent)
    End Sub

    Private Sub PreviewFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewFilesToolStripMenuItem.Click
        If SelectedFile() = "" Then Exit Sub
        ' The queue holds every selected file in list order; PlayNextPreview starts the first.
        PreviewFiles = New Queue(Of String)(SelectedFiles.Cast(Of String))
        PlayNextPreview()
    End Sub

    ''' <summary>
    ''' Plays the next file waiting for a preview, or stops after the last.
    ''' </summary>
    Private Sub PlayNextPreview()
        ' PlayFile clears PreviewFiles, so the queue is held here and stored again after the next
        ' file starts; on an empty queue playback stops and StopPlaying clears PreviewFiles.
        Dim qFiles As Queue(Of String) = PreviewFiles
        If qFiles.Count = 0 Then
            StopPlaying()
        Else
            PlayFile(qFiles.Dequeue)
            PreviewFiles = qFiles
        End If
    End Sub

    Private Sub cmdMinimise_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMinimise.Click
        ' A new mini window is made only when there is none or the old one was closed; storing it
        ' in the WithEvents field connects its button events to this form.
        If Mini Is Nothing OrElse Mini.IsDisposed Then Mini = New frmMini
        Mini.ShowTrack(CurrentTrackLabel)
        Mini.Show()
        MiniMode = True
        Hide()
    End Sub

    Private Sub tsmShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmShow.Click, Mini.RestoreClicked
        ' The mini window is hidden only in mini mode, since Mini may be Nothing when the tray
        ' menu restores the form.
        If MiniMode Then Mini.Hide()
        MiniMode = False
        Show()
        WindowState = FormWindowState.Normal
        Activate()
    End Sub

    Private Sub tsmSetBookmark_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSetBookmark.Click
        ' A bookmark records the current position, and only while a track plays.
        If PlayerIsPlaying Then fBM.AddBookmark(Player.Ctlcontrols.currentPosition)
    End Sub

    Private Sub tsmNextBookmark_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmNextBookmark.Click
        Dim dPos As Double = fBM.NextBookmark()
        ' A negative result means there is no next bookmark, and the position is left alone.
        If dPos >= 0 AndAlso CurrentFile <> "" Then Player.Ctlcontrols.currentPosition = dPos
    End Sub

    Private Sub tsmListBookmarks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmListBookmarks.Click
        fBM.Show()
    End Sub

    Private Sub fBM_ChangedBookmark(ByVal NewLocation As Double) Handles fBM.ChangedBookmark
        Player.Ctlcontrols.currentPosition = NewLocation
    End Sub
#End Region

#Region "File list"
    ''' <summary>
    ''' The playlist whose files are shown: CustomPL when none of the saved ones is.
    ''' </summary>
    Private Function ShownPL() As clsPlaylist
        ' CInt turns the stored text ID back into the number the playlist collection is indexed
        ' by.
        If PlayListID = "" Then Return CustomPL
        Return cPlaylists(CInt(PlayListID))
    End Function

    Private Sub ShowPlaylist(ByVal cPL As clsPlaylist)
        ' CustomPL is marked by "", and a saved playlist by its ID as text; the selection loop
        ' below then matches the pane's items by their Tag.
        PlayListID = If(cPL Is CustomPL, "", CStr(cPL.ID))
        If cPL IsNot CustomPL Then mvarEditingPL = cPL.ID
        SuppressPLChange = True
        For Each lvi As ListViewItem In ListPL.Items
            lvi.Selected = (CStr(lvi.Tag) = PlayListID)
        Next
        SuppressPLChange = False
        ' Collection keys ignore case, so a file listed twice in the playlist, even with different
        ' case, appears once.
        AllFilesCol = New Collection
        For Each s As String In cPL
            s = FileWithFullPath(s)
            If Not AllFilesCol.Contains(s) Then AllFilesCol.Add(s, s)
        Next
        FilterFiles()
    End Sub

    ''' <summary>
    ''' FilesCol: the files of AllFilesCol whose names hold the filter's text.
    ''' </summary>
    Private Sub FilterFiles()
        FilesCol = New Collection
        For Each s As String In AllFilesCol
            ' InStr with CompareMethod.Text matches case-insensitively and only against the file
            ' name, not the folder; an empty filter keeps every file.
            If FilterString = "" OrElse InStr(1, cFile.FileOnly(s), FilterString, CompareMethod.Text) > 0 Then
                FilesCol.Add(s, s)
            End If
        Next
        FillFileList()
    End Sub

    ''' <summary>
    ''' Lists FilesCol with the song info that the cache has, each item keyed by its full name, then
    ''' starts reading the rest.
    ''' </summary>
    Private Sub FillFileList()
        ListFiles.BeginUpdate()
        ListFiles.Items.Clear()
        ' Each item has one subitem for each column after the first, since ShowSongInfo writes
        ' subitems 1 to 9 and the list needs at least ten columns for that.
        For Each s As String In FilesCol
            ' The full path is the item's Name, so the list can be searched by path with
            ' Items(key) and RemoveByKey.
            Dim lvi As New ListViewItem(cFile.FileOnly(s)) With {.Name = s}
            For i As Integer = 2 To ListFiles.Columns.Count
                lvi.SubItems.Add("")
            Next
            ShowSongInfo(lvi)
            ListFiles.Items.Add(lvi)
        Next
        ListFiles.EndUpdate()
        MarkPlaying()
        UpdatePLCount()
        ' Song info for files missing from the cache is read after a delay by TimerTrickle_Tick.
        TimerTrickle.Enabled = True
    End Sub

    Private Sub ShowSongInfo(ByVal lvi As ListViewItem)
        Dim si As clsSongInfo = cCache(lvi.Name)
        Dim intRating As Integer = cPlaylists.RatingByFilename(lvi.Name)
        ' Date, size, time, bitrate and tags are written only when the cache entry is valid; the
        ' rating column is set in every case, blank for a rating of 0.
        If si.Valid Then
            lvi.SubItems(1).Text = si.FileDate.ToString("yyyy-MM-dd")
            lvi.SubItems(2).Text = si.FileSize
            lvi.SubItems(3).Text = ToTimeValues(si.Duration)
            lvi.SubItems(4).Text = si.Bitrate & If(si.isVBR, " VBR", "")
            lvi.SubItems(5).Text = si.Artist
            lvi.SubItems(6).Text = si.Title
            lvi.SubItems(7).Text = si.Album
            lvi.SubItems(8).Text = si.Track
        End If
        lvi.SubItems(9).Text = If(intRating > 0, CStr(intRating), "")
    End Sub

    Private Sub RefreshItem(ByVal Filename As String)
        Dim lvi As ListViewItem = ListFiles.Items(Filename)
        If lvi IsNot Nothing Then ShowSongInfo(lvi)
    End Sub

    Private Sub RemoveFromShown(ByVal Filename As String)
        If AllFilesCol.Contains(Filename) Then AllFilesCol.Remove(Filename)
        ' The file leaves both the full and the filtered collection, so a later change of filter
        ' does not bring it back.
        If FilesCol.Contains(Filename) Then FilesCol.Remove(Filename)
        ListFiles.Items.RemoveByKey(Filename)
    End Sub

    Private Sub TimerFilter_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerFilter.Tick
        ' The timer polls the filter box, and the list is only rebuilt when its text has changed
        ' since the last tick.
        If txtFilter.Text = FilterString Then Exit Sub
        FilterString = txtFilter.Text
        FilterFiles()
    End Sub

    Private Sub cmdClearFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearFilter.Click
        txtFilter.Text = ""
        ' Calling the tick handler at once refilters without waiting for the timer.
        TimerFilter_Tick(sender, e)
    End Sub

    Private Sub ListFiles_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListFiles.ColumnClick
        ' A second click on the column that is sorted ascending turns it to descending; any other
        ' click sorts that column ascending. With no sorter set, as after randomising, the first
        ' click is always ascending.
        If ListFiles.ListViewItemSorter IsNot Nothing AndAlso e.Column = lvwColumnSorter.SortColumn AndAlso lvwColumnSorter.Order = SortOrder.Ascending Then
            lvwColumnSorter.Order = SortOrder.Descending
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        ListFiles.ListViewItemSorter = lvwColumnSorter
        ListFiles.Sort()
    End Sub

    Private Sub ShowUnsortedListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowUnsortedListToolStripMenuItem.Click
        lvwColumnSorter.Order = SortOrder.None
        ' Removing the sorter and refilling puts the items back in the order of FilesCol.
        ListFiles.ListViewItemSorter = Nothing
        FillFileList()
    End Sub

    Private Sub tsmRandomise_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRandomise.Click
        Dim colRandom As New Collection
        ' OrderBy evaluates the Rnd key once per file, giving a shuffled order, which becomes the
        ' new order of FilesCol.
        For Each s As String In FilesCol.Cast(Of String).OrderBy(Function(x) Rnd())
            colRandom.Add(s, s)
        Next
        FilesCol = colRandom
        ' The sorter is removed, otherwise the list would sort the shuffled items back into column
        ' order.
        ListFiles.ListViewItemSorter = Nothing
        FillFileList()
    End Sub

    Private Sub cmdShowList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShowList.Click
        FileListShowing = Not FileListShowing
        ListFiles.Visible = FileListShowing
    End Sub

    Private Sub tsmOpenFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmOpenFile.Click, tsmClearAndAdd.Click
        Using dlg As New OpenFileDialog With {.Multiselect = True, .Filter = "Music files|" & MusicFiles & "|All files|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' For Clear and add, the list is emptied through the Clear list item before the chosen
            ' files are added.
            If sender Is tsmClearAndAdd Then tsmClearList.PerformClick()
            AddToShownList(dlg.FileNames)
        End Using
    End Sub

    ''' <summary>
    ''' Adds files to the shown list. A saved playlist that is shown is first copied into CustomPL,
    ''' which is then the shown list.
    ''' </summary>
    Friend Sub AddToShownList(ByVal Files As IEnumerable(Of String))
        ' When a saved playlist is shown, its files are first copied into CustomPL, so the
        ' additions go to CustomPL and the saved playlist stays as it is.
        If PlayListID <> "" Then
            CustomPL.ClearFiles()
            For Each s As String In AllFilesCol
                CustomPL.AddFile(s)
            Next
        End If
        For Each s As String In Files
            CustomPL.AddFile(s)
        Next
        ShowPlaylist(CustomPL)
    End Sub

    Private Sub tsmClearList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmClearList.Click
        CustomPL.ClearFiles()
        ShowPlaylist(CustomPL)
    End Sub

    Private Sub tsmMakeM3U_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmMakeM3U.Click
        Using dlg As New SaveFileDialog With {.Filter = "M3U playlist|*.m3u", .DefaultExt = "m3u"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then MakeM3U(dlg.FileName)
        End Using
    End Sub

    Friend Sub MakeM3U(ByVal Filename As String)
        cPlaylists.CreateM3U(Filename, SelectedFiles)
    End Sub

    Private Sub EditTrackDetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditTrackDetailsToolStripMenuItem.Click
        Dim f As String = SelectedFile()
        If f = "" Then Exit Sub
        Dim si As clsSongInfo = cCache(f)
        Dim sArtist As String = InputBox("Artist", ProgName, si.Artist)
        Dim sTitle As String = InputBox("Title", ProgName, si.Title)
        ' An empty artist or title, as from cancelling the first two boxes, abandons the edit
        ' before album and track are asked for.
        If sArtist = "" OrElse sTitle = "" Then Exit Sub
        WriteTrackDetails(f, sArtist, sTitle, InputBox("Album", ProgName, si.Album), InputBox("Track", ProgName, si.Track))
    End Sub

    ''' <summary>
    ''' Writes the details into the file's tags; the cache and the list follow.
    ''' </summary>
    Friend Sub WriteTrackDetails(ByVal Filename As String, ByVal Artist As String, ByVal Title As String, ByVal Album As String, ByVal Track As String)
        Try
            Using f As TagLib.File = TagLib.File.Create(Filename)
                f.Tag.Performers = {Artist}
                f.Tag.Title = Title
                f.Tag.Album = Album
                ' Val reads the leading number of the text, so "7/12" gives 7 and "" gives 0.
                f.Tag.Track = CUInt(Val(Track))
                f.Save()
            End Using
        Catch ex As Exception
            cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ProgName)
        End Try
        ' The cache is refreshed from the file even when writing failed, so the list shows what
        ' the file actually holds.
        cCache.Add(Filename, ReadSongInfo(Filename))
        cCache.Save()
        RefreshItem(Filename)
    End Sub

    Private Sub tsmRenameFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRenameFile.Click
        Dim f As String = SelectedFile()
        If f = "" Then Exit Sub
        Dim sName As String = InputBox("New name for " & cFile.FileOnly(f), ProgName, cFile.Fileroot(f))
        If sName <> "" Then RenameFile(f, sName)
    End Sub

    ''' <summary>
    ''' Gives the file a new name in its folder, keeping its extension.
    ''' </summary>
    Friend Sub RenameFile(ByVal Filename As String, ByVal NewName As String)
        ' Characters not allowed in file names are removed; if nothing is left the file is not
        ' renamed. Renaming C:\Music\a.mp3 to "Song" gives C:\Music\Song.mp3.
        NewName = cFile.StripBadFileChar(NewName)
        If NewName = "" Then Exit Sub
        MoveFile(Filename, Path.Combine(Path.GetDirectoryName(Filename), NewName & Path.GetExtension(Filename)))
    End Sub

    Private Sub tsmRenameFromInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRenameFromInfo.Click, RenameUsingArtistAlbumTrackTitleToolStripMenuItem.Click, RenameUsingAlbumTrackArtistTitleToolStripMenuItem.Click
        ' Placeholders are {0} artist, {1} title, {2} album, {3} track; the second pattern gives
        ' names like "Artist - Album 3 - Title".
        Dim sPattern As String = "{0} - {1}"
        If sender Is RenameUsingArtistAlbumTrackTitleToolStripMenuItem Then sPattern = "{0} - {2} {3} - {1}"
        If sender Is RenameUsingAlbumTrackArtistTitleToolStripMenuItem Then sPattern = "{2} {3} - {0} - {1}"
        Dim sLeft As String = RenameFromTags(SelectedFiles, sPattern)
        If sLeft <> "" Then MsgBox("These files lack the tags for the new name and stay as they are:" & vbNewLine & sLeft, MsgBoxStyle.Information, ProgName)
    End Sub

    ''' <summary>
    ''' Renames each file to Pattern filled with its artist, title, album and track ({0} to {3}). Gives
    ''' the names of the files left as they are for lack of a tag that Pattern needs.
    ''' </summary>
    Friend Function RenameFromTags(ByVal colFiles As Collection, ByVal Pattern As String) As String
        Dim sLeft As String = ""
        For Each f As String In colFiles
            ' The cache is used when it has the file; otherwise the tags are read from disk.
            Dim si As clsSongInfo = If(cCache.Contains(f), cCache(f), ReadSongInfo(f))
            Dim sTags() As String = {si.Artist, si.Title, si.Album, si.Track}
            ' A file is left alone when any placeholder the pattern uses has an empty or blank
            ' tag; with "{0} - {1}" a file lacking a title is listed instead of renamed.
            If Enumerable.Range(0, 4).Any(Function(i) Pattern.Contains("{" & i & "}") AndAlso sTags(i).Trim = "") Then
                sLeft &= cFile.FileOnly(f) & vbNewLine
            Else
                RenameFile(f, String.Format(Pattern, sTags))
            End If
        Next
        Return sLeft
    End Function

    ''' <summary>
    ''' Moves a file on disk; the playlists, the ratings, the cache and the shown list follow it.
    ''' </summary>
    Private Sub MoveFile(ByVal Filename As String, ByVal NewFilename As String)
        ' Moving a file onto its own name does nothing.
        If NewFilename = Filename Then Exit Sub
        Try
            File.Move(Filename, NewFilename)
        Catch ex As Exception
            cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ProgName)
            ' A failed move stops here, so none of the records below are changed for a file that
            ' did not move.
            Exit Sub
        End Try
        cPlaylists.DoRename(Filename, NewFilename)
        ' RemoveFile returns True only when CustomPL held the old name, so the new name is added
        ' only then.
        If CustomPL.RemoveFile(Filename) Then CustomPL.AddFile(NewFilename)
        Dim si As clsSongInfo = cCache(Filename)
        cCache.Remove(Filename)
        cCache.Add(NewFilename, si)
        ' Collection keys ignore case: the old entry goes first, and the new one takes its place.
        For Each col As Collection In {AllFilesCol, FilesCol}
            ' The 1-based position of the old name, 0 when absent. After removal, a position past
            ' the end appends: removing item 3 of 3 leaves 2, so the new name goes last; removing
            ' item 1 inserts the new name before the new item 1, keeping its place.
            Dim i As Integer = col.Cast(Of String).ToList.IndexOf(Filename) + 1
            If i > 0 Then
                col.Remove(i)
                If i > col.Count Then col.Add(NewFilename, NewFilename) Else col.Add(NewFilename, NewFilename, i)
            End If
        Next
        ' The list item keeps its place and song info; only its key and shown name change.
        Dim lvi As ListViewItem = ListFiles.Items(Filename)
        If lvi IsNot Nothing Then
            lvi.Name = NewFilename
            lvi.Text = cFile.FileOnly(NewFilename)
        End If
        If CurrentFile = Filename Then CurrentFile = NewFilename
        cPlaylists.Save()
        cCache.Save()
    End Sub

    Private Sub tsmMoveToMusic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmMoveToMusic.Click
        MoveFilesTo(SelectedFiles, MusicFolder)
    End Sub

    Private Sub tsmMoveToJunk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmMoveToJunk.Click
        MoveFilesTo(SelectedFiles, cSettings.sGet("JunkPath", ""))
    End Sub

    Private Sub MoveFilesTo(ByVal colFiles As Collection, ByVal Folder As String)
        For Each f As String In colFiles
            MoveFile(f, Path.Combine(Folder, cFile.FileOnly(f)))
        Next
    End Sub

    ''' <summary>
    ''' A move makes sense when the folder exists and a selected file is not in it already.
    ''' </summary>
    Private Function CanMoveTo(ByVal Folder As String) As Boolean
        ' The trailing separator is trimmed because GetDirectoryName gives folders without one, so
        ' "D:\Music\" matches files in D:\Music. The move is offered when at least one selected
        ' file lies elsewhere.
        Return cFile.FolderExists(Folder) AndAlso SelectedFiles.Cast(Of String).Any(Function(f) Path.GetDirectoryName(f) <> Folder.TrimEnd("\"c, "/"c))
    End Function

    Private Sub ctxFileList_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ctxFileList.Opening
        ' The move items are enabled each time the menu opens, so they reflect the current
        ' selection and settings.
        tsmMoveToMusic.Enabled = CanMoveTo(MusicFolder)
        tsmMoveToJunk.Enabled = CanMoveTo(cSettings.sGet("JunkPath", ""))
    End Sub

    Private Sub tsmDeleteFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmDeleteFile.Click
        Dim colFiles As Collection = SelectedFiles()
        If colFiles.Count = 0 Then Exit Sub
        If MsgBox("Delete " & colFiles.Count & " file(s) from disk?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, ProgName) = MsgBoxResult.Yes Then DeleteFiles(colFiles)
    End Sub

    ''' <summary>
    ''' Deletes the files from disk, and from the playlists, the cache and the list.
    ''' </summary>
    Friend Sub DeleteFiles(ByVal colFiles As Collection)
        ' When a delete fails, the file is skipped and stays in the playlists, the cache and the
        ' list; only deleted files are removed from them.
        For Each f As String In colFiles
            Try
                File.Delete(f)
            Catch ex As Exception
                cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
                Continue For
            End Try
            For Each cPL As clsPlaylist In cPlaylists
                cPL.RemoveFile(f)
            Next
            CustomPL.RemoveFile(f)
            cCache.Remove(f)
            RemoveFromShown(f)
        Next
        ' Saving and the count update happen once, after all files.
        cPlaylists.Save()
        cCache.Save()
        UpdatePLCount()
    End Sub

    Private Async Sub tsmCopyFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmCopyFiles.Click
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then Await CopyFiles(SelectedFiles, dlg.SelectedPath)
        End Using
    End Sub

    ''' <summary>
    ''' Copies the files into Folder one at a time in the background, showing the progress, until all
    ''' are copied or StopCopy is set.
    ''' </summary>
    Friend Async Function CopyFiles(ByVal colFiles As Collection, ByVal Folder As String) As Task
        ' The copy menu item is disabled while copying so a second copy cannot start, and the stop
        ' item is enabled only during the copy.
        Copying = True
        StopCopy = False
        tsmCopyFiles.Enabled = False
        tsmStopCopying.Enabled = True
        ProgressBar1.Maximum = colFiles.Count
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        For Each f As String In colFiles
            If StopCopy Then Exit For
            Try
                ' Each copy runs on a pool thread and the loop resumes on the UI thread, so the
                ' form stays responsive and the progress bar is updated from the UI thread;
                ' existing files of the same name are overwritten.
                Await Task.Run(Sub() File.Copy(f, Path.Combine(Folder, cFile.FileOnly(f)), True))
            Catch ex As Exception
                cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            End Try
            ' A failed copy is logged and still counts towards the progress, so the bar reaches
            ' its maximum.
            ProgressBar1.Value += 1
        Next
        Copying = False
        tsmCopyFiles.Enabled = True
        tsmStopCopying.Enabled = False
        ProgressBar1.Visible = False
    End Function

    Private Sub tsmStopCopying_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmStopCopying.Click
        StopCopy = True
    End Sub

    Private Sub ShowFileOnDiskToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowFileOnDiskToolStripMenuItem.Click
        If SelectedFile() <> "" Then OpenInShell(Path.GetDirectoryName(SelectedFile))
    End Sub

    Private Sub FindOnYoutubeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindOnYoutubeToolStripMenuItem.Click
        Dim f As String = SelectedFile()
        If f = "" Then Exit Sub
        Dim si As clsSongInfo = cCache(f)
        ' The search uses artist and title; when both are empty it falls back to the file name
        ' without extension. EscapeDataString encodes spaces and other characters for the query
        ' string.
        Dim sQuery As String = Trim(si.Artist & " " & si.Title)
        If sQuery = "" Then sQuery = cFile.Fileroot(f)
        OpenInShell("https://www.youtube.com/results?search_query=" & Uri.EscapeDataString(sQuery))
    End Sub

    ''' <summary>
    ''' Opens a folder in the system's file browser or an address in the default browser.
    ''' </summary>
    Private Sub OpenInShell(ByVal Target As String)
        Try
            ' Failures, such as a folder that no longer exists, are logged and shown instead of
            ' raised.
            Process.Start(Target)
        Catch ex As Exception
            cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            MsgBox("Could not open " & Target & ": " & ex.Message, MsgBoxStyle.Exclamation, ProgName)
        End Try
    End Sub
#End Region

#Region "Song info"
    ''' <summary>
    ''' The files of colFiles that the cache has no song info for.
    ''' </summary>
    Private Function FilesWithoutInfo(ByVal colFiles As Collection) As List(Of String)
        ' The result is a new list, so a worker enumerates its own copy while the UI thread
        ' replaces the collections.
        Return colFiles.Cast(Of String).Where(Function(f) Not cCache.Contains(f)).ToList
    End Function

    ''' <summary>
    ''' Song info read from the file through TagLibSharp; a file that it can't read gets no duration.
    ''' </summary>
    Private Function ReadSongInfo(ByVal Filename As String) As clsSongInfo
        ' ModDate records when the info was read. If reading fails partway, the fields already set
        ' are kept and the rest stay at their defaults.
        Dim si As New clsSongInfo With {.Filename = Filename, .ModDate = Now}
        Try
            Dim fi As New FileInfo(Filename)
            si.FileSize = fi.Length
            si.FileDate = fi.LastWriteTime
            Using f As TagLib.File = TagLib.File.Create(Filename)
                si.Duration = f.Properties.Duration.TotalSeconds
                si.Bitrate = f.Properties.AudioBitrate
                si.Artist = If(f.Tag.FirstPerformer, "")
                si.Title = If(f.Tag.Title, "")
                si.Album = If(f.Tag.Album, "")
                si.Track = If(f.Tag.Track > 0, CStr(f.Tag.Track), "")
                ' An MPEG audio header with a Xing or VBRI header marks the file as variable
                ' bitrate.
                For Each c As TagLib.ICodec In f.Properties.Codecs
                    If TypeOf c Is TagLib.Mpeg.AudioHeader Then
                        Dim mp3 As TagLib.Mpeg.AudioHeader = c
                        si.isVBR = mp3.XingHeader.Present OrElse mp3.VBRIHeader.Present
                    End If
                Next
            End Using
        Catch ex As Exception
            cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
        End Try
        Return si
    End Function

    ''' <summary>
    ''' A moment after the list is filled, reads the song info of the listed files that the cache
    ''' lacks. A read still running for an earlier list is stopped first.
    ''' </summary>
    Private Sub TimerTrickle_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerTrickle.Tick
        ' While a worker is busy the timer stays enabled: the flag makes the worker stop early,
        ' and a later tick starts reading for the new list once both workers are idle.
        If BGDur.IsBusy OrElse BGTrickle.IsBusy Then
            StopReadingSongInfo = True
            Exit Sub
        End If
        TimerTrickle.Enabled = False
        ' The flag is cleared before starting, otherwise the new worker would stop at once.
        StopReadingSongInfo = False
        BGDur.RunWorkerAsync(FilesWithoutInfo(FilesCol))
    End Sub

    Private Sub BGDur_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BGDur.DoWork, BGTrickle.DoWork
        ' Runs on a worker thread and does not touch the cache or the list; each result is handed
        ' to ProgressChanged, which runs on the UI thread.
        For Each f As String In e.Argument
            If StopReadingSongInfo Then Exit For
            ' sender is whichever of the two workers runs this, so progress is reported by that
            ' worker.
            CType(sender, BackgroundWorker).ReportProgress(0, ReadSongInfo(f))
        Next
    End Sub

    Private Sub BGDur_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles BGDur.ProgressChanged, BGTrickle.ProgressChanged
        Dim si As clsSongInfo = e.UserState
        Dim f As String = si.Filename
        ' The result replaces any cache entry for the file, and its list item, if shown, is
        ' refreshed.
        cCache.Add(f, si)
        RefreshItem(f)
    End Sub

    ''' <summary>
    ''' The cache is saved; after the listed files, the rest of the playlist that the filter hides is
    ''' read at a trickle.
    ''' </summary>
    Private Sub BGDur_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BGDur.RunWorkerCompleted, BGTrickle.RunWorkerCompleted
        cCache.Save()
        ' Only BGDur starts the second pass, and not when it was stopped, so a stopped read for an
        ' old list does not go on to read that list's hidden files.
        If sender Is BGDur AndAlso Not StopReadingSongInfo Then BGTrickle.RunWorkerAsync(FilesWithoutInfo(AllFilesCol))
    End Sub
#End Region

#Region "Playlists"
    ''' <summary>
    ''' Lists each playlist's title and count, its ID in the Tag.
    ''' </summary>
    Private Sub FillPLList()
        ' Clearing the items raises selection changes, which would otherwise call ShowPlaylist.
        SuppressPLChange = True
        ListPL.Items.Clear()
        For Each cPL As clsPlaylist In cPlaylists
            ' Each playlist is checked before its count is shown.
            cPL.CheckVirtual()
            ' The playlist's ID goes in the item's Tag, which selection, dragging and
            ' UpdatePLCount use to find it again.
            ListPL.Items.Add(New ListViewItem({cPL.Title, CStr(cPL.Count)}) With {.Tag = cPL.ID})
        Next
        SuppressPLChange = False
    End Sub

    Private Sub UpdatePLCount()
        For Each lvi As ListViewItem In ListPL.Items
            ' Counts are refreshed after files are added, removed or deleted.
            lvi.SubItems(1).Text = cPlaylists(lvi.Tag).Count
        Next
    End Sub

    ''' <summary>
    ''' Saves the playlists and shows them anew, with the files of the shown one.
    ''' </summary>
    Private Sub PlaylistsChanged()
        cPlaylists.Save()
        FillPLList()
        ' If the shown playlist is Nothing, for instance after being deleted, the first playlist
        ' is shown instead.
        ShowPlaylist(If(ShownPL(), cPlaylists.PlayListByIndex(1)))
    End Sub

    ''' <summary>
    ''' The playlist that the pane's menu acts on: the one last shown or clicked.
    ''' </summary>
    Private Function EditingPL() As clsPlaylist
        ' May return Nothing, so the menu handlers check it before use.
        Return cPlaylists(mvarEditingPL)
    End Function

    Private Sub ListPL_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListPL.SelectedIndexChanged
        ' Ignored while code changes the selection, and when the selection has just become empty.
        If SuppressPLChange OrElse ListPL.SelectedItems.Count = 0 Then Exit Sub
        ShowPlaylist(cPlaylists(ListPL.SelectedItems(0).Tag))
    End Sub

    Private Sub ListPL_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListPL.MouseDown
        Dim lvi As ListViewItem = ListPL.GetItemAt(e.X, e.Y)
        If lvi Is Nothing Then Exit Sub
        ' A right-click shows the playlist under the pointer before its menu opens; a left press
        ' marks it for the menu and starts a possible drag.
        If e.Button = MouseButtons.Right Then
            ShowPlaylist(cPlaylists(lvi.Tag))
        ElseIf e.Button = MouseButtons.Left Then
            mvarEditingPL = lvi.Tag
            DraggedPL = lvi.Tag
            DraggingPL = True
        End If
    End Sub

    ''' <summary>
    ''' A playlist dragged onto another moves after it.
    ''' </summary>
    Private Sub ListPL_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListPL.MouseUp
        If Not DraggingPL Then Exit Sub
        DraggingPL = False
        Dim lvi As ListViewItem = ListPL.GetItemAt(e.X, e.Y)
        ' A release on empty space or on the dragged playlist itself moves nothing.
        If lvi Is Nothing OrElse lvi.Tag = DraggedPL Then Exit Sub
        cPlaylists.MovePLAfter(DraggedPL, lvi.Tag)
        PlaylistsChanged()
    End Sub

    Private Sub cmdPlayList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPlayList.Click
        PLShowing = Not PLShowing
        ListPL.Visible = PLShowing
        ' The splitter is hidden with the pane it resizes.
        Splitter1.Visible = PLShowing
    End Sub

    Private Sub NewPlaylistToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewPlaylistToolStripMenuItem.Click
        NewPlaylist(InputBox("Title of the new playlist", ProgName))
    End Sub

    ''' <summary>
    ''' A new empty playlist, saved; an empty title makes none.
    ''' </summary>
    Friend Function NewPlaylist(ByVal Title As String) As clsPlaylist
        ' An empty title, which is also what a cancelled InputBox returns, makes no playlist and
        ' returns Nothing.
        If Title = "" Then Return Nothing
        ' The function's own name holds the result while it is added and the playlists are saved
        ' and redrawn.
        NewPlaylist = New clsPlaylist With {.Title = Title, .ID = cPlaylists.RandomIDCode}
        cPlaylists.AddPL(NewPlaylist)
        PlaylistsChanged()
    End Function

    Private Sub tsmRenamePL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRenamePL.Click
        If EditingPL() IsNot Nothing Then RenamePL(InputBox("New title of the playlist", ProgName, EditingPL.Title))
    End Sub

    Friend Sub RenamePL(ByVal Title As String)
        ' An empty title, also the result of cancelling, leaves the title unchanged.
        If Title = "" Then Exit Sub
        EditingPL.Title = Title
        PlaylistsChanged()
    End Sub

    Private Sub DeletePlaylistToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeletePlaylistToolStripMenuItem.Click
        If EditingPL() Is Nothing Then Exit Sub
        If MsgBox("Delete the playlist " & EditingPL.Title & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ProgName) = MsgBoxResult.Yes Then
            cPlaylists.RemovePL(mvarEditingPL)
            PlaylistsChanged()
        End If
    End Sub

    Private Sub tsmAssociateWithFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmAssociateWithFolder.Click, tsmChangeFolder.Click
        If EditingPL() Is Nothing Then Exit Sub
        ' The folder dialog starts at the playlist's current folder.
        Using dlg As New FolderBrowserDialog With {.SelectedPath = EditingPL.VirtualFolder}
            If dlg.ShowDialog(Me) = DialogResult.OK Then SetPLFolder(dlg.SelectedPath)
        End Using
    End Sub

    ''' <summary>
    ''' The playlist lists the folder from now on.
    ''' </summary>
    Friend Sub SetPLFolder(ByVal Folder As String)
        EditingPL.IsVirtual = True
        EditingPL.VirtualFolder = Folder
        ' Clicking the rescan item runs tsmRescan_Click, which reads the folder and then saves and
        ' redraws the playlists.
        tsmRescan.PerformClick()
    End Sub

    Private Sub tsmRescan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRescan.Click
        ' Rescanning applies only to folder-backed playlists.
        If EditingPL() Is Nothing OrElse Not EditingPL.IsVirtual Then Exit Sub
        EditingPL.Rescan()
        PlaylistsChanged()
    End Sub

    Private Sub tsmLocateMissing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmLocateMissing.Click
        If EditingPL() Is Nothing Then Exit Sub
        Dim sMissing As String = LocateMissing()
        MsgBox(If(sMissing = "", "No file of the playlist is missing.", "Still missing:" & vbNewLine & sMissing), MsgBoxStyle.Information, ProgName)
    End Sub

    ''' <summary>
    ''' Points each entry of the playlist whose file is gone at a file of the same name under the
    ''' music folder. Gives the names that stay missing.
    ''' </summary>
    Friend Function LocateMissing() As String
        Dim colMusic As New Collection
        ' The music folder is scanned once and every missing file is matched against that list.
        cFile.FillFilesRecursed(MusicFolder, MusicFiles, colMusic)
        Dim sMissing As String = ""
        ' The names are taken into a list first, since DoRename changes the playlist during the
        ' loop.
        For Each f As String In EditingPL.Filenames.Cast(Of String).Select(AddressOf FileWithFullPath).ToList
            If cFile.FileExists(f) Then Continue For
            ' Matching is by file name alone, ignoring case; when several files under the music
            ' folder share the name, the first found is used.
            Dim sFound As String = colMusic.Cast(Of String).FirstOrDefault(Function(s) String.Equals(cFile.FileOnly(s), cFile.FileOnly(f), StringComparison.OrdinalIgnoreCase))
            If sFound Is Nothing Then
                sMissing &= cFile.FileOnly(f) & vbNewLine
            Else
                cPlaylists.DoRename(f, FileWithFullPath(sFound))
            End If
        Next
        ' The playlists are saved and redrawn even when nothing was found.
        PlaylistsChanged()
        Return sMissing
    End Function

    Private Sub tsmAddTo_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles tsmAddTo.DropDownOpening
        ' The menu is rebuilt each time it opens, so it lists the current playlists, each item
        ' carrying its playlist's ID.
        tsmAddTo.DropDownItems.Clear()
        For Each cPL As clsPlaylist In cPlaylists
            tsmAddTo.DropDownItems.Add(cPL.Title).Tag = cPL.ID
        Next
    End Sub

    Private Sub tsmAddTo_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tsmAddTo.DropDownItemClicked
        Dim cPL As clsPlaylist = cPlaylists(e.ClickedItem.Tag)
        ' Files are added to the clicked playlist, whichever is shown; the shown list itself does
        ' not change.
        For Each f As String In SelectedFiles()
            cPL.AddFile(f)
        Next
        cPlaylists.Save()
        UpdatePLCount()
    End Sub

    Private Sub tsmRemoveFromList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRemoveFromList.Click
        ' Files leave the shown playlist and the list, but stay on disk and in other playlists.
        For Each f As String In SelectedFiles()
            ShownPL.RemoveFile(f)
            RemoveFromShown(f)
        Next
        cPlaylists.Save()
        UpdatePLCount()
    End Sub

    Private Sub RateSelectedToolStripMenuItem_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles RateSelectedToolStripMenuItem.DropDownItemClicked
        For Each f As String In SelectedFiles()
            ' Tag 0 is the "Clear rating" item; ratings 1 to 5 are stored as given.
            If e.ClickedItem.Tag = 0 Then
                cPlaylists.RemoveRating(f)
            Else
                cPlaylists.SetRating(f, e.ClickedItem.Tag)
            End If
            RefreshItem(f)
        Next
        ' The rating label is refreshed in case the playing file was among those rated.
        ShowRating()
        cPlaylists.Save()
    End Sub

    Private Sub ExportAllToM3UToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportAllToM3UToolStripMenuItem.Click
        Using dlg As New FolderBrowserDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then ExportAllToM3U(dlg.SelectedPath)
        End Using
    End Sub

    Friend Sub ExportAllToM3U(ByVal Folder As String)
        cPlaylists.WriteAllToM3U(Folder)
    End Sub

    Private Sub ImportYPlay1PlaylistsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportYPlay1PlaylistsToolStripMenuItem.Click
        Using dlg As New OpenFileDialog With {.FileName = "playlist.txt", .Filter = "yPlay1 playlists|playlist.txt|All files|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then ImportOldPlaylists(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Adds each non-empty playlist of an older version's playlist.txt as a new playlist; a
    ''' folder-backed one stays folder-backed.
    ''' </summary>
    Friend Sub ImportOldPlaylists(ByVal Filename As String)
        Dim cOld As New clsPlayListsOld
        cOld.LoadPL(Filename)
        ' Playlists 1 to MAX_PL are read; empty ones are skipped, so the numbers in new titles can
        ' have gaps.
        For i As Integer = 1 To cOld.MAX_PL
            If cOld.PL(i).Count = 0 Then Continue For
            ' NewPlaylist saves the playlist while it is still empty; the PlaylistsChanged after
            ' the loop saves the files and folders set below.
            Dim cPL As clsPlaylist = NewPlaylist("yPlay1 playlist " & i)
            If cOld.IsFixedFolder(i) Then
                cPL.IsVirtual = True
                ' A fixed-folder playlist becomes folder-backed with the folder that cOld gives
                ' for it, and its files are not copied.
                cPL.VirtualFolder = cOld(i)
            Else
                For Each f As String In cOld.PL(i)
                    cPL.AddFile(f)
                Next
            End If
        Next
        PlaylistsChanged()
    End Sub
#End Region

End Class
