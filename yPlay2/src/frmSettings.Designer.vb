<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.lblMusicPath = New System.Windows.Forms.Label()
        Me.txtMusicPath = New System.Windows.Forms.TextBox()
        Me.chkRecursive = New System.Windows.Forms.CheckBox()
        Me.lblJunkPath = New System.Windows.Forms.Label()
        Me.txtJunkPath = New System.Windows.Forms.TextBox()
        Me.chkStartInSysTray = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMusicPath
        '
        Me.lblMusicPath.AutoSize = True
        Me.lblMusicPath.Location = New System.Drawing.Point(12, 12)
        Me.lblMusicPath.Name = "lblMusicPath"
        Me.lblMusicPath.Text = "Music folder:"
        '
        'txtMusicPath
        '
        Me.txtMusicPath.Location = New System.Drawing.Point(12, 32)
        Me.txtMusicPath.Name = "txtMusicPath"
        Me.txtMusicPath.Size = New System.Drawing.Size(360, 23)
        Me.txtMusicPath.TabIndex = 0
        '
        'chkRecursive
        '
        Me.chkRecursive.AutoSize = True
        Me.chkRecursive.Location = New System.Drawing.Point(12, 62)
        Me.chkRecursive.Name = "chkRecursive"
        Me.chkRecursive.TabIndex = 1
        Me.chkRecursive.Text = "Scan subfolders"
        '
        'lblJunkPath
        '
        Me.lblJunkPath.AutoSize = True
        Me.lblJunkPath.Location = New System.Drawing.Point(12, 92)
        Me.lblJunkPath.Name = "lblJunkPath"
        Me.lblJunkPath.Text = "Junk folder:"
        '
        'txtJunkPath
        '
        Me.txtJunkPath.Location = New System.Drawing.Point(12, 112)
        Me.txtJunkPath.Name = "txtJunkPath"
        Me.txtJunkPath.Size = New System.Drawing.Size(360, 23)
        Me.txtJunkPath.TabIndex = 2
        '
        'chkStartInSysTray
        '
        Me.chkStartInSysTray.AutoSize = True
        Me.chkStartInSysTray.Location = New System.Drawing.Point(12, 142)
        Me.chkStartInSysTray.Name = "chkStartInSysTray"
        Me.chkStartInSysTray.TabIndex = 3
        Me.chkStartInSysTray.Text = "Start in the system tray"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(216, 176)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 27)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(297, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 27)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 215)
        Me.Controls.Add(Me.lblMusicPath)
        Me.Controls.Add(Me.txtMusicPath)
        Me.Controls.Add(Me.chkRecursive)
        Me.Controls.Add(Me.lblJunkPath)
        Me.Controls.Add(Me.txtJunkPath)
        Me.Controls.Add(Me.chkStartInSysTray)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMusicPath As System.Windows.Forms.Label
    Friend WithEvents txtMusicPath As System.Windows.Forms.TextBox
    Friend WithEvents chkRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents lblJunkPath As System.Windows.Forms.Label
    Friend WithEvents txtJunkPath As System.Windows.Forms.TextBox
    Friend WithEvents chkStartInSysTray As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
