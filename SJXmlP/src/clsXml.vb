Imports System.Globalization

''' <summary>
''' Writes values between tags and reads them back. Every member takes its tags either as a pair,
''' ("&lt;Tag&gt;", "&lt;/Tag&gt;"), or as a bare name, ("Tag"). Numbers and dates are written
''' culture-invariant, and a missing or unreadable value reads back as empty, zero, False or Date.MinValue.
''' </summary>
Public Class clsXml

    Private Shared Sub MakeTags(ByRef StartTag As String, ByRef EndTag As String)
        If EndTag = "" Then
            EndTag = "</" & StartTag & ">"
            StartTag = "<" & StartTag & ">"
        End If
    End Sub

    Public Function Enclose(ByVal Value As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        MakeTags(StartTag, EndTag)
        Return StartTag & Value & EndTag
    End Function

    Public Function EncloseCData(ByVal Value As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return Enclose("<![CDATA[" & Value & "]]>", StartTag, EndTag)
    End Function

    Public Function EncloseInt(ByVal Value As Long, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return Enclose(Value.ToString(CultureInfo.InvariantCulture), StartTag, EndTag)
    End Function

    Public Function EncloseFloat(ByVal Value As Double, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return Enclose(Value.ToString("R", CultureInfo.InvariantCulture), StartTag, EndTag)
    End Function

    Public Function EncloseDate(ByVal Value As Date, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return Enclose(Value.ToString("o", CultureInfo.InvariantCulture), StartTag, EndTag)
    End Function

    ''' <summary>
    ''' Written as 1 or 0, so the value also reads back through ExtractInt.
    ''' </summary>
    Public Function EncloseBool(ByVal Value As Boolean, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return Enclose(If(Value, "1", "0"), StartTag, EndTag)
    End Function

    ''' <summary>
    ''' The text between the first start tag and the end tag after it, or "" when either is missing.
    ''' </summary>
    Public Function ExtractBetweenTags(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        MakeTags(StartTag, EndTag)
        If Data Is Nothing Then Return ""
        Dim p As Integer = Data.IndexOf(StartTag, StringComparison.Ordinal)
        If p < 0 Then Return ""
        p += StartTag.Length
        Dim q As Integer = Data.IndexOf(EndTag, p, StringComparison.Ordinal)
        If q < 0 Then Return ""
        Return Data.Substring(p, q - p)
    End Function

    Public Function Extract(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Return ExtractBetweenTags(Data, StartTag, EndTag).Trim
    End Function

    Public Function ExtractCData(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As String
        Dim s As String = ExtractBetweenTags(Data, StartTag, EndTag)
        If s.StartsWith("<![CDATA[") AndAlso s.EndsWith("]]>") Then
            Return s.Substring(9, s.Length - 12)
        End If
        Return s.Trim
    End Function

    Public Function ExtractInt(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As Long
        Dim ret As Long
        Long.TryParse(Extract(Data, StartTag, EndTag), NumberStyles.Integer, CultureInfo.InvariantCulture, ret)
        Return ret
    End Function

    Public Function ExtractFloat(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As Double
        Dim ret As Double
        Double.TryParse(Extract(Data, StartTag, EndTag), NumberStyles.Float, CultureInfo.InvariantCulture, ret)
        Return ret
    End Function

    Public Function ExtractDate(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As Date
        Dim ret As Date
        Date.TryParse(Extract(Data, StartTag, EndTag), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, ret)
        Return ret
    End Function

    Public Function ExtractBool(ByVal Data As String, ByVal StartTag As String, Optional ByVal EndTag As String = "") As Boolean
        Dim s As String = Extract(Data, StartTag, EndTag)
        Return s.Equals("True", StringComparison.OrdinalIgnoreCase) OrElse Val(s) <> 0
    End Function

    ''' <summary>
    ''' Splits the block between StartTag and EndTag into its items, each ending with ItemEndTag,
    ''' which stays on the item so it can be read with its own tags. False when the block is missing.
    ''' </summary>
    Public Function ExtractXMLArray(ByVal Data As String, ByVal StartTag As String, ByVal EndTag As String, ByVal ItemEndTag As String, ByRef Items() As String) As Boolean
        Dim sBlock As String = ExtractBetweenTags(Data, StartTag, EndTag)
        Dim colItems As New List(Of String)
        Dim p As Integer = 0
        Dim q As Integer = sBlock.IndexOf(ItemEndTag, StringComparison.Ordinal)
        Do While q >= 0
            colItems.Add(sBlock.Substring(p, q + ItemEndTag.Length - p))
            p = q + ItemEndTag.Length
            q = sBlock.IndexOf(ItemEndTag, p, StringComparison.Ordinal)
        Loop
        Items = colItems.ToArray
        Return sBlock <> ""
    End Function

End Class
