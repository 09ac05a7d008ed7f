''' <summary>
''' Declares the members a record type must provide: identifying, descriptive and tag fields,
''' derived arrays of aliases and tags, note and tag-filter checks, save calls, and conversion of
''' its base fields to and from an XML string.
''' </summary>
Public Interface clsBaseIface

    Property ID As Integer
    Property Title As String
    Property Unused As Boolean
    Property Tags As String
    Property SortOrder As Integer
    Property AKA As String
    Property ImageFile As String
    Property DescText As String
    Property Notes As String
    '' ReadOnly properties
    ReadOnly Property AKAArray As String()
    ReadOnly Property SplitTags As String()

    ''exposed functions
    Function HasNote() As Boolean
    Function PassesTagFilter(TagFilter As String) As Boolean

    Sub TriggerSaveEvent()
    Sub Save()

    Function BaseDataAsXML() As String
    Function BaseCreateFromXML(XMLData As String) As Boolean
    Sub BaseClear()

End Interface
