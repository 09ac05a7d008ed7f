Option Explicit On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Lorbeto

Partial Friend Class frmMain
    Const ProgName As String = "yPlay2"
    Dim RunOnExit As String
#Region "Backgroundworker for loading duration of tracks"
    ''' <summary>
    ''' Being WithEvents, the Handles methods for these workers fire only once an instance is stored
    ''' in this field; a worker kept in a local variable would run without them.
    ''' </summary>
    Friend WithEvents BGDur As New BackgroundWorker
    Friend WithEvents BGTrickle As New BackgroundWorker
    Private MiniMode As Boolean
    Private StopCopy As Boolean
    Private Copying As Boolean
    Private DraggingPL As Boolean
    Private Filling As Boolean
    Private SuppressPLChange As Boolean
#End Region

#Region "Forms"
    Friend WithEvents fFont As frmPickFont
#End Region 'Must be before timers!

#Region "Working variables"
    Private PlayerIsPlaying As Boolean
    Private ExitAfterPlay As Boolean
    Private ShowRemaining As Boolean
    ''' <summary>
    ''' Assigning a new form to any of these WithEvents fields moves its Handles methods to the new
    ''' instance and drops them from the old one.
    ''' </summary>
    Friend WithEvents Mini As frmMini
    Friend WithEvents fSettings As frmSettings
    Friend WithEvents fBM As frmBookmarks
    Friend WithEvents Player As AxWMPLib.AxWindowsMediaPlayer

#End Region

#Region "Player parameters"
    Private Paused As Boolean
    Private Repeat As Boolean
    Private PauseAfter As Boolean
#End Region

#Region "Internal control"
    Private FileListShowing As Boolean
    Private PLShowing As Boolean
    Private StartInSysTray As Boolean
#End Region

#Region "File parameters"
    Private FilterString As String
#End Region

#Region "Custom playlist"
    Private PlayListID As String
    Private mvarEditingPL As Integer
#End Region

#Region "Colours"
    Private ProgressBarColour As Color
    Private VolumeBarColour As Color
    Private TimerTextColour As Color
    Private SetTimerTextColour As Color
    Private ClickPointColour As Color
#End Region

#Region "Controls for reading track info - ID3 etc."
    Private StopReadingSongInfo As Boolean
#End Region

#Region "Volume control stuff"
    Private VolPercent As Short
#End Region

    ' LV Focus
    'Column Sorting
    Private lvwColumnSorter As clsListViewSort

End Class
