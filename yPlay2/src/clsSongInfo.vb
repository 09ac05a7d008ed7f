' Holds one song's tags and file facts and turns them into or out of an ITEM block of tagged text.
' The text encoding and decoding go through the cHTML helpers. DataAsXML and CreateFromXML use the
' same tag pairs, so any tag changed in one must change in the other. Valid treats a song as
' usable only when its duration is positive.
Imports SJVars
Imports System.Text

Public Class clsSongInfo
    Public ModDate As DateTime
    Public Duration As Double
    Public Bitrate As Integer
    Public isVBR As Boolean
    Public Album As String = ""
    Public Artist As String = ""
    Public Title As String = ""
    Public Track As String = ""
    Public Filename As String = ""
    Public Rating As Integer
    Public FileSize As Long
    Public FileDate As DateTime

    Function DataAsXML() As String
        On Error GoTo ErrorHandler
        Dim sx As String
        Dim sb As New StringBuilder
        ' Title, Album and Track are written only when non-empty, and VBR only when true; Artist,
        ' Filename and the numeric and date fields are always written.
        With Me
            sb.Append(vbTab & "<ITEM>" & vbNewLine)
            If (.Title <> "") Then
                sx = vbTab & vbTab & cHTML.EncloseCData(.Title.ToString, "<Title>", "</Title>")
                sb.AppendLine(sx)
            End If
            If (.Album <> "") Then
                sx = vbTab & vbTab & cHTML.EncloseCData(.Album.ToString, "<Album>", "</Album>")
                sb.AppendLine(sx)
            End If
            sx = vbTab & vbTab & cHTML.EncloseCData(.Artist.ToString, "<Artist>", "</Artist>")
            sb.AppendLine(sx)
            sx = vbTab & vbTab & cHTML.EncloseCData(.Filename.ToString, "<Filename>", "</Filename>")
            sb.AppendLine(sx)
            If (.Track <> "") Then
                sx = vbTab & vbTab & cHTML.EncloseCData(.Track.ToString, "<Track>", "</Track>")
                sb.AppendLine(sx)
            End If
            sx = vbTab & vbTab & cHTML.EncloseDate(.ModDate, "<ModDate>", "</ModDate>")
            sb.AppendLine(sx)
            sx = vbTab & vbTab & cHTML.EncloseFloat(.Duration, "<Duration>", "</Duration>")
            sb.AppendLine(sx)
            ' The closing tag differs in case from the opening tag; CreateFromXML reads with the
            ' same pair, so the two must match.
            sx = vbTab & vbTab & cHTML.EncloseInt(.Bitrate, "<Bitrate>", "</BitRate>")
            sb.AppendLine(sx)
            sx = vbTab & vbTab & cHTML.EncloseInt(.Rating, "<Rating>", "</Rating>")
            sb.AppendLine(sx)
            sx = vbTab & vbTab & cHTML.EncloseDate(.FileDate, "<FileDate>", "</FileDate>")
            sb.AppendLine(sx)
            sx = vbTab & vbTab & cHTML.EncloseInt(.FileSize, "<FileSize>", "</FileSize>")
            sb.AppendLine(sx)
            If (.isVBR) Then
                sx = vbTab & vbTab & cHTML.EncloseBool(.isVBR, "<VBR>", "</VBR>")
                sb.AppendLine(sx)
            End If
            sb.AppendLine(vbTab & "</ITEM>")
        End With

        DataAsXML = sb.ToString

        Exit Function
ErrorHandler:
        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)
        ' Resume Next continues after the failing statement, so the result may lack the field that
        ' failed.
        Resume Next
    End Function

    Function CreateFromXML(XMLData As String) As Boolean
        Dim ret As Boolean = False
        ' Fields are assigned in order, so if an extraction throws, the fields before it keep
        ' their new values and False is returned.
        Try
            Me.Filename = cHTML.ExtractCData(XMLData, "<Filename>", "</Filename>")
            Me.Title = cHTML.ExtractCData(XMLData, "<Title>", "</Title>")
            Me.Album = cHTML.ExtractCData(XMLData, "<Album>", "</Album>")
            Me.Artist = cHTML.ExtractCData(XMLData, "<Artist>", "</Artist>")
            Me.Track = cHTML.ExtractCData(XMLData, "<Track>", "</Track>")
            Me.ModDate = cHTML.ExtractDate(XMLData, "<ModDate>", "</ModDate>")
            Me.FileDate = cHTML.ExtractDate(XMLData, "<FileDate>", "</FileDate>")
            Me.FileSize = cHTML.ExtractInt(XMLData, "<FileSize>", "</FileSize>")
            Me.Duration = cHTML.ExtractFloat(XMLData, "<Duration>", "</Duration>")
            Me.Bitrate = cHTML.ExtractInt(XMLData, "<Bitrate>", "</BitRate>")
            Me.Rating = cHTML.ExtractInt(XMLData, "<Rating>", "</Rating>")
            ' Any nonzero extracted value counts as variable bitrate.
            Me.isVBR = (cHTML.ExtractInt(XMLData, "<VBR>", "</VBR>") <> 0)
            ret = True
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Return ret
    End Function

    Function Valid() As Boolean
        Dim ret As Boolean

        ' A Duration of 0 or below, such as an unread file, makes the song invalid.
        If (Duration > 0) Then
            ret = True
        Else
            ret = False
        End If

        Return ret
    End Function
End Class
