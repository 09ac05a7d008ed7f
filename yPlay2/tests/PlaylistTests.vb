Imports System.IO

''' <summary>
''' Each test builds playlists on a fresh form and checks the playlist pane, the file list and the
''' saved Playlist.xml. Where it matters, it also checks the state after a restart.
''' </summary>
Public Class PlaylistTests

    ''' <summary>
    ''' The ListPL row titles, in display order.
    ''' </summary>
    Private Shared Function PLs(ByVal f As frmMain) As String()
        Return f.ListPL.Items.Cast(Of ListViewItem).Select(Function(l) l.Text).ToArray
    End Function

    ''' <summary>
    ''' The second column of each ListPL row, which is the playlist's file count as text.
    ''' </summary>
    Private Shared Function Counts(ByVal f As frmMain) As String()
        Return f.ListPL.Items.Cast(Of ListViewItem).Select(Function(l) l.SubItems(1).Text).ToArray
    End Function

    ' Playlist.xml without line breaks and tabs.
    Private Shared Function Xml() As String
        ' The filter removes each CR, LF and tab character one at a time, so tags written on
        ' separate lines can be matched as one string; spaces are kept.
        Return String.Concat(File.ReadAllText(Path.Combine(DATAPATH, "Playlist.xml")).Where(Function(c) Not (vbCrLf & vbTab).Contains(c)))
    End Function

    ''' <summary>
    ''' Clearing first leaves exactly one selected playlist, whose files the form then shows in
    ''' ListFiles.
    ''' </summary>
    Private Shared Sub ShowPL(ByVal f As frmMain, ByVal i As Integer)
        f.ListPL.SelectedItems.Clear()
        f.ListPL.Items(i).Selected = True
    End Sub

    Private Shared Sub Mouse(ByVal f As frmMain, ByVal OnMethod As String, ByVal Button As MouseButtons, ByVal i As Integer)
        ' The point is 5 pixels in from the item's left edge and at its vertical middle, so it
        ' falls inside that row.
        Dim r As Rectangle = f.ListPL.Items(i).Bounds
        Raise(f.ListPL, OnMethod, New MouseEventArgs(Button, 1, r.X + 5, r.Y + r.Height \ 2, 0))
    End Sub

    ''' <summary>
    ''' Opens the item's dropdown as the program sees it (DropDownOpening), gives its texts and clicks the one named Pick, if any.
    ''' </summary>
    Private Shared Function Choose(ByVal Item As ToolStripMenuItem, Optional ByVal Pick As String = "") As String()
        ' The texts are read before any click. First throws if Pick matches no item, so a wrong
        ' Pick fails the test.
        Raise(Item, "OnDropDownShow", EventArgs.Empty)
        Dim sTexts() As String = Item.DropDownItems.Cast(Of ToolStripItem).Select(Function(t) t.Text).ToArray
        If Pick <> "" Then Item.DropDownItems.Cast(Of ToolStripItem).First(Function(t) t.Text = Pick).PerformClick()
        Return sTexts
    End Function

    Private Shared Sub AfterRestart(ByVal f As frmMain, ByVal Check As Action(Of frmMain))
        ' Closing the first form lets it save. The second form loads from the same DATAPATH, and
        ' the caller's Using still disposes f.
        f.Close()
        Using f2 As frmMain = StartForm()
            Check(f2)
        End Using
    End Sub

    <Fact>
    Sub SelectingAPlaylistShowsItsFilesAndCount()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            Dim cPL As clsPlaylist = f.NewPlaylist("Mix")
            cPL.AddFile(Path.Combine(sMusic, "a.mp3"))
            cPL.AddFile(Path.Combine(sMusic, "c.mp3"))
            ' Index 0 is All tracks and new playlists follow it, so Mix is index 1. Mix lists only
            ' its two files, while All tracks counts 3.
            ShowPL(f, 1)
            Assert.Equal({"a.mp3", "c.mp3"}, Names(f.ListFiles))
            Assert.Equal({"3", "2"}, Counts(f))
            ShowPL(f, 0)
            Assert.Equal({"a.mp3", "b.mp3", "c.mp3"}, Names(f.ListFiles))
        End Using
    End Sub

    <Fact>
    Sub ListPLRightButtonShowsAndLeftDragMovesAfter()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Using f As frmMain = StartForm()
            f.NewPlaylist("One").AddFile(Path.Combine(sMusic, "b.mp3"))
            f.NewPlaylist("Two")
            ' A right press selects the row under the pointer and shows that playlist's files.
            Mouse(f, "OnMouseDown", MouseButtons.Right, 1)
            Assert.Equal("One", f.ListPL.SelectedItems.Cast(Of ListViewItem).Single.Text)
            Assert.Equal({"b.mp3"}, Names(f.ListFiles))
            ' A left press on All tracks, the selection following the pointer to row 2, and the
            ' release there drop All tracks after Two.
            Mouse(f, "OnMouseDown", MouseButtons.Left, 0)
            ShowPL(f, 2) ' the selection follows the pointer while the button is down
            Mouse(f, "OnMouseUp", MouseButtons.Left, 2)
            Assert.Equal({"One", "Two", "All tracks"}, PLs(f))
            ' The new order must survive a restart.
            AfterRestart(f, Sub(f2) Assert.Equal({"One", "Two", "All tracks"}, PLs(f2)))
        End Using
    End Sub

    <Fact>
    Sub NewRenameAndDeleteAreSaved()
        NewSetup()
        Using f As frmMain = StartForm()
            ' An empty name gives Nothing and adds no playlist.
            Assert.Null(f.NewPlaylist(""))
            f.NewPlaylist("Old")
            f.NewPlaylist("Gone")
            Assert.Equal({"All tracks", "Old", "Gone"}, PLs(f))
            ShowPL(f, 1)
            ' RenamePL acts on the selected playlist, Old.
            f.RenamePL("New")
            ShowPL(f, 2)
            ' Delete asks for confirmation in a modal dialog. The timer finds the first open form
            ' that is not frmMain and clicks its Yes button, dropping any & mnemonic before
            ' comparing.
            Using t As New Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) TypeOf x IsNot frmMain)
                                       If dlg Is Nothing Then Exit Sub
                                       t.Stop()
                                       dlg.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                   End Sub
                t.Start()
                f.DeletePlaylistToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal({"All tracks", "New"}, PLs(f))
            ' The deleted playlist must be gone from the saved file too.
            Assert.DoesNotContain("Gone", Xml)
            AfterRestart(f, Sub(f2) Assert.Equal({"All tracks", "New"}, PLs(f2)))
        End Using
    End Sub

    <Fact>
    Sub FolderPlaylistListsTheFolderAndRescanFindsNewFiles()
        ' The folder other sits beside the music folder, not inside it, so All tracks still counts
        ' only a.mp3.
        Dim sDir As String = Path.Combine(Path.GetDirectoryName(NewSetup("a.mp3")), "other")
        Directory.CreateDirectory(sDir)
        MakeMp3(Path.Combine(sDir, "x.mp3"))
        Using f As frmMain = StartForm()
            f.NewPlaylist("Dir").AddFile(Path.Combine(sDir, "x.mp3"))
            ShowPL(f, 1)
            ' Rescan on a plain playlist keeps its stored file list.
            f.tsmRescan.PerformClick()
            Assert.Equal({"x.mp3"}, Names(f.ListFiles))
            MakeMp3(Path.Combine(sDir, "z.mp3"))
            ' SetPLFolder makes the selected playlist a folder playlist that lists every MP3 in
            ' sDir. It is saved with IsVirtual 1 and the folder in CDATA.
            f.SetPLFolder(sDir)
            Assert.Equal({"x.mp3", "z.mp3"}, Names(f.ListFiles))
            Assert.Contains("<IsVirtual>1</IsVirtual><VirtualFolder><![CDATA[" & sDir & "]]>", Xml)
            ' A file added later shows only after Rescan, and the list comes back sorted by name:
            ' x, y, z.
            MakeMp3(Path.Combine(sDir, "y.mp3"))
            f.tsmRescan.PerformClick()
            Assert.Equal({"x.mp3", "y.mp3", "z.mp3"}, Names(f.ListFiles))
            Assert.Equal({"1", "3"}, Counts(f))
        End Using
    End Sub

    <Fact>
    Sub LocateMissingFindsMovedFilesAndReportsTheRest()
        Dim sMusic As String = NewSetup("a.mp3")
        Using f As frmMain = StartForm()
            Dim cPL As clsPlaylist = f.NewPlaylist("Mix")
            cPL.AddFile(Path.Combine(sMusic, "a.mp3"))
            cPL.AddFile(Path.Combine(sMusic, "gone.mp3"))
            Directory.CreateDirectory(Path.Combine(sMusic, "sub"))
            ' The file moves into sub after being added, so the stored path no longer exists.
            File.Move(Path.Combine(sMusic, "a.mp3"), Path.Combine(sMusic, "sub", "a.mp3"))
            ShowPL(f, 1)
            ' LocateMissing returns one line for each file it could not find; gone.mp3 has no copy
            ' anywhere.
            Assert.Equal("gone.mp3" & vbNewLine, f.LocateMissing())
            ' The moved file is found under the music folder. The list item's Name holds its full
            ' new path, while Playlist.xml stores it relative to the music folder.
            Assert.Contains(Path.Combine(sMusic, "sub", "a.mp3"), f.ListFiles.Items.Cast(Of ListViewItem).Select(Function(l) l.Name))
            Assert.Contains("<File>" & Path.Combine("sub", "a.mp3") & "</File>", Xml)
        End Using
    End Sub

    <Fact>
    Sub AddToAndRemoveFromAPlaylist()
        NewSetup("a.mp3", "b.mp3", "c.mp3")
        Using f As frmMain = StartForm()
            f.NewPlaylist("Mix")
            SelectOnly(f, "a.mp3", "b.mp3")
            ' The dropdown offers every playlist, All tracks included; picking Mix adds both
            ' selected files.
            Assert.Equal({"All tracks", "Mix"}, Choose(f.tsmAddTo, "Mix"))
            Assert.Equal({"3", "2"}, Counts(f))
            ShowPL(f, 1)
            Assert.Equal({"a.mp3", "b.mp3"}, Names(f.ListFiles))
            SelectOnly(f, "a.mp3")
            ' Removing acts only on the shown playlist: Mix drops a, while All tracks keeps its 3.
            f.tsmRemoveFromList.PerformClick()
            Assert.Equal({"b.mp3"}, Names(f.ListFiles))
            Assert.Equal({"3", "1"}, Counts(f))
            AfterRestart(f, Sub(f2)
                                ShowPL(f2, 1)
                                Assert.Equal({"b.mp3"}, Names(f2.ListFiles))
                            End Sub)
        End Using
    End Sub

    <Fact>
    Sub RatingShowsInListAndLabelAndIsSaved()
        NewSetup("a.mp3", "b.mp3")
        Using f As frmMain = StartForm()
            Dim lvi As ListViewItem = f.ListFiles.Items(0)
            ' Ratings show in the last column of ListFiles.
            Dim last As Integer = f.ListFiles.Columns.Count - 1
            SelectOnly(f, "a.mp3")
            ' Because a plays, lblRating shows the rating of the playing file. The menu offers 1
            ' to 5 and Clear rating.
            f.cmdPlay.PerformClick()
            Assert.Equal({"1", "2", "3", "4", "5", "Clear rating"}, Choose(f.RateSelectedToolStripMenuItem, "4"))
            Assert.Equal("4", lvi.SubItems(last).Text)
            Assert.Equal("4", f.lblRating.Text)
            ' The rating is saved under the file's name relative to the music folder.
            Assert.Contains("<Rating><Score>4</Score><Filename>a.mp3</Filename></Rating>", Xml)
            Choose(f.RateSelectedToolStripMenuItem, "Clear rating")
            Assert.Equal("", lvi.SubItems(last).Text)
            Assert.Equal("--", f.lblRating.Text)
            ' Clearing removes every mention of a.mp3 from the file, so no empty rating entry is
            ' kept.
            Assert.DoesNotContain("<Filename>a.mp3</Filename>", Xml)
        End Using
    End Sub

    <Fact>
    Sub ExportWritesAnM3UForEachPlaylistWithFiles()
        Dim sMusic As String = NewSetup("a.mp3")
        Dim sOut As String = Directory.CreateDirectory(Path.Combine(DATAPATH, "out")).FullName
        Using f As frmMain = StartForm()
            ' Empty has no files, so no M3U is written for it. All tracks and Mix each get one,
            ' named by their titles.
            f.NewPlaylist("Empty")
            f.NewPlaylist("Mix").AddFile(Path.Combine(sMusic, "a.mp3"))
            f.ExportAllToM3U(sOut)
        End Using
        Assert.Equal({"All tracks.m3u", "Mix.m3u"}, Directory.GetFiles(sOut).Select(AddressOf Path.GetFileName).OrderBy(Function(s) s).ToArray)
        Dim sLines() As String = File.ReadAllLines(Path.Combine(sOut, "Mix.m3u"))
        ' The header comes first, then an EXTINF line holding only the name without its extension.
        Assert.Equal({"#EXTM3U", "#EXTINF:a"}, sLines.Take(2).ToArray)
        ' Paths are written as the playlist stores them: relative to the music folder.
        Assert.Equal("a.mp3", sLines(2))
    End Sub

    <Fact>
    Sub ImportOldPlaylistsAddsEachNonEmptyOne()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Dim sDir As String = Path.Combine(Path.GetDirectoryName(sMusic), "old")
        Directory.CreateDirectory(sDir)
        MakeMp3(Path.Combine(sDir, "x.mp3"))
        Dim sTxt As String = Path.Combine(DATAPATH, "playlist.txt")
        File.WriteAllText(sTxt, Join({"1:" & Path.Combine(sMusic, "a.mp3"), "1:" & Path.Combine(sMusic, "b.mp3"), "2:*" & sDir, "3:"}, vbNewLine))
        Using f As frmMain = StartForm()
            f.ImportOldPlaylists(sTxt)
            ' Old numbers become the titles yPlay1 playlist 1 and 2. Playlist 2, from the star
            ' line, is a folder playlist holding x.mp3.
            Assert.Equal({"All tracks", "yPlay1 playlist 1", "yPlay1 playlist 2"}, PLs(f))
            Assert.Equal({"2", "2", "1"}, Counts(f))
            ShowPL(f, 2)
            Assert.Equal({"x.mp3"}, Names(f.ListFiles))
            Assert.Contains("<IsVirtual>1</IsVirtual><VirtualFolder><![CDATA[" & sDir & "]]>", Xml)
        End Using

        ' The old lists key a loaded entry by its stripped name and save each playlist whole.
        Dim sA As String = Path.Combine(sMusic, "a.mp3")
        ' Bare names are resolved against the music folder, so saving writes both entries with a's
        ' full path.
        File.WriteAllText(sTxt, "1:a.mp3" & vbNewLine & "2:a.mp3")
        Dim cOld As New clsPlayListsOld
        cOld.LoadPL(sTxt)
        cOld.SavePL()
        Assert.Equal({"1:" & sA, "2:" & sA}, File.ReadAllLines(sTxt))
        ' Removing by full path matches the stripped key. Adding a file that playlist 2 already
        ' holds leaves its count at 1.
        cOld.RemoveFromPL(1, sA)
        cOld.AddToPL(2, sA)
        Assert.Equal({0, 1}, {cOld.PL(1).Count, cOld.PL(2).Count})
    End Sub

    <Fact>
    Sub PlayListButtonHidesAndShowsThePane()
        NewSetup()
        Using f As frmMain = StartForm()
            ' Each click toggles the playlist pane.
            f.cmdPlayList.PerformClick()
            Assert.False(f.ListPL.Visible)
            f.cmdPlayList.PerformClick()
            Assert.True(f.ListPL.Visible)
        End Using
    End Sub

End Class
