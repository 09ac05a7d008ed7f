' Stand-in for the SJVars helper library: the shared file, XML, log, settings, collection and
' mouse helpers that the program imports as SJVars.clsShared. Only the members the program calls.
Imports System.IO
Imports System.Reflection

Namespace SJVars

    Public Module clsShared
        Public cFile As New clsFile
        Public cHtml As New SJXmlP.clsXml
        Public cLog As New clsLog
        Public cSettings As New Lorbeto.clsSettings(cLog)
        Public cCol As New clsCol
        Public cSubs As New clsSubs
    End Module

    Public Class clsFile
        Private Shared ReadOnly Separators() As Char = {"\"c, "/"c}

        Public Function FileExists(ByVal Filename As String) As Boolean
            Return File.Exists(Filename)
        End Function

        Public Function FolderExists(ByVal Folder As String) As Boolean
            Return Directory.Exists(Folder)
        End Function

        Public Function FileOnly(ByVal Filename As String) As String
            Return Filename.Substring(Filename.LastIndexOfAny(Separators) + 1)
        End Function

        Public Function FileWithoutExt(ByVal Filename As String) As String
            Dim p As Integer = Filename.LastIndexOf("."c)
            If p > Filename.LastIndexOfAny(Separators) Then Return Filename.Substring(0, p)
            Return Filename
        End Function

        Public Function Fileroot(ByVal Filename As String) As String
            Return FileWithoutExt(FileOnly(Filename))
        End Function

        ''' <summary>
        ''' Adds the names of the files in Folder that match any of the ";"-separated patterns.
        ''' </summary>
        Public Sub FillFiles(ByVal Folder As String, ByVal Patterns As String, ByVal colFiles As Collection)
            Fill(Folder, Patterns, colFiles, SearchOption.TopDirectoryOnly)
        End Sub

        ''' <summary>
        ''' As FillFiles, through every subfolder too, giving names relative to Folder.
        ''' </summary>
        Public Sub FillFilesRecursed(ByVal Folder As String, ByVal Patterns As String, ByVal colFiles As Collection)
            Fill(Folder, Patterns, colFiles, SearchOption.AllDirectories)
        End Sub

        Private Sub Fill(ByVal Folder As String, ByVal Patterns As String, ByVal colFiles As Collection, ByVal Depth As SearchOption)
            If Not Directory.Exists(Folder) Then Exit Sub
            Dim sRoot As String = Path.GetFullPath(Folder).TrimEnd(Separators)
            For Each sPattern As String In Patterns.Split(";"c)
                For Each sFile As String In Directory.GetFiles(sRoot, sPattern.Trim, Depth).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase)
                    colFiles.Add(sFile.Substring(sRoot.Length + 1))
                Next
            Next
        End Sub

        Public Function LoadTextFile(ByVal Filename As String, ByRef Text As String, Optional ByVal ShowErrors As Boolean = False) As Boolean
            Text = ""
            If Not File.Exists(Filename) Then Return False
            Text = File.ReadAllText(Filename)
            Return True
        End Function

        Public Function ReadTextFile(ByVal Filename As String, ByRef Text As String) As Boolean
            Return LoadTextFile(Filename, Text)
        End Function

        Public Function WriteTextFile(ByVal Filename As String, ByVal Text As String, Optional ByVal Append As Boolean = False) As Boolean
            Try
                If Append Then File.AppendAllText(Filename, Text) Else File.WriteAllText(Filename, Text)
                Return True
            Catch ex As Exception
                cLog.AddAction(ex, MethodBase.GetCurrentMethod)
                Return False
            End Try
        End Function

        Public Function StripBadFileChar(ByVal Filename As String) As String
            For Each c As Char In "\/:*?""<>|"
                Filename = Filename.Replace(c, "")
            Next
            Return Filename
        End Function
    End Class

    ''' <summary>
    ''' Hands every entry on to the project's own log, Logging.cLog.
    ''' </summary>
    Public Class clsLog
        Public Sub AddAction(ByVal Text As String)
            Global.Logging.cLog.AddAction(Text)
        End Sub

        Public Sub AddAction(ByVal Err As ErrObject, ByVal Method As MethodBase)
            AddAction(Err.GetException, Method)
        End Sub

        Public Sub AddAction(ByVal ex As Exception, ByVal Method As MethodBase)
            Global.Logging.cLog.AddAction(ex, Method.Name)
        End Sub
    End Class

    Public Class clsCol
        ''' <summary>
        ''' The key that the Index-th item (from 1) was added under, read from the Collection's own
        ''' list of nodes.
        ''' </summary>
        Public Function GetKey(ByVal col As Collection, ByVal Index As Integer) As String
            Dim node As Object = Field(Field(col, "m_ItemsList"), "m_StartOfList")
            For i As Integer = 2 To Index
                node = Field(node, "m_Next")
            Next
            Return Field(node, "m_Key")
        End Function

        Private Shared Function Field(ByVal Owner As Object, ByVal Name As String) As Object
            Return Owner.GetType.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Owner)
        End Function
    End Class

    Public Class clsSubs
        Public Sub BusyMouse()
            Cursor.Current = Cursors.WaitCursor
        End Sub

        Public Sub NormalMouse()
            Cursor.Current = Cursors.Default
        End Sub
    End Class

End Namespace
