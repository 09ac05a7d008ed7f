Imports System.IO
Imports SJVars.clsShared

''' <summary>
''' Drives a frmMain through its file list: filtering, sorting, list menu actions, tagging,
''' renaming, deleting, copying, junk moves, list font and settings. Each test checks the files on
''' disk and what is saved under DATAPATH, not only the form's state.
''' </summary>
Public Class FileListTests

    Private Shared Function Sel(ByVal f As frmMain) As Collection
        Sel = New Collection
        For Each lvi As ListViewItem In f.ListFiles.SelectedItems
            Sel.Add(lvi.Name)
        Next
    End Function

    ''' <summary>
    ''' Reads the saved file straight from DATAPATH, so asserts see what was written to disk; it
    ''' throws if the file was never written.
    ''' </summary>
    Private Shared Function Saved(ByVal Name As String) As String
        Return File.ReadAllText(Path.Combine(DATAPATH, Name))
    End Function

    ' The form once every listed file shows its song info.
    Private Shared Function StartWithInfo() As frmMain
        Dim f As frmMain = StartForm()
        WaitFor(Function() f.ListFiles.Items.Cast(Of ListViewItem).All(Function(lvi) lvi.SubItems(3).Text <> ""))
        Return f
    End Function

    <Fact>
    Sub FilterShowsMatchingFilesUntilCleared()
        NewSetup("apple.mp3", "banana.mp3", "cherry.mp3")
        Using f As frmMain = StartForm()
            ' "AN" matches only banana.mp3, so the filter ignores case; the count is waited for
            ' rather than checked at once.
            f.txtFilter.Text = "AN"
            WaitFor(Function() f.ListFiles.Items.Count = 1, 3)
            Assert.Equal({"banana.mp3"}, Names(f.ListFiles))
            ' Clearing brings back all three files in name order and is checked without waiting.
            f.cmdClearFilter.PerformClick()
            Assert.Equal({"apple.mp3", "banana.mp3", "cherry.mp3"}, Names(f.ListFiles))
        End Using
    End Sub

    <Fact>
    Sub ColumnClickSortsAndReversesUnsortedRestores()
        Dim sMusic As String = NewSetup()
        MakeMp3(Path.Combine(sMusic, "a.mp3"), 3)
        MakeMp3(Path.Combine(sMusic, "b.mp3"), 1)
        MakeMp3(Path.Combine(sMusic, "c.mp3"), 2)
        Using f As frmMain = StartWithInfo()
            ' A first click on column 2 gives b, c, a, and a second click on the same column
            ' reverses that order; the unsorted menu item then returns to the order the files were
            ' listed in.
            Raise(f.ListFiles, "OnColumnClick", New ColumnClickEventArgs(2))
            Assert.Equal({"b.mp3", "c.mp3", "a.mp3"}, Names(f.ListFiles))
            Raise(f.ListFiles, "OnColumnClick", New ColumnClickEventArgs(2))
            Assert.Equal({"a.mp3", "c.mp3", "b.mp3"}, Names(f.ListFiles))
            f.ShowUnsortedListToolStripMenuItem.PerformClick()
            Assert.Equal({"a.mp3", "b.mp3", "c.mp3"}, Names(f.ListFiles))
            ' Len and Bitrate sort by their numbers: a time from an hour on, a VBR bitrate.
            For i As Integer = 0 To 2
                ' Sorting as text would fail here: "00:02" < "1:01:00" < "20:00" gives c, b, a,
                ' but as seconds (2, 3661, 1200) the order is c, a, b. Bitrates sort as text to a,
                ' b, c, while 96 < 128 < 320 gives c, a, b.
                f.ListFiles.Items(i).SubItems(3).Text = {"20:00", "1:01:00", "00:02"}(i)
                f.ListFiles.Items(i).SubItems(4).Text = {"128", "320", "96 VBR"}(i)
            Next
            ' Each column is clicked only once, so the expected order is the ascending order for
            ' that column.
            For Each intCol As Integer In {3, 4}
                Raise(f.ListFiles, "OnColumnClick", New ColumnClickEventArgs(intCol))
                Assert.Equal({"c.mp3", "a.mp3", "b.mp3"}, Names(f.ListFiles))
            Next
        End Using
    End Sub

    <Fact>
    Sub ShowListButtonHidesAndShowsTheList()
        NewSetup("a.mp3")
        Using f As frmMain = StartForm()
            ' The same button is clicked twice: the first click hides the list and the second
            ' shows it again.
            f.cmdShowList.PerformClick()
            Assert.False(f.ListFiles.Visible)
            f.cmdShowList.PerformClick()
            Assert.True(f.ListFiles.Visible)
        End Using
    End Sub

    <Fact>
    Sub ListMenuAddsRandomisesWritesM3UAndClears()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3", "c.mp3")
        ' out.mp3 lies outside the music folder and is added by its full path; it is appended
        ' after the three scanned files.
        Dim sOut As String = MakeMp3(Path.Combine(DATAPATH, "out.mp3"))
        Using f As frmMain = StartForm()
            f.AddToShownList({sOut})
            Assert.Equal({"a.mp3", "b.mp3", "c.mp3", "out.mp3"}, Names(f.ListFiles))
            Assert.Empty(f.ListPL.SelectedItems)
            SelectOnly(f, "b.mp3", "out.mp3")
            Dim sM3U As String = Path.Combine(DATAPATH, "x.m3u")
            f.MakeM3U(sM3U)
            ' Only the two selected files are written: a header line, then for each file an
            ' #EXTINF line with its name without extension, followed by its full path, even for
            ' the file outside the music folder.
            Assert.Equal({"#EXTM3U", "#EXTINF:b", Path.Combine(sMusic, "b.mp3"), "#EXTINF:out", sOut}, File.ReadAllLines(sM3U))
            f.tsmRandomise.PerformClick()
            ' The randomised order can't be predicted, so only the set of names is compared.
            Assert.Equal({"a.mp3", "b.mp3", "c.mp3", "out.mp3"}, Names(f.ListFiles).OrderBy(Function(s) s))
            f.tsmClearList.PerformClick()
            Assert.Empty(f.ListFiles.Items)
        End Using
    End Sub

    <Fact>
    Sub WriteTrackDetailsTagsTheFileAndTheList()
        Dim sFile As String = Path.Combine(NewSetup("a.mp3"), "a.mp3")
        Using f As frmMain = StartWithInfo()
            ' The tags are read back through TagLib from the file itself; the list's columns 5 and
            ' 6 must show the new artist and title.
            f.WriteTrackDetails(sFile, "Ann", "Song", "Disc", "7")
            Using t As TagLib.File = TagLib.File.Create(sFile)
                Assert.Equal({"Ann", "Song", "Disc", "7"}, {t.Tag.FirstPerformer, t.Tag.Title, t.Tag.Album, CStr(t.Tag.Track)})
            End Using
            Assert.Equal({"Ann", "Song"}, {f.ListFiles.Items(0).SubItems(5).Text, f.ListFiles.Items(0).SubItems(6).Text})
        End Using
        ' Checked after the form is disposed: the cache file on disk must hold the new title.
        Assert.Contains("Song", Saved("yPlay2Cache.xml"))
    End Sub

    <Fact>
    Sub RenameFileStripsBadCharsKeepsExtensionAndRating()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Using f As frmMain = StartWithInfo()
            SelectOnly(f, "a.mp3")
            f.RateSelectedToolStripMenuItem.DropDownItems(3).PerformClick()
            ' "New: Name?" becomes "New Name.mp3": the ':' and '?' are dropped and the extension
            ' is kept. "?:*" strips to nothing, and b.mp3 keeps its name.
            f.RenameFile(Path.Combine(sMusic, "a.mp3"), "New: Name?")
            f.RenameFile(Path.Combine(sMusic, "b.mp3"), "?:*")
            Assert.Equal({"b.mp3", "New Name.mp3"}, Directory.GetFiles(sMusic).Select(AddressOf Path.GetFileName).OrderBy(Function(s) s))
            ' The renamed item stays first in the list and keeps its rating.
            Dim lvi As ListViewItem = f.ListFiles.Items(0)
            Assert.Equal({"New Name.mp3", "4"}, {lvi.Text, lvi.SubItems(9).Text})
        End Using
        Dim sXml As String = Saved("Playlist.xml")
        ' In the saved playlist, the score 4 comes directly before the new relative filename, and
        ' the old name is gone.
        Assert.Matches("<Score>4</Score>\s*<Filename>New Name\.mp3<", sXml)
        Assert.DoesNotContain("a.mp3", sXml)
    End Sub

    <Fact>
    Sub RenameFromTagsMenuItemsUseTheirPatterns()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3", "c.mp3", "d.mp3")
        For i As Integer = 1 To 3
            ' Chr(96 + i) gives a, b and c for i = 1 to 3; d.mp3 stays untagged.
            TagMp3(Path.Combine(sMusic, Chr(96 + i) & ".mp3"), "Ar" & i, "Ti" & i, "Al" & i, CUInt(i))
        Next
        Using f As frmMain = StartWithInfo()
            SelectOnly(f, "a.mp3")
            f.RateSelectedToolStripMenuItem.DropDownItems(1).PerformClick()
            f.tsmRenameFromInfo.PerformClick()
            SelectOnly(f, "b.mp3")
            f.RenameUsingArtistAlbumTrackTitleToolStripMenuItem.PerformClick()
            SelectOnly(f, "c.mp3")
            f.RenameUsingAlbumTrackArtistTitleToolStripMenuItem.PerformClick()
            ' The patterns are artist - title; artist - album track - title; and album track -
            ' artist - title, e.g. "Al3 3 - Ar3 - Ti3.mp3".
            Dim sNew() As String = {"Ar1 - Ti1.mp3", "Ar2 - Al2 2 - Ti2.mp3", "Al3 3 - Ar3 - Ti3.mp3"}
            Assert.Equal(sNew.Concat({"d.mp3"}).OrderBy(Function(s) s), Names(f.ListFiles).OrderBy(Function(s) s))
            Dim sXml As String = Saved("Playlist.xml")
            ' The score 2 set before the rename is kept with the new name.
            Assert.Matches("<Score>2</Score>\s*<Filename>Ar1 - Ti1\.mp3<", sXml)
            For Each s As String In sNew
                Assert.True(File.Exists(Path.Combine(sMusic, s)), s)
                Assert.Contains(s, sXml)
            Next
            ' Renaming a file to the name it already has leaves it in the list.
            SelectOnly(f, sNew(0))
            f.tsmRenameFromInfo.PerformClick()
            Assert.Contains(sNew(0), Names(f.ListFiles))
            Dim colD As New Collection From {Path.Combine(sMusic, "d.mp3")}
            ' For the untagged d.mp3, RenameFromTags returns its name followed by a new line, and
            ' the file is left where it was.
            Assert.Equal("d.mp3" & vbNewLine, f.RenameFromTags(colD, "{0} - {1}"))
            Assert.True(File.Exists(colD(1)))
        End Using
    End Sub

    <Fact>
    Sub DeleteFilesRemovesFromDiskListAndPlaylists()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Using f As frmMain = StartForm()
            ' The file is also put in a user playlist so the test can check that deleting it
            ' empties that playlist.
            Dim cMine As clsPlaylist = f.NewPlaylist("Mine")
            cMine.AddFile(Path.Combine(sMusic, "b.mp3"))
            SelectOnly(f, "b.mp3")
            f.DeleteFiles(Sel(f))
            Assert.False(File.Exists(Path.Combine(sMusic, "b.mp3")))
            Assert.Equal({"a.mp3"}, Names(f.ListFiles))
            Assert.Equal(0, cMine.Count)
            ' The first ListPL row shows 1 in its second column, the count of files left after
            ' b.mp3 was deleted.
            Assert.Equal("1", f.ListPL.Items(0).SubItems(1).Text)
        End Using
        Assert.DoesNotContain("b.mp3", Saved("Playlist.xml"))
    End Sub

    <Fact>
    Sub CopyFilesCopiesSelectedAndEnablesTheMenuAgain()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3", "c.mp3")
        Dim sDest As String = Directory.CreateDirectory(Path.Combine(DATAPATH, "copy")).FullName
        Using f As frmMain = StartForm()
            SelectOnly(f, "a.mp3", "c.mp3")
            ' CopyFiles returns a Task; it is polled to completion, after which only the two
            ' selected files are in the copy folder and the menu item is enabled again.
            Dim t As Task = f.CopyFiles(Sel(f), sDest)
            WaitFor(Function() t.IsCompleted)
            Assert.Equal({"a.mp3", "c.mp3"}, Directory.GetFiles(sDest).Select(AddressOf Path.GetFileName).OrderBy(Function(s) s))
            Assert.True(f.tsmCopyFiles.Enabled)
        End Using
    End Sub

    <Fact>
    Sub MoveToJunkAndBackToMusic()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Dim sJunk As String = Directory.CreateDirectory(Path.Combine(DATAPATH, "junk")).FullName
        Using f As frmMain = StartForm()
            ' The junk folder is set only after the form has started, and the menu below still
            ' finds it.
            cSettings.sSet("JunkPath", sJunk)
            SelectOnly(f, "a.mp3")
            ' Opening the menu sets its items for the selection: a file in the music folder allows
            ' only the move to junk.
            f.ctxFileList.Show(f.ListFiles, 0, 0)
            Assert.True(f.tsmMoveToJunk.Enabled)
            Assert.False(f.tsmMoveToMusic.Enabled)
            f.tsmMoveToJunk.PerformClick()
            f.ctxFileList.Close()
            Assert.True(File.Exists(Path.Combine(sJunk, "a.mp3")))
            Assert.False(File.Exists(Path.Combine(sMusic, "a.mp3")))
            ' The selected item now refers to the file in the junk folder, so only the move back
            ' is enabled.
            f.ctxFileList.Show(f.ListFiles, 0, 0)
            Assert.True(f.tsmMoveToMusic.Enabled)
            Assert.False(f.tsmMoveToJunk.Enabled)
            f.tsmMoveToMusic.PerformClick()
            f.ctxFileList.Close()
            Assert.True(File.Exists(Path.Combine(sMusic, "a.mp3")))
            Assert.Empty(Directory.GetFiles(sJunk))
            ' After moving back, the selection follows the file to its full path in the music
            ' folder.
            Assert.Equal(Path.Combine(sMusic, "a.mp3"), f.ListFiles.SelectedItems(0).Name)
        End Using
    End Sub

    <Fact>
    Sub SetListFontIsKeptForTheNextStart()
        NewSetup("a.mp3")
        Dim fnt As Font
        Using f As frmMain = StartForm()
            fnt = New Font(f.ListFiles.Font.FontFamily, 17)
            f.SetListFont(fnt)
            Assert.Equal(17, f.ListFiles.Font.Size)
            ' The form is closed before it is disposed, and the second start must read back the
            ' same font name and size 17.
            f.Close()
        End Using
        Using f As frmMain = StartForm()
            Assert.Equal({fnt.Name, "17"}, {f.ListFiles.Font.Name, CStr(f.ListFiles.Font.Size)})
        End Using
    End Sub

    <Fact>
    Sub SettingsChangedRescansTheNewMusicFolder()
        Dim sOld As String = NewSetup("a.mp3")
        Dim sNew As String = Directory.CreateDirectory(Path.Combine(DATAPATH, "new")).FullName
        MakeMp3(Path.Combine(sNew, "x.mp3"))
        MakeMp3(Path.Combine(sNew, "y.mp3"))
        Using f As frmMain = StartForm()
            cSettings.sSet("MusicPath", sNew)
            ' MusicPath is already set to the new folder; SettingsChanged gets the old folder and
            ' the Recursive setting as text, and the list is rescanned to x.mp3 and y.mp3, with a
            ' count of 2.
            f.SettingsChanged(sOld, CStr(cSettings.sGet("Recursive", True)))
            Assert.Equal({"x.mp3", "y.mp3"}, Names(f.ListFiles))
            Assert.Equal("2", f.ListPL.Items(0).SubItems(1).Text)
        End Using
        ' Checked after the form is disposed: the settings file on disk holds the new music
        ' folder.
        Assert.Contains(sNew, Saved("yPlay2Settings.txt"))
    End Sub

End Class
