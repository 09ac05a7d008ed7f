<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMini
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTrack = New System.Windows.Forms.Label()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdRestore = New System.Windows.Forms.Button()
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = My.Resources.Resources.BigPrev
        Me.cmdPrev.Location = New System.Drawing.Point(4, 30)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(30, 30)
        Me.cmdPrev.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmdPrev, "Previous track")
        '
        'cmdPlay
        '
        Me.cmdPlay.Image = My.Resources.Resources.BigPlay
        Me.cmdPlay.Location = New System.Drawing.Point(36, 30)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(30, 30)
        Me.cmdPlay.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmdPlay, "Play")
        '
        'cmdPause
        '
        Me.cmdPause.Image = My.Resources.Resources.BigPause
        Me.cmdPause.Location = New System.Drawing.Point(68, 30)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(30, 30)
        Me.cmdPause.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdPause, "Pause")
        '
        'cmdStop
        '
        Me.cmdStop.Image = My.Resources.Resources.BigStop
        Me.cmdStop.Location = New System.Drawing.Point(100, 30)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(30, 30)
        Me.cmdStop.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stop")
        '
        'cmdNext
        '
        Me.cmdNext.Image = My.Resources.Resources.BigNext
        Me.cmdNext.Location = New System.Drawing.Point(132, 30)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(30, 30)
        Me.cmdNext.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdNext, "Next track")
        '
        'cmdRestore
        '
        Me.cmdRestore.Image = My.Resources.Resources.BigShowlist
        Me.cmdRestore.Location = New System.Drawing.Point(164, 30)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(30, 30)
        Me.cmdRestore.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdRestore, "Back to the full window")
        Me.SuspendLayout()
        '
        'lblTrack
        '
        Me.lblTrack.AutoEllipsis = True
        Me.lblTrack.Location = New System.Drawing.Point(4, 4)
        Me.lblTrack.Name = "lblTrack"
        Me.lblTrack.Size = New System.Drawing.Size(188, 22)
        '
        'frmMini
        '
        Me.ClientSize = New System.Drawing.Size(196, 64)
        Me.Controls.Add(Me.lblTrack)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdPlay)
        Me.Controls.Add(Me.cmdPause)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdRestore)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMini"
        Me.ShowInTaskbar = False
        Me.Text = "yPlay2"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTrack As System.Windows.Forms.Label
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
End Class
