Imports System.IO

Public Class StartTests

    <Fact>
    Sub StartListsTheMusicFolderWithItsSongInfo()
        Dim sMusic As String = NewSetup("a.mp3", "b.mp3")
        Directory.CreateDirectory(Path.Combine(sMusic, "sub"))
        MakeMp3(Path.Combine(sMusic, "sub", "c.mp3"), 3)
        Using f As frmMain = StartForm()
            ' All tracks lists every MP3 under the music folder, sub included, so it counts 3.
            Assert.Equal("All tracks", f.ListPL.Items(0).Text)
            Assert.Equal("3", f.ListPL.Items(0).SubItems(1).Text)
            Assert.Equal({"a.mp3", "b.mp3", "c.mp3"}, Names(f.ListFiles))
            ' Durations arrive later, so the test waits; c.mp3 was made 3 seconds long. Column 4
            ' shows the 128 kbps bitrate.
            WaitFor(Function() f.ListFiles.Items(2).SubItems(3).Text = "00:03")
            Assert.Equal("128", f.ListFiles.Items(0).SubItems(4).Text)
            ' One tick of the update timer is expected to stop it and create Updater.
            Raise(f.TimerUpdate, "OnTick", EventArgs.Empty)
            Assert.False(f.TimerUpdate.Enabled)
            Assert.NotNull(f.Updater)
        End Using
        ' Closing the form writes the song info cache into the data folder.
        Assert.True(File.Exists(Path.Combine(DATAPATH, "yPlay2Cache.xml")))
    End Sub

End Class
