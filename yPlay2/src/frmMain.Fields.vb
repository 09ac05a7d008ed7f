' Declares the main form's designer controls and the private state its other partial parts share:
' paths for the running, preloaded and current file, a cache object, playlist objects, the
' unfiltered and filtered file collections, and two highlight rectangles. The constructor builds
' the controls through InitializeComponent, and Dispose releases the designer's component
' container before the base form cleans up.
Imports System.ComponentModel

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public WithEvents playTimer As System.Windows.Forms.Timer
    Public WithEvents TimerFilter As System.Windows.Forms.Timer
    Public WithEvents txtFilter As System.Windows.Forms.TextBox
    Public WithEvents _ListFiles_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListFiles_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListFiles_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListFiles_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Public WithEvents ListFiles As System.Windows.Forms.ListView
    Public WithEvents PicVol As System.Windows.Forms.PictureBox
    Public WithEvents lblNewPos As System.Windows.Forms.Label
    Public WithEvents lblTimer As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _ListPL_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListPL_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents ListPL As System.Windows.Forms.ListView
    Public WithEvents _ListPlaying_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListPlaying_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ListPlaying_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents lblFilter As System.Windows.Forms.Label
    Public WithEvents imgAbout As System.Windows.Forms.PictureBox

    Private Runnerfile As String = ""
    Private PreloadFile As String = ""
    Private CurrentFile As String = ""
    Private cCache As New clsCache 'custom cache object
    Private AllFilesCol As New Collection ' source
    Private FilesCol As New Collection ' files after filtering
    Private cPlaylists As New clsPlaylists
    Private CustomPL As New clsPlaylist
    Private CurrentTrackLabel As String = ""
    ''' <summary>
    ''' Both rectangles start with zero size, so they cover no area until assigned.
    ''' </summary>
    Private HighlightedPL As New Rectangle(0, 0, 0, 0)
    Private HighlightedFile As New Rectangle(0, 0, 0, 0)

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from a finalizer, and
        ' only when the container exists.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last, so contained components are freed before the form releases its
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
