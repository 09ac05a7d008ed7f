''' <summary>
''' Keeps all playlists in one collection keyed by the ID as a string, plus a separate rating table
''' keyed by bare file name, and saves both to one XML file. Load clears both tables and parses each
''' playlist block through clsPlaylist.CreateFromXML, giving each a fresh random ID. If no playlists
''' are found it adds a virtual "All tracks" playlist, then reads the ratings; Save writes the same
''' layout back. Position in the collection is the enumeration order. Sort, MovePLAfter and
''' MovePLBefore bring the SortOrder numbers into line with it. Renames go through DoRename, so
''' playlist entries and ratings follow the new name.
''' </summary>
Public Class clsPlaylists
    Implements IEnumerable

    Private colPL As New Collection
    ''' <summary>
    ''' Values are Integer ratings and keys are file names without folders, so two files with the
    ''' same name in different folders share one rating.
    ''' </summary>
    Private colRatings As New Collection
    Private mvarXMLFileWithPath As String = ""

    Public ReadOnly Property PlaylistFile() As String
        Get
            Return mvarXMLFileWithPath
        End Get
    End Property

    ''' <summary>
    ''' The integer ID is turned into its string form so that indexing the Collection looks it up by
    ''' key; an Integer index would be read as a 1-based position.
    ''' </summary>
    Default Public ReadOnly Property PlayListByID(ByVal ID As Integer) As clsPlaylist
        Get
            Dim sID As String = ID

            If colPL.Contains(sID) Then
                Return colPL(sID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property PlayListByIndex(ByVal Index As Integer) As clsPlaylist
        Get
            ' Positions are 1-based. Out of range, it logs and returns a new empty playlist rather
            ' than Nothing, so callers get an object with ID 0 and no files.
            If Index <= 0 Or Index > colPL.Count Then
                Dim cPL As New clsPlaylist
                SJVars.clsShared.cLog.AddAction("Playlist index " & Index & " out of range in PlayListByIndex")
                Return cPL
            End If
            Return colPL(Index)
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when no rating is stored for that file name.
    ''' </summary>
    Public ReadOnly Property RatingByFilename(ByVal Filename As String) As Integer
        Get
            Filename = SJVars.clsShared.cFile.FileOnly(Filename)

            If colRatings.Contains(Filename) Then
                Return colRatings(Filename)
            Else
                Return 0
            End If
        End Get
    End Property

    Public Sub SetRating(ByVal Filename As String, ByVal Rating As Integer)
        Filename = SJVars.clsShared.cFile.FileOnly(Filename)

        ' Collection.Add throws on a duplicate key, so any old rating is removed first.
        RemoveRating(Filename)
        colRatings.Add(Rating, Filename)
    End Sub

    Public Sub RemoveRating(ByVal Filename As String)
        Filename = SJVars.clsShared.cFile.FileOnly(Filename)

        If colRatings.Contains(Filename) Then
            colRatings.Remove(Filename)
        End If
    End Sub

    Public Function AddPL(ByRef cPL As clsPlaylist) As Boolean
        Dim key As String

        AddPL = False

        Try
            ' The ID becomes the string key, so adding a playlist whose ID is already present
            ' replaces that entry.
            key = cPL.ID
            If colPL.Contains(key) Then
                colPL.Remove(key)
            End If
            ' A SortOrder of 0 or less becomes one past the count after any replacement, or past
            ' the highest SortOrder held, so the playlist sorts last. With three other playlists
            ' numbered 0 to 2 it becomes 4.
            If cPL.SortOrder <= 0 Then
                cPL.SortOrder = colPL.Count + 1
                For Each cOther As clsPlaylist In colPL
                    If cOther.SortOrder >= cPL.SortOrder Then cPL.SortOrder = cOther.SortOrder + 1
                Next
            End If
            colPL.Add(cPL, key)
            AddPL = True
        Catch ex As Exception
            ' Any failure, including a Nothing argument, returns False without logging.
            AddPL = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when the ID is not present; it returns False only if the removal throws.
    ''' </summary>
    Public Function RemovePL(ByVal ID As String) As Boolean
        RemovePL = False

        Try
            If colPL.Contains(ID) Then
                colPL.Remove(ID)
            End If
            RemovePL = True
        Catch ex As Exception
            RemovePL = False
        End Try
    End Function

    Public Function Count() As Integer
        Return colPL.Count
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return colPL.GetEnumerator
    End Function

    ''' <summary>
    ''' Uses the remembered path, or the default file under DATAPATH when none is set.
    ''' </summary>
    Public Function Load() As Boolean
        GenerateFilename()
        Load = Load(mvarXMLFileWithPath)
    End Function

    Public Function Load(ByVal PlaylistXMLFile As String) As Boolean
        Try
            ' Both tables are emptied before reading, so a read that fails leaves them empty or
            ' partly filled.
            colPL.Clear()
            colRatings.Clear()

            mvarXMLFileWithPath = PlaylistXMLFile

            Dim sData As String = ""
            SJVars.clsShared.cFile.ReadTextFile(PlaylistXMLFile, sData)

            Dim cPL As clsPlaylist
            Dim intRating As Integer
            Dim sFilename As String

            ' The text is split on the closing tag, case-insensitively, so each piece holding an
            ' opening tag is one playlist block; the trailing piece after the last block has none
            ' and is skipped.
            For Each s As String In Split(SJVars.clsShared.cHtml.ExtractBetweenTags(sData, "<Playlists>", "</Playlists>"), _
                                    "</Playlist>", , vbTextCompare)

                If s.Contains("<Playlist>") Then
                    cPL = New clsPlaylist
                    cPL.CreateFromXML(s)
                    ' IDs are not stored in the file, so each load gives fresh random IDs, and IDs
                    ' from a previous load do not carry over.
                    cPL.ID = RandomIDCode()
                    colPL.Add(cPL, cPL.ID)
                End If
            Next

            If colPL.Count = 0 Then
                'If we haven't loaded any playlists (i.e. haven't found a
                ' playlists file), create default playlist
                AddPrimaryPlaylist()
            End If

            'Bring in ratings too
            For Each s As String In Split(SJVars.clsShared.cHtml.ExtractBetweenTags(sData, "<Ratings>", "</Ratings>"), _
                                    "</Rating>", , vbTextCompare)

                If s.Contains("<Rating>") Then
                    ' A duplicate file name among the ratings makes Add throw. That ends loading
                    ' there and returns False, with the playlists already loaded.
                    intRating = SJVars.clsShared.cHtml.ExtractInt(s, "Score")
                    sFilename = SJVars.clsShared.cHtml.Extract(s, "Filename")
                    colRatings.Add(intRating, sFilename)
                End If
            Next

            Return True
        Catch ex As Exception

        End Try
    End Function

    Public Function Save(ByVal PlaylistXMLFile As String) As Boolean
        Dim cList As clsPlaylist
        Try
            mvarXMLFileWithPath = PlaylistXMLFile

            Dim sb As New Text.StringBuilder

            sb.AppendLine("<Playlists>")
            For Each cList In colPL
                ' Playlists with an ID below 1 are left out of the file.
                If cList.ID >= 1 Then
                    sb.AppendLine(cList.DataAsXML)
                End If
            Next
            sb.AppendLine("</Playlists>")

            'Save ratings too
            sb.AppendLine("<Ratings>")
            Dim intRating As Integer
            Dim sFilename As String
            ' Ratings are read by 1-based position, and GetKey supplies each entry's file name
            ' key.
            For i As Integer = 1 To colRatings.Count
                intRating = colRatings(i)
                sFilename = SJVars.clsShared.cCol.GetKey(colRatings, i)

                sb.AppendLine("<Rating>")
                sb.AppendLine(SJVars.clsShared.cHtml.EncloseInt(intRating, "Score"))
                sb.AppendLine(SJVars.clsShared.cHtml.Enclose(sFilename, "Filename"))
                sb.AppendLine("</Rating>")
            Next
            sb.AppendLine("</Ratings>")

            SJVars.clsShared.cFile.WriteTextFile(mvarXMLFileWithPath, sb.ToString, False)

            ' True means the write call returned without throwing; its own result is not checked
            ' here.
            Return True

        Catch ex As Exception

        End Try
    End Function

    Public Function Save() As Boolean
        GenerateFilename()
        Save = Save(mvarXMLFileWithPath)
    End Function

    Public Function RandomIDCode() As Integer
        Dim CurrentCode As Integer

        Do
            ' Rnd is below 1, so CInt gives 0 to 32000 and the code runs from 1 to 32001. The loop
            ' retries until the value is not already a key.
            CurrentCode = CInt(Rnd() * 32000) + 1
        Loop Until Not (colPL.Contains(CurrentCode))

        RandomIDCode = CurrentCode
    End Function

    Private Sub GenerateFilename()
        If mvarXMLFileWithPath = "" Then
            mvarXMLFileWithPath = IO.Path.Combine(DATAPATH, "Playlist.xml")
        End If
    End Sub

    ''' <summary>
    ''' Ratings are kept. Clearing the path makes the next Load() or Save() use the default file.
    ''' </summary>
    Public Sub Clear()
        colPL.Clear()
        mvarXMLFileWithPath = ""
    End Sub

    ''' <summary>
    ''' Adds straight to the collection, bypassing AddPL, so SortOrder 0 is kept and this playlist
    ''' sorts first; Add throws if key "1" is already present.
    ''' </summary>
    Public Sub AddPrimaryPlaylist()

        'Add default playlist
        Dim cPL As New clsPlaylist
        cPL.Title = "All tracks"
        cPL.ID = 1
        cPL.SortOrder = 0
        cPL.IsVirtual = True
        cPL.VirtualFolder = SJVars.clsShared.cSettings.sGet("MusicPath", DATAPATH)
        colPL.Add(cPL, cPL.ID)
    End Sub

    Public Sub WriteAllToM3U(ByVal DestFolder As String)
        Dim sDestFile As String
        For Each cPL As clsPlaylist In colPL
            ' Filenames does not trigger the virtual fill, so a virtual playlist may have no
            ' entries here and get no file. Two titles that clean to the same name write to the
            ' same file.
            If cPL.Filenames.Count > 0 Then
                sDestFile = IO.Path.Combine(DestFolder, SJVars.clsShared.cFile.StripBadFileChar(cPL.Title)) & ".m3u"
                CreateM3U(sDestFile, cPL.Filenames)
            End If
        Next
    End Sub

    Public Function CreateM3U(ByVal Filename As String, ByRef colFilesWithPaths As Collection) As Boolean
        Dim s As New Text.StringBuilder
        ' Each entry is an #EXTINF line carrying the file name without folder or extension,
        ' followed by the path as stored.
        s.AppendLine("#EXTM3U")
        For Each sFile As String In colFilesWithPaths
            s.AppendLine("#EXTINF:" & SJVars.clsShared.cFile.FileWithoutExt(SJVars.clsShared.cFile.FileOnly(sFile)))
            s.AppendLine(sFile)
        Next

        ' Returns True only when the write succeeds; otherwise it logs and returns False.
        If Not SJVars.clsShared.cFile.WriteTextFile(Filename, s.ToString) Then
            SJVars.clsShared.cLog.AddAction("Error writing " & Filename)
        Else
            Return True
        End If
    End Function

    Public Function MovePLAfter(ByVal SourceID As Integer, ByVal DestID As Integer) As Boolean
        Dim sSourceID As String = SourceID
        Dim sDestID As String = DestID

        'Moves source ID to be after DestID
        Sort()
        Dim sortNo As Integer = 0
        If colPL.Contains(sSourceID) And colPL.Contains(sDestID) Then
            Dim cPL As clsPlaylist
            cPL = Me.PlayListByID(sSourceID)
            RemovePL(sSourceID)
            ' The fourth argument of Add places the entry after the one keyed sDestID.
            colPL.Add(cPL, cPL.ID, , sDestID)

            'Give fresh sort order nos after resort
            For Each cPL2 As clsPlaylist In colPL
                cPL2.SortOrder = sortNo
                sortNo += 1
            Next cPL2
        End If
    End Function

    Public Function MovePLBefore(ByVal SourceID As Integer, ByVal DestID As Integer) As Boolean
        Dim sSourceID As String = SourceID
        Dim sDestID As String = DestID

        'Moves source ID to be before DestID
        If colPL.Contains(sSourceID) And colPL.Contains(sDestID) Then

            ' Only the numbers change here; the collection order stays as it is until Sort is next
            ' run.
            Dim destOrder As Integer = Me.PlayListByID(sDestID).SortOrder

            Me.PlayListByID(sSourceID).SortOrder = destOrder - 1

            'Give fresh sort order nos after resort
            Dim SortOrder As Integer = -1
            ' Walks in collection order and bumps any SortOrder equal to the one before it. Each
            ' bump feeds the next comparison, so 0, 1, 1, 2 becomes 0, 1, 2, 3.
            For Each cPL As clsPlaylist In colPL
                If cPL.SortOrder = SortOrder Then
                    cPL.SortOrder = SortOrder + 1
                End If

                SortOrder = cPL.SortOrder
            Next cPL

        End If
    End Function

    ''' <summary>
    ''' Each pass moves up one position any playlist whose SortOrder is lower than the previous
    ''' one's, and passes repeat until one finds nothing out of order. With orders 0, 2, 1, the
    ''' first pass moves the third before the second, giving 0, 1, 2, and the second pass finds
    ''' nothing to move.
    ''' </summary>
    Public Sub Sort()

        'Causes pl with new sort order to be moved up next time through
        Dim cPL As clsPlaylist
        Dim LastSortOrder As Integer = -1    'Whatever the first one is!
        Dim sortedOK As Boolean
        Dim startpos As Integer = 1
        Do
            'ASSUMPTION: Already mostly sorted
            sortedOK = True
            LastSortOrder = -1
            For i As Integer = startpos To colPL.Count
                cPL = colPL(i)
                If cPL.SortOrder < LastSortOrder Then
                    'Not sorted - move up
                    sortedOK = False
                    colPL.Remove(i)
                    ' Adding with a before index of i - 1 puts the playlist one place earlier,
                    ' under the same key taken from its ID.
                    colPL.Add(cPL, cPL.ID, i - 1)
                End If
                LastSortOrder = cPL.SortOrder
            Next

        Loop Until sortedOK
    End Sub

    Public Sub DoRename(ByVal OldFilename As String, ByVal NewFilename As String)
        Dim intRating As Integer

        For Each cPL As clsPlaylist In colPL
            ' Re-adding puts the new name at the end of each playlist, so its old position there
            ' is not kept.
            If cPL.RemoveFile(OldFilename) Then
                'If it hasn't been added to corresponding playlists yet, 
                ' record it against the NEW file name
                cPL.AddFile(NewFilename)
            End If
        Next cPL

        'Also amend ratings file
        intRating = RatingByFilename(OldFilename)
        ' The rating is read under the old name before removal and moved only if it is above 0;
        ' errors here are dropped silently.
        Try
            RemoveRating(OldFilename)
            If intRating > 0 Then
                SetRating(SJVars.clsShared.cFile.FileOnly(NewFilename), intRating)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
