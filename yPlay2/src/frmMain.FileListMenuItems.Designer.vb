Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents tsmMoveToMusic As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmRenameFile As ToolStripMenuItem
    Public WithEvents tsmOpenFile As ToolStripMenuItem
    Public WithEvents tsmClearList As ToolStripMenuItem
    Public WithEvents tsmClearAndAdd As ToolStripMenuItem
    Public WithEvents ToolStripSeparator3 As ToolStripSeparator
    Public WithEvents tsmMakeM3U As ToolStripMenuItem
    Public WithEvents tsmRandomise As ToolStripMenuItem
End Class
