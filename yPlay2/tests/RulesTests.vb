Imports System.IO
Imports SJVars.clsShared

''' <summary>
''' The rules that the jobs rest on: the XML helper, the saved playlists and cache, the folder
''' playlists and the bookmarks.
''' </summary>
Public Class RulesTests

    <Fact>
    Sub XmlValuesReadBackInBothTagForms()
        Dim x As New SJXmlP.clsXml
        Dim d As New Date(2024, 2, 29, 13, 5, 9)
        ' Values go in with either a bare tag name such as N or full tags such as <T> and </T>.
        ' 9876543210 exceeds Integer, so the helpers carry it as Long.
        Dim s As String = x.EncloseCData("a <b> & c", "<T>", "</T>") & x.EncloseInt(9876543210, "N") &
            x.EncloseFloat(3.25, "<F>", "</F>") & x.EncloseDate(d, "D") & x.EncloseBool(True, "<B>", "</B>") & x.Enclose(" v ", "V")
        ' Reading happens under de-DE, whose decimal comma must not change 3.25 or the date;
        ' Finally sets the thread to InvariantCulture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("a <b> & c", x.ExtractCData(s, "T"))
            Assert.Equal(9876543210, x.ExtractInt(s, "<N>", "</N>"))
            Assert.Equal(3.25, x.ExtractFloat(s, "F"))
            Assert.Equal(d, x.ExtractDate(s, "<D>", "</D>"))
            Assert.True(x.ExtractBool(s, "B"))
            ' A True Boolean is stored as 1, so it also reads back as the integer 1.
            Assert.Equal(1L, x.ExtractInt(s, "B"))
            ' Extract trims the value, while ExtractBetweenTags keeps its spaces.
            Assert.Equal("v", x.Extract(s, "<V>", "</V>"))
            Assert.Equal(" v ", x.ExtractBetweenTags(s, "V"))
            ' A missing tag gives 0 and False, not an error.
            Assert.Equal(0L, x.ExtractInt(s, "Missing"))
            Assert.False(x.ExtractBool(s, "Missing"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        End Try
    End Sub

    <Fact>
    Sub XmlArrayGivesEachItemWithItsEndTag()
        Dim x As New SJXmlP.clsXml
        Dim items() As String = Nothing
        ' Each item keeps its </File> end tag, so ExtractBetweenTags can read it; the space
        ' between items is dropped.
        Assert.True(x.ExtractXMLArray("<L><File>a</File> <File>b</File> </L>", "<L>", "</L>", "</File>", items))
        Assert.Equal({"a", "b"}, items.Select(Function(s) x.ExtractBetweenTags(s, "<File>", "</File>")))
        ' Without the outer tags the call fails and leaves an empty array, not Nothing.
        Assert.False(x.ExtractXMLArray("<X></X>", "<L>", "</L>", "</File>", items))
        Assert.Empty(items)
    End Sub

    <Fact>
    Sub PlaylistsLoadBackWithTheirFilesAndRatings()
        Dim sMusic As String = NewSetup("a.mp3")
        Dim sOutside As String = MakeMp3(Path.Combine(DATAPATH, "o.mp3"))
        Dim cPLs As New clsPlaylists
        ' Loading from a fresh data folder gives only All tracks.
        cPLs.Load()
        Dim cPL As New clsPlaylist With {.ID = 7, .Title = "Mine & more"}
        cPL.AddFile(Path.Combine(sMusic, "a.mp3"))
        cPL.AddFile(sOutside)
        cPL.InsertFile(sOutside, "gone.mp3") ' an anchor not in the list puts it last
        cPLs.AddPL(cPL)
        cPLs.SetRating("a.mp3", 4)
        cPLs.SetRating(sOutside, 2)
        cPLs.Save()
        Dim sXml As String = File.ReadAllText(Path.Combine(DATAPATH, "Playlist.xml"))
        ' A file inside the music folder is stored by its relative path.
        Assert.Contains("<File>a.mp3</File>", sXml)

        Dim cLoaded As New clsPlaylists
        cLoaded.Load()
        Assert.Equal({"All tracks", "Mine & more"}, cLoaded.Cast(Of clsPlaylist).Select(Function(p) p.Title))
        ' PlayListByIndex counts from 1: index 1 is All tracks, a folder playlist, and index 2 is
        ' the saved playlist, with its & intact.
        Dim cMine As clsPlaylist = cLoaded.PlayListByIndex(2)
        ' The file inserted again appears only once, at the end.
        Assert.Equal({"a.mp3", sOutside}, cMine.Filenames.Cast(Of String))
        Assert.True(cLoaded.PlayListByIndex(1).IsVirtual)
        ' Ratings read back by full path for a file inside the music folder. For o.mp3, set by
        ' full path outside it, they read back by bare name.
        Assert.Equal(4, cLoaded.RatingByFilename(Path.Combine(sMusic, "a.mp3")))
        Assert.Equal(2, cLoaded.RatingByFilename("o.mp3"))

        ' Sort follows SortOrder, and a new playlist sorts after every other, also after one left
        ' with a high SortOrder.
        cLoaded.AddPL(New clsPlaylist With {.ID = cLoaded.RandomIDCode, .Title = "Top", .SortOrder = 1})
        cLoaded.AddPL(New clsPlaylist With {.ID = cLoaded.RandomIDCode, .Title = "Last", .SortOrder = 9})
        cLoaded.AddPL(New clsPlaylist With {.ID = cLoaded.RandomIDCode, .Title = "New"})
        cLoaded.Sort()
        Assert.Equal({"All tracks", "Top", "Mine & more", "Last", "New"}, cLoaded.Cast(Of clsPlaylist).Select(Function(p) p.Title))
    End Sub

    <Fact>
    Sub CacheKeepsEntriesWithADurationWhoseFilesExist()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Dim c As New clsCache
        c.Add(Path.Combine(sMusic, "a.mp3"), New clsSongInfo With {.Duration = 61.5, .Artist = "Ann", .Bitrate = 128, .isVBR = True})
        c.Add(Path.Combine(sMusic, "b.mp3"), New clsSongInfo With {.Duration = 0, .Artist = "Bob"})
        ' An entry with Duration 0 is not added, so three adds give 2; gone.mp3 still counts until
        ' save and load.
        c.Add(Path.Combine(sMusic, "gone.mp3"), New clsSongInfo With {.Duration = 5})
        Assert.Equal(2, c.Count)
        c.Save()
        c.Load()
        ' Loading drops gone.mp3 because its file does not exist.
        Assert.Equal(1, c.Count)
        Dim si As clsSongInfo = c(Path.Combine(sMusic, "a.mp3"))
        ' Filename holds only the file name.
        Assert.Equal({"Ann", "a.mp3"}, {si.Artist, si.Filename})
        Assert.Equal(61.5, si.Duration)
        Assert.Equal(128, si.Bitrate)
        Assert.True(si.isVBR)
    End Sub

    <Fact>
    Sub FolderPlaylistReadsItsFolderAsTheRecursiveSettingSays()
        Dim sMusic As String = NewSetup("a.mp3", "skip.txt")
        Dim sSub As String = Path.Combine(sMusic, "sub")
        Directory.CreateDirectory(sSub)
        MakeMp3(Path.Combine(sSub, "b.mp3"))
        Dim cPL As New clsPlaylist With {.IsVirtual = True, .VirtualFolder = sMusic}
        ' Paths are relative to the music folder and sub is read; skip.txt is no music file and is
        ' left out.
        Assert.Equal({"a.mp3", Path.Combine("sub", "b.mp3")}, cPL.Cast(Of String))
        Dim cOther As New clsPlaylist With {.IsVirtual = True, .VirtualFolder = sSub}
        ' For a folder playlist on sub, the same file is given by its full path.
        Assert.Equal({Path.Combine(sSub, "b.mp3")}, cOther.Cast(Of String))
        ' With Recursive off, Rescan reads only the top folder.
        cSettings.sSet("Recursive", False)
        cPL.Rescan()
        Assert.Equal({"a.mp3"}, cPL.Cast(Of String))
    End Sub

    <Fact>
    Sub BookmarksAreAddedJumpedToAndReadBack()
        NewSetup()
        Using fBM As New frmBookmarks
            fBM.LoadAllBookmarks()
            fBM.ReadBookmarks("/music/Artist - Song.mp3")
            ' NextBookmark gives -1 when there is no mark.
            Assert.Equal(-1, fBM.NextBookmark())
            ' 3725.4 is kept as 3725 whole seconds and shown as 1:02:05 once it passes an hour;
            ' the list is sorted, so 65 comes first.
            fBM.AddBookmark(3725.4)
            fBM.AddBookmark(65)
            Assert.Equal({"01:05", "1:02:05"}, fBM.lstBM.Items.Cast(Of String))
            Assert.Equal(65.0, fBM.NextBookmark())
            Assert.Equal(3725.0, fBM.NextBookmark())
            Assert.Equal(65.0, fBM.NextBookmark())
        End Using
        Using fBM As New frmBookmarks
            ' Marks from the first window are found for the same file name in another folder, and
            ' the title uses the part after the dash. The next mark continues after 65, the last
            ' one jumped to, with 3725.
            fBM.LoadAllBookmarks()
            fBM.ReadBookmarks("/other/Artist - Song.mp3")
            Assert.Equal("Bookmarks for Song", fBM.Text)
            Assert.Equal(2, fBM.BMCount)
            Assert.Equal(3725.0, fBM.NextBookmark())
        End Using
    End Sub

End Class
