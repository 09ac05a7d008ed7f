' Stand-in for the Lorbeto library: clsSettings, a name/value store kept in a text file, and
' frmUpdater, the update checker, which would ask a server and here never reaches a network.
Imports System.IO

Namespace Lorbeto

    Public Class clsSettings
        Private ReadOnly colValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mLog As SJVars.clsLog

        Public Sub New(ByVal Logger As SJVars.clsLog)
            mLog = Logger
        End Sub

        ''' <summary>
        ''' Replaces what is held with the file's settings, one name and its value a line, split by a tab.
        ''' </summary>
        Public Sub LoadSettings(ByVal Filename As String)
            colValues.Clear()
            If Not File.Exists(Filename) Then Exit Sub
            For Each sLine As String In File.ReadAllLines(Filename)
                Dim p As Integer = sLine.IndexOf(vbTab)
                If p > 0 Then colValues(sLine.Substring(0, p)) = sLine.Substring(p + 1)
            Next
        End Sub

        Public Sub SaveSettings(ByVal Filename As String)
            Try
                File.WriteAllLines(Filename, colValues.Select(Function(kv) kv.Key & vbTab & kv.Value))
            Catch ex As Exception
                mLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
            End Try
        End Sub

        ''' <summary>
        ''' The stored text, or DefaultValue when the name has none.
        ''' </summary>
        Public Function sGet(ByVal Name As String, ByVal DefaultValue As Object) As Object
            Dim s As String = Nothing
            If colValues.TryGetValue(Name, s) Then Return s
            Return DefaultValue
        End Function

        Public Sub sSet(ByVal Name As String, ByVal Value As Object)
            colValues(Name) = CStr(Value)
        End Sub

        Public Sub DeleteSettingByName(ByVal Name As String)
            colValues.Remove(Name)
        End Sub
    End Class

    Public Class frmUpdater
        Inherits Form

        ''' <summary>
        ''' No update server can be reached here: nothing newer is ever found.
        ''' </summary>
        Public Function CheckForUpdate(ByVal ProgramName As String, ByVal CurrentVersion As String) As Boolean
            Return False
        End Function
    End Class

End Namespace
