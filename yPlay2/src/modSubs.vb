Imports SJVars.clsShared

Module modSubs

    ''' <summary>
    ''' The program's data folder: settings, cache, playlists and bookmarks. frmMain makes it at start.
    ''' </summary>
    Public DATAPATH As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "yPlay2")

    ''' <summary>
    ''' The names of the 13 icon cells of a skin's PlayIcons strip, left to right.
    ''' </summary>
    Public ReadOnly IconNames() As String = {"Prev", "Pause", "Stop", "PlayP", "Play", "Next", "Repeat", "Minimize", "Showlist", "Settings", "Playlist", "About", "Maximize"}

    ''' <summary>
    ''' The MusicPath setting, falling back to DATAPATH as the "All tracks" playlist does.
    ''' </summary>
    Public ReadOnly Property MusicFolder() As String
        Get
            Return cSettings.sGet("MusicPath", DATAPATH)
        End Get
    End Property

    Public ReadOnly Property BookmarkFile() As String
        Get
            Return IO.Path.Combine(DATAPATH, "Bookmarks.txt")
        End Get
    End Property

    ''' <summary>
    ''' A file under MusicFolder becomes its path relative to it; any other stays whole.
    ''' </summary>
    Public Function StripMusicFolder(ByVal Filename As String) As String
        Dim sFolder As String = MusicFolder.TrimEnd("\"c, "/"c)
        If Filename.Length > sFolder.Length + 1 AndAlso Filename.StartsWith(sFolder, StringComparison.OrdinalIgnoreCase) _
            AndAlso "\/".Contains(Filename.Chars(sFolder.Length)) Then
            Return Filename.Substring(sFolder.Length + 1)
        End If
        Return Filename
    End Function

    ''' <summary>
    ''' The reverse of StripMusicFolder: a relative name is taken as under MusicFolder.
    ''' </summary>
    Public Function FileWithFullPath(ByVal Filename As String) As String
        If IO.Path.IsPathRooted(Filename) Then Return Filename
        Return IO.Path.Combine(MusicFolder, Filename)
    End Function

    ''' <summary>
    ''' Seconds as "mm:ss", or from an hour on as "h:mm:ss".
    ''' </summary>
    Public Function ToTimeValues(ByVal Seconds As Double) As String
        Dim t As Integer = Int(Seconds)
        If t >= 3600 Then
            Return String.Format("{0}:{1:00}:{2:00}", t \ 3600, (t \ 60) Mod 60, t Mod 60)
        End If
        Return String.Format("{0:00}:{1:00}", t \ 60, t Mod 60)
    End Function

End Module
