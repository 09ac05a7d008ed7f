' Keeps numbered playlists of music files in VB Collections and saves and loads them as one text
' file. Slots run from 0 to 100, but only 1 to 100 are saved or loaded. Each slot is either edited
' by hand or filled from a folder's audio files. A slot pairs a Collection, a folder-mode flag and
' a folder name, all indexed by the same playlist number, and New must run first so the
' Collections exist. Hand edits key entries by StripMusicFolder and leave folder-backed slots
' untouched. The text file holds lines of the form number:file or number:*folder, and a folder
' line triggers a recursive rescan.
Imports AxWMPLib
Imports SJVars


Class clsPlayListsOld

    Public Const mvarMAX_PL As Integer = 100

    ''' <summary>
    ''' Declaring with the bound mvarMAX_PL gives 101 slots, 0 to 100; CreatePlaylists fills every
    ''' one with an empty Collection.
    ''' </summary>
    Private Playlists(mvarMAX_PL) As Collection
    Private UseFolderForPL(mvarMAX_PL) As Boolean

    ''' <summary>
    ''' ClearFixedFolder does not clear this, so Rescan can still refill a slot whose folder mode
    ''' was switched off.
    ''' </summary>
    Private FolderName(mvarMAX_PL) As String

    Public ReadOnly Property MAX_PL() As Integer
        Get
            MAX_PL = mvarMAX_PL
        End Get
    End Property

    ''' <summary>
    ''' Returns the slot capacity, not the number of playlists holding entries.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarMAX_PL
        End Get
    End Property

    Public Sub SetToFixedFolder(PLIdx As Integer, Folder As String)
        UseFolderForPL(PLIdx) = True
        FillPlaylistFromFolder(PLIdx, Folder)
    End Sub

    Default Public ReadOnly Property FixedFoldername(PLIdx As Integer) As String
        Get
            FixedFoldername = FolderName(PLIdx)
        End Get
    End Property

    Private ReadOnly Property Playlist(PLIdx As Integer) As Collection
        Get
            Playlist = Playlists(PLIdx)
        End Get
    End Property

    Public Sub ClearFixedFolder(PLIdx As Integer)
        ' Only drops the flag: the entries and the stored folder name stay as they are.
        UseFolderForPL(PLIdx) = False
    End Sub

    Public Function IsFixedFolder(PLIdx As Integer) As Boolean
        IsFixedFolder = UseFolderForPL(PLIdx)
    End Function

    Public Sub ClearPL(PLIdx As Integer)
        PL(PLIdx).Clear()
    End Sub


    Public ReadOnly Property PL(PLIdx As Integer) As Collection
        Get
            PL = Playlists(PLIdx)
        End Get
    End Property

    ''' <summary>
    ''' -1 means no playlist is selected; folder-backed playlists are skipped because their contents
    ''' come from disk.
    ''' </summary>
    Public Sub RemoveFromPL(PLIdx As Integer, Filename As String)
        If (PLIdx <> -1 AndAlso Not UseFolderForPL(PLIdx)) Then
            With Playlist(PLIdx)
                Filename = StripMusicFolder(Filename)
                If .Contains(Filename) Then
                    .Remove(Filename)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The stripped name is stored as both value and key, so a second add of the same file is
    ''' ignored.
    ''' </summary>
    Public Sub AddToPL(PLIdx As Integer, Filename As String)
        If (PLIdx <> -1 AndAlso Not UseFolderForPL(PLIdx)) Then
            With Playlist(PLIdx)
                Filename = StripMusicFolder(Filename)
                If Not .Contains(Filename) Then
                    .Add(Filename, Filename)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is rejected here as well as -1. Removing first makes this a move, and if
    ''' BeforeFilename is not in the list the file is appended at the end.
    ''' </summary>
    Public Sub InsertIntoPL(PLIdx As Integer, Filename As String, BeforeFilename As String)
        If (PLIdx > 0 AndAlso Not UseFolderForPL(PLIdx)) Then
            With Playlist(PLIdx)
                Filename = StripMusicFolder(Filename)
                If .Contains(Filename) Then
                    .Remove(Filename)
                End If
                BeforeFilename = StripMusicFolder(BeforeFilename)
                If .Contains(BeforeFilename) Then
                    .Add(Filename, Filename, BeforeFilename)
                Else
                    .Add(Filename, Filename)
                End If
            End With
        End If
    End Sub

    Public Sub SavePL()
        On Error GoTo ErrorHandler
        Dim i As Integer
        Dim j As Integer
        Dim filen As String
        Dim s As String
        Dim LastFilename As String
        Dim sb As New Text.StringBuilder

        filen = IO.Path.Combine(DATAPATH, "playlist.txt")
        LastFilename = ""

        ' Slot 0 is never written. A folder playlist writes one line instead of its files; for
        ' example, slot 4 on folder Rock gives "4:*Rock".
        For i = 1 To mvarMAX_PL
            If (UseFolderForPL(i)) Then
                sb.AppendLine(CStr(i) & ":*" & FolderName(i))
            Else
                With Playlist(i)
                    LastFilename = ""
                    For j = 1 To .Count
                        s = Playlists(i).Item(j)
                        ' An entry equal to the last one written in the same playlist is skipped.
                        If (s <> LastFilename) Then
                            sb.AppendLine(CStr(i) & ":" & s)
                            LastFilename = s
                        End If
                    Next
                End With
            End If
        Next i

        cFile.WriteTextFile(filen, sb.ToString, False)

        Exit Sub
ErrorHandler:
        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)
        ' Resume Next continues after the statement that failed, so one bad entry is logged
        ' without stopping the save.
        Resume Next
    End Sub

    Public Sub LoadPL()
        LoadPL(DATAPATH & "\playlist.txt")
    End Sub

    Public Sub LoadPL(PLFilename As String)
        On Error GoTo ErrorHandler
        Dim data As String
        Dim line() As String
        Dim lines() As String
        Dim i As Integer
        Dim j As Integer
        Dim text As String

        text = ""
        cFile.LoadTextFile(PLFilename, text, False)
        If (text <> "") Then
            ' Splitting at only the first colon keeps colons inside paths, so "2:C:\x.mp3" gives
            ' number 2 and path C:\x.mp3.
            lines = Split(text, vbNewLine)
            For i = 0 To UBound(lines)
                line = Split(lines(i), ":", 2)
                If (UBound(line) > 0) Then
                    ' Val returns 0 for a non-numeric prefix, and the range test below then drops
                    ' the line.
                    j = CInt(Val(line(0)))
                    UseFolderForPL(j) = False
                    If (j > 0 And j <= mvarMAX_PL And (Trim(line(1)) <> "")) Then
                        If (Left(line(1), 1) = "*") Then
                            FillPlaylistFromFolder(j, Mid(line(1), 2))
                        Else
                            data = Trim(line(1))
                            data = FileWithFullPath(data)
                            ' The full path is stored as the value under the stripped key. A
                            ' duplicate key raises an error, which is logged, and the line is
                            ' skipped.
                            Playlists(j).Add(data, StripMusicFolder(data))
                        End If
                    End If
                End If
            Next i
        End If

        Exit Sub
ErrorHandler:
        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)
        Resume Next
    End Sub

    Private Sub CreatePlaylists()
        Dim i As Integer

        For i = 0 To mvarMAX_PL
            Playlists(i) = New Collection
        Next
    End Sub

    Public Sub New()
        CreatePlaylists()
    End Sub

    ''' <summary>
    ''' Any earlier entries are cleared and the slot is switched to folder mode. It is then refilled
    ''' with every file found recursively under Folder with one of the six listed extensions, keyed
    ''' by the name the search returns.
    ''' </summary>
    Private Sub FillPlaylistFromFolder(PLIdx As Integer, Folder As String)
        ClearPL(PLIdx)
        UseFolderForPL(PLIdx) = True
        FolderName(PLIdx) = Folder

        Dim i As Integer
        Dim ColFiles As New Collection

        cFile.FillFilesRecursed(Folder, "*.mp3;*.mid;*.wav;*.ogg;*.wma;*.flac", ColFiles)
        For i = 1 To ColFiles.Count
            Playlists(PLIdx).Add(IO.Path.Combine(Folder, ColFiles(i)), ColFiles(i))
        Next i
        ColFiles.Clear()

        ' Lets the UI process pending messages after a possibly long scan.
        Application.DoEvents()
    End Sub

    Public Sub Rescan(PLIdx As Integer)
        cSubs.BusyMouse()
        ' Does nothing for a slot never bound to a folder; for a slot whose flag was cleared, the
        ' refill turns folder mode back on.
        If (FolderName(PLIdx) IsNot Nothing) Then
            FillPlaylistFromFolder(PLIdx, FolderName(PLIdx))
        End If
        cSubs.NormalMouse()
    End Sub
End Class
