''' <summary>
''' Holds one playlist: its title, flags, sort position, rating and an ordered set of file names.
''' The file names sit in a VB Collection where each entry's key is the name itself, so lookups,
''' removals and duplicate checks all go by key. RemoveFile, AddFile, InsertFile and ContainsFile
''' first pass the name through StripMusicFolder, so callers may give either form and get the same
''' key. A virtual playlist takes its files from a folder instead. CheckVirtual fills the list once,
''' on first enumeration; Rescan clears and refills it on demand, and CreateFromXML calls Rescan
''' after loading a virtual playlist. DataAsXML and CreateFromXML write and read the per-playlist
''' XML block that clsPlaylists nests inside its playlists file.
''' </summary>
Public Class clsPlaylist
    Implements IEnumerable

    ''' <summary>
    ''' Stays 0 until set, and Clear sets it to -1; clsPlaylists.Save skips any playlist whose ID is
    ''' below 1.
    ''' </summary>
    Private mvarID As Integer
    Private mvarTitle As String = ""
    Private mvarIsVirtual As Boolean
    Private mvarVirtualFolder As String = ""
    Private mvarSortOrder As Integer
    Private mvarRating As Integer

    Private mvarFullyScannedSinceStartup As Boolean
    ''' <summary>
    ''' Each entry's value equals its key, so adding a name already present would throw; every add
    ''' path here checks Contains or removes the name first.
    ''' </summary>
    Private mvarFilenames As New Collection

    Public Sub ClearFiles()
        mvarFilenames.Clear()
    End Sub

    ''' <summary>
    ''' Resets identity and contents but leaves Rating and the VirtualFilled flag as they were, so a
    ''' playlist that has already been filled once will not refill on enumeration after this.
    ''' </summary>
    Public Sub Clear()
        mvarFilenames.Clear()
        mvarID = -1
        mvarIsVirtual = False
        mvarVirtualFolder = ""
        mvarTitle = ""
        mvarSortOrder = 0
    End Sub

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal vNewValue As Integer)
            mvarID = vNewValue
        End Set
    End Property

    Public Property Title() As String
        Get
            Return mvarTitle
        End Get
        Set(ByVal vNewValue As String)
            mvarTitle = vNewValue
        End Set
    End Property

    Public Property VirtualFolder() As String
        Get
            Return mvarVirtualFolder
        End Get
        Set(ByVal vNewValue As String)
            mvarVirtualFolder = vNewValue
        End Set
    End Property

    Public Property IsVirtual() As Boolean
        Get
            Return mvarIsVirtual
        End Get
        Set(ByVal vNewValue As Boolean)
            mvarIsVirtual = vNewValue
        End Set
    End Property

    Public Property SortOrder() As Integer
        Get
            Return mvarSortOrder
        End Get
        Set(ByVal vNewValue As Integer)
            mvarSortOrder = vNewValue
        End Set
    End Property

    Public Property Rating() As Integer
        Get
            Return mvarRating
        End Get
        Set(ByVal vNewValue As Integer)
            mvarRating = vNewValue
        End Set
    End Property

    ''' <summary>
    ''' Counts only what is loaded and does not call CheckVirtual, so a virtual playlist not yet
    ''' enumerated can report 0.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarFilenames.Count
        End Get
    End Property

    ''' <summary>
    ''' Hands out the collection this class edits, so callers' changes show up here and skip
    ''' StripMusicFolder.
    ''' </summary>
    Public ReadOnly Property Filenames() As Collection
        Get
            Return mvarFilenames
        End Get
    End Property

    Public ReadOnly Property FullyScannedSinceStartup() As Boolean
        Get
            Return mvarFullyScannedSinceStartup
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the key was found; for an absent name the function ends without a
    ''' Return and yields False.
    ''' </summary>
    Public Function RemoveFile(ByVal Filename As String) As Boolean
        Filename = StripMusicFolder(Filename)

        If mvarFilenames.Contains(Filename) Then
            mvarFilenames.Remove(Filename)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removing an existing key first means re-adding a name moves it to the end instead of raising
    ''' a duplicate-key error.
    ''' </summary>
    Public Sub AddFile(ByVal Filename As String)
        Filename = StripMusicFolder(Filename)

        If mvarFilenames.Contains(Filename) Then
            mvarFilenames.Remove(Filename)
        End If
        mvarFilenames.Add(Filename, Filename)
    End Sub

    ''' <summary>
    ''' The new entry goes before the entry keyed by BeforeFilename, stripped as the keys are. If no
    ''' such key exists, the entry goes to the end.
    ''' </summary>
    Public Sub InsertFile(ByVal Filename As String, ByVal BeforeFilename As String)
        Try

            Filename = StripMusicFolder(Filename)
            BeforeFilename = StripMusicFolder(BeforeFilename)

            ' Because the entry is removed before the lookup, inserting a name before itself finds
            ' no key and appends it at the end.
            If mvarFilenames.Contains(Filename) Then
                mvarFilenames.Remove(Filename)
            End If
            If mvarFilenames.Contains(BeforeFilename) Then
                mvarFilenames.Add(Filename, Filename, BeforeFilename)
            Else
                mvarFilenames.Add(Filename, Filename)
            End If

        Catch ex As Exception
            ' Errors are logged, and the list stays as it was at the point of failure.
            SJVars.clsShared.cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Public Function ContainsFile(ByVal Filename As String) As Boolean
        Filename = StripMusicFolder(Filename)

        Return mvarFilenames.Contains(Filename)
    End Function

    Public Function DataAsXML() As String
        Try
            Dim sb As New Text.StringBuilder

            sb.Append(vbTab & "<Playlist>" & vbNewLine)

            Dim s As String
            s = vbTab & vbTab & SJVars.clsShared.cHtml.EncloseCData(mvarTitle, "<Title>", "</Title>")
            sb.AppendLine(s)

            s = vbTab & vbTab & SJVars.clsShared.cHtml.EncloseBool(mvarIsVirtual, "<IsVirtual>", "</IsVirtual>")
            sb.AppendLine(s)

            s = vbTab & vbTab & SJVars.clsShared.cHtml.EncloseCData(mvarVirtualFolder, "<VirtualFolder>", "</VirtualFolder>")
            sb.AppendLine(s)

            s = vbTab & vbTab & SJVars.clsShared.cHtml.EncloseInt(mvarSortOrder, "<SortOrder>", "</SortOrder>")
            sb.AppendLine(s)

            s = vbTab & vbTab & SJVars.clsShared.cHtml.EncloseInt(mvarRating, "<Rating>", "</Rating>")
            sb.AppendLine(s)

            sb.AppendLine(vbTab & vbTab & "<Filenames>")
            ' Names are stripped again on output, so entries that ReadVirtualFolder added
            ' unstripped are written in stripped form too.
            For Each FilenameThing As String In mvarFilenames
                Dim Filename As String = StripMusicFolder(FilenameThing)

                Filename = SJVars.clsShared.cHtml.Enclose(Filename, "<File>", "</File>")
                sb.AppendLine(vbTab & vbTab & vbTab & Filename)
            Next
            sb.AppendLine(vbTab & vbTab & "</Filenames>")

            sb.AppendLine(vbTab & "</Playlist>")

            Return sb.ToString
        Catch ex As Exception
            SJVars.clsShared.cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod())
            ' On failure returns an empty string, so the caller appends nothing for this playlist.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' ID is not read here; the caller assigns one. Fields are set in order, so a failure part way
    ''' leaves the earlier fields updated and returns False.
    ''' </summary>
    Public Function CreateFromXML(ByVal XMLData As String) As Boolean
        On Error GoTo L0

        CreateFromXML = True
        mvarTitle = SJVars.clsShared.cHtml.ExtractCData(XMLData, "<Title>", "</Title>")

        mvarSortOrder = SJVars.clsShared.cHtml.ExtractInt(XMLData, "<SortOrder>", "</SortOrder>")
        mvarRating = SJVars.clsShared.cHtml.ExtractInt(XMLData, "<Rating>", "</Rating>")
        mvarIsVirtual = SJVars.clsShared.cHtml.ExtractBool(XMLData, "<IsVirtual>", "</IsVirtual>")
        mvarVirtualFolder = SJVars.clsShared.cHtml.ExtractCData(XMLData, "<VirtualFolder>", "</VirtualFolder>")

        Dim NewFilename As String
        Dim fileData(0) As String

        ' Existing entries are kept. Names from the XML are appended, skipping blanks and any
        ' already present.
        If SJVars.clsShared.cHtml.ExtractXMLArray(XMLData, "<Filenames>", "</Filenames>", "</File>", fileData) Then
            For Each str As String In fileData
                NewFilename = SJVars.clsShared.cHtml.ExtractBetweenTags(str, "<File>", "</File>")
                NewFilename = StripMusicFolder(NewFilename)
                If Trim(NewFilename) <> "" Then
                    If Not mvarFilenames.Contains(NewFilename) Then
                        mvarFilenames.Add(NewFilename, NewFilename)
                    End If
                End If
            Next str
        End If

        ' A virtual playlist's saved file list is discarded here and rebuilt from its folder.
        If IsVirtual Then
            Rescan()
        End If
        Exit Function

L0:
        CreateFromXML = False
        SJVars.clsShared.cLog.AddAction(Err(), Reflection.MethodBase.GetCurrentMethod())

    End Function

    ''' <summary>
    ''' Refills whether or not CheckVirtual has already run, and leaves VirtualFilled unchanged.
    ''' </summary>
    Public Sub Rescan()
        mvarFilenames.Clear()

        ReadVirtualFolder()
    End Sub

    Private Function ReadVirtualFolder() As Boolean
        Dim s As String
        Dim colFiles As Collection

        ' An empty folder setting or a folder that does not exist leaves the list unchanged.
        If mvarVirtualFolder <> "" Then
            If SJVars.clsShared.cFile.FolderExists(mvarVirtualFolder) Then
                colFiles = New Collection

                ' The Recursive setting picks a scan of subfolders or of the top folder only; both
                ' use the same extension list.
                If SJVars.clsShared.cSettings.sGet("Recursive", True) Then
                    SJVars.clsShared.cFile.FillFilesRecursed(mvarVirtualFolder, "*.mp3;*.mid;*.wav;*.ogg;*.wma;*.flac", colFiles)
                Else
                    SJVars.clsShared.cFile.FillFiles(mvarVirtualFolder, "*.mp3;*.mid;*.wav;*.ogg;*.wma;*.flac", colFiles)
                End If

                For Each s In colFiles
                    ' Names are joined to the folder path unless the folder is MusicFolder, and
                    ' entries added here are not passed through StripMusicFolder.
                    If mvarVirtualFolder <> MusicFolder Then
                        s = IO.Path.Combine(mvarVirtualFolder, s)
                    End If
                    If Not mvarFilenames.Contains(s) Then
                        mvarFilenames.Add(s, s)
                    End If
                Next s
                colFiles.Clear()
            End If
        End If
    End Function

    ''' <summary>
    ''' Enumeration is what triggers the lazy fill for a virtual playlist.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        CheckVirtual()

        Return mvarFilenames.GetEnumerator
    End Function

    Private VirtualFilled As Boolean
    ''' <summary>
    ''' VirtualFilled is set once and never reset in this class, so this path reads the folder at
    ''' most once; Rescan is the way to pick up later changes.
    ''' </summary>
    Public Sub CheckVirtual()
        If mvarIsVirtual Then
            If Not VirtualFilled Then
                ReadVirtualFolder()
                VirtualFilled = True
            End If
        End If
    End Sub
End Class
