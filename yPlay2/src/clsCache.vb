' Keeps song info records in a Collection keyed by the filename returned by StripMusicFolder, so
' full and shortened paths reach the same entry. Add replaces any existing entry, and Item returns
' a blank record on a miss. Save writes the entries as XML to a file under DATAPATH. Load clears
' the cache and rebuilds it from that file by passing each valid record through Add.
Imports SJVars.clsShared

Public Class clsCache
    Implements System.Collections.IEnumerable

    Private colCache As Collection
    Const CacheFile As String = "yPlay2Cache.xml"

    Public Sub New()
        colCache = New Collection
    End Sub

    Function Count() As Integer
        Count = colCache.Count
    End Function

    Function Contains(Filename As String) As Boolean
        Filename = StripMusicFolder(Filename)
        Contains = colCache.Contains(Filename)
    End Function

    Sub Remove(Filename As String)
        Dim s As String = StripMusicFolder(Filename)
        If colCache.Contains(s) Then
            colCache.Remove(s)
        End If
    End Sub

    ''' <summary>
    ''' Any old entry is removed first, so a record with zero duration deletes the old entry and
    ''' adds nothing. The record's Filename is overwritten with the shortened key.
    ''' </summary>
    Sub Add(Filename As String, ByRef SongInfo As clsSongInfo)
        Dim s As String = StripMusicFolder(Filename)
        If colCache.Contains(s) Then
            colCache.Remove(s)
        End If
        If SongInfo.Duration > 0 Then
            SongInfo.Filename = s
            colCache.Add(SongInfo, s)
        End If
    End Sub

    Default ReadOnly Property Item(Filename As String) As clsSongInfo
        Get
            Dim s As String = StripMusicFolder(Filename)
            If colCache.Contains(s) Then
                Item = colCache.Item(s)
            Else
                ' On a miss this returns a fresh record, not Nothing, and nothing is added to the
                ' cache.
                Item = New clsSongInfo
            End If
        End Get
    End Property

    Sub Clear()
        colCache.Clear()
    End Sub

    Function Save() As Boolean
        On Error GoTo ErrorHandler

        Save = True
        Dim st As New System.Text.StringBuilder
        st.Append("<YPLAYCACHE>" & vbNewLine)

        Dim ci As clsSongInfo
        Dim s, fwfp As String

        ' Entries whose files no longer exist are left out of the saved file but stay in memory.
        For Each ci In colCache
            fwfp = FileWithFullPath(ci.Filename)
            If cFile.FileExists(fwfp) Then
                st.Append(ci.DataAsXML)
            End If
        Next ci
        st.Append("</YPLAYCACHE>")
        s = st.ToString
        Save = cFile.WriteTextFile(System.IO.Path.Combine(DATAPATH, CacheFile), s, False)
        Exit Function
ErrorHandler:
        cLog.AddAction(Err, System.Reflection.MethodBase.GetCurrentMethod)
        ' Resume Next carries on after the failing statement, so Save returns whatever it was last
        ' set to.
        Resume Next
    End Function

    Function Load() As Boolean
        Dim s As String = ""
        Load = cFile.LoadTextFile(System.IO.Path.Combine(DATAPATH, CacheFile), s, False)
        Dim sArr(1) As String
        ' This runs even when loading failed, which leaves the cache empty.
        Clear()
        cHtml.ExtractXMLArray(s, "<YPLAYCACHE>", "</YPLAYCACHE>", "</ITEM>", sArr)
        Dim i As Integer
        Dim ci As clsSongInfo
        For i = 0 To UBound(sArr)
            ' Chunks without an ITEM tag are skipped, and so are records that are not Valid.
            If InStr(1, sArr(i), "<ITEM>", CompareMethod.Text) > 0 Then
                ci = New clsSongInfo
                ci.CreateFromXML(sArr(i))
                If ci.Valid Then
                    Add(ci.Filename, ci)
                End If
            End If
        Next i
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.colCache.GetEnumerator
    End Function

End Class
