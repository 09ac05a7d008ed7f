<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ctxPL As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxFileList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxBookmarks As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents picProgBack As System.Windows.Forms.PictureBox
    Friend WithEvents colfiles As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBitRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents colAlbum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTrack As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmLocateMissing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTrackDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WMP1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents TimerTrickle As System.Windows.Forms.Timer
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPlayPause As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdMinimise As System.Windows.Forms.Button
    Friend WithEvents cmdShowList As System.Windows.Forms.Button
    Friend WithEvents cmdSettings As System.Windows.Forms.Button
    Friend WithEvents cmdPlayList As System.Windows.Forms.Button
    Friend WithEvents NewPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeletePlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportYPlay1PlaylistsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerPlayClicked As System.Windows.Forms.Timer
    Friend WithEvents tsmStopCopying As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAllToM3UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdClearFilter As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindOnYoutubeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RateSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colRating As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRating As System.Windows.Forms.Label
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRenameFromInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameUsingArtistAlbumTrackTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameUsingAlbumTrackArtistTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowUnsortedListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowFileOnDiskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Updater As Lorbeto.frmUpdater
End Class
