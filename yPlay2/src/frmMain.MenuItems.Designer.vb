Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents TimerUpdate As System.Windows.Forms.Timer
    Public WithEvents tsmRescan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmRenamePL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmAssociateWithFolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmChangeFolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmyPlay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsmShow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmPlay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmPlayNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmPause As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmAddTo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmRemoveFromList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmCopyFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmMoveToJunk As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmDeleteFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsmSetFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsmQuit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmSetBookmark As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmNextBookmark As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsmListBookmarks As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ListPlaying As System.Windows.Forms.ListView

End Class
