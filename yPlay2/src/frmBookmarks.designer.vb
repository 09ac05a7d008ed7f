<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBookmarks
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdJump = New System.Windows.Forms.Button
		Me.cmdExit = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.lstBM = New System.Windows.Forms.ListBox
		Me.SuspendLayout()
		Me.cmdJump.BackColor = System.Drawing.SystemColors.Control
		Me.cmdJump.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdJump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdJump.Location = New System.Drawing.Point(172, 24)
		Me.cmdJump.Name = "cmdJump"
		Me.cmdJump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdJump.Size = New System.Drawing.Size(77, 45)
		Me.cmdJump.TabIndex = 3
		Me.cmdJump.Text = "Jump to Selected"
		Me.cmdJump.UseVisualStyleBackColor = True
		Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(172, 160)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(77, 37)
		Me.cmdExit.TabIndex = 2
		Me.cmdExit.Text = "Exit"
		Me.cmdExit.UseVisualStyleBackColor = True
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(172, 96)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(77, 45)
		Me.cmdDelete.TabIndex = 1
		Me.cmdDelete.Text = "Delete Selected"
		Me.cmdDelete.UseVisualStyleBackColor = True
		Me.lstBM.BackColor = System.Drawing.SystemColors.Window
		Me.lstBM.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstBM.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstBM.ItemHeight = 16
		Me.lstBM.Location = New System.Drawing.Point(12, 16)
		Me.lstBM.Name = "lstBM"
		Me.lstBM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstBM.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstBM.Size = New System.Drawing.Size(141, 180)
		Me.lstBM.Sorted = True
		Me.lstBM.TabIndex = 0
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(267, 214)
		Me.Controls.Add(Me.cmdJump)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.lstBM)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 25)
		Me.MaximizeBox = False
		Me.Name = "frmBookmarks"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Form1"
		Me.ResumeLayout(False)
	End Sub
	Public WithEvents cmdJump As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents lstBM As System.Windows.Forms.ListBox
#End Region 
End Class
