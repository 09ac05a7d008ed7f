Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.PicVol = New System.Windows.Forms.PictureBox()
        Me.lblNewPos = New System.Windows.Forms.Label()
        Me.lblTimer = New System.Windows.Forms.Label()
        Me.imgAbout = New System.Windows.Forms.PictureBox()
        Me.chkRepeat = New System.Windows.Forms.CheckBox()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdPlayPause = New System.Windows.Forms.Button()
        Me.cmdPlayList = New System.Windows.Forms.Button()
        Me.cmdSettings = New System.Windows.Forms.Button()
        Me.cmdShowList = New System.Windows.Forms.Button()
        Me.cmdMinimise = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.playTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFilter = New System.Windows.Forms.Timer(Me.components)
        Me.ListFiles = New System.Windows.Forms.ListView()
        Me.colfiles = New System.Windows.Forms.ColumnHeader()
        Me.colDate = New System.Windows.Forms.ColumnHeader()
        Me.colSize = New System.Windows.Forms.ColumnHeader()
        Me.colLength = New System.Windows.Forms.ColumnHeader()
        Me.colBitRate = New System.Windows.Forms.ColumnHeader()
        Me.colArtist = New System.Windows.Forms.ColumnHeader()
        Me.colTitle = New System.Windows.Forms.ColumnHeader()
        Me.colAlbum = New System.Windows.Forms.ColumnHeader()
        Me.colTrack = New System.Windows.Forms.ColumnHeader()
        Me.colRating = New System.Windows.Forms.ColumnHeader()
        Me.ctxFileList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRemoveFromList = New System.Windows.Forms.ToolStripMenuItem()
        Me.RateSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditTrackDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenameFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenameFromInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameUsingArtistAlbumTrackTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameUsingAlbumTrackArtistTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRandomise = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowUnsortedListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearAndAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMakeM3U = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreviewFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindOnYoutubeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMoveToMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMoveToJunk = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmStopCopying = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopyFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSetFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowFileOnDiskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDeleteFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me._ListFiles_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._ListFiles_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me._ListFiles_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader()
        Me._ListFiles_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.picProgBack = New System.Windows.Forms.PictureBox()
        Me.ctxBookmarks = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmSetBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNextBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmListBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListPL = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ctxPL = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewPlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenamePL = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletePlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRescan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLocateMissing = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAssociateWithFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmChangeFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportAllToM3UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportYPlay1PlaylistsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._ListPL_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._ListPL_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me._ListPlaying_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._ListPlaying_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me._ListPlaying_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ctxTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmyPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPlayNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListPlaying = New System.Windows.Forms.ListView()
        Me.TimerTrickle = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPlayClicked = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdClearFilter = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WMP1 = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.PicVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxFileList.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.picProgBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxBookmarks.SuspendLayout()
        Me.ctxPL.SuspendLayout()
        Me.ctxTray.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.WMP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFilter
        '
        Me.txtFilter.AcceptsReturn = True
        Me.txtFilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFilter.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilter.Location = New System.Drawing.Point(178, 3)
        Me.txtFilter.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtFilter.MaxLength = 0
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilter.Size = New System.Drawing.Size(494, 25)
        Me.txtFilter.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtFilter, "Enter text here to automatically filter the list")
        '
        'PicVol
        '
        Me.PicVol.BackColor = System.Drawing.SystemColors.Control
        Me.PicVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicVol.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicVol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicVol.Location = New System.Drawing.Point(7, 16)
        Me.PicVol.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PicVol.Name = "PicVol"
        Me.PicVol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PicVol.Size = New System.Drawing.Size(13, 56)
        Me.PicVol.TabIndex = 4
        Me.PicVol.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicVol, "Click and drag to set volume")
        '
        'lblNewPos
        '
        Me.lblNewPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewPos.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewPos.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNewPos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNewPos.Location = New System.Drawing.Point(773, 46)
        Me.lblNewPos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNewPos.Name = "lblNewPos"
        Me.lblNewPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewPos.Size = New System.Drawing.Size(66, 37)
        Me.lblNewPos.TabIndex = 6
        Me.lblNewPos.Text = "00:00"
        Me.lblNewPos.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblNewPos, "Move-to location")
        Me.lblNewPos.Visible = False
        '
        'lblTimer
        '
        Me.lblTimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer.Location = New System.Drawing.Point(26, 43)
        Me.lblTimer.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer.Size = New System.Drawing.Size(64, 37)
        Me.lblTimer.TabIndex = 5
        Me.lblTimer.Text = "00:00"
        Me.ToolTip1.SetToolTip(Me.lblTimer, "Current location in song/time left")
        Me.lblTimer.Visible = False
        '
        'imgAbout
        '
        Me.imgAbout.BackgroundImage = My.Resources.Resources.Help24
        Me.imgAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.imgAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgAbout.Location = New System.Drawing.Point(2, 3)
        Me.imgAbout.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.imgAbout.Name = "imgAbout"
        Me.imgAbout.Size = New System.Drawing.Size(61, 32)
        Me.imgAbout.TabIndex = 15
        Me.imgAbout.TabStop = False
        Me.imgAbout.Tag = "BigAbout"
        Me.ToolTip1.SetToolTip(Me.imgAbout, "About yPlay")
        '
        'chkRepeat
        '
        Me.chkRepeat.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkRepeat.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRepeat.AutoSize = True
        Me.chkRepeat.Image = My.Resources.Resources.BigRepeat
        Me.chkRepeat.Location = New System.Drawing.Point(304, 5)
        Me.chkRepeat.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(26, 29)
        Me.chkRepeat.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.chkRepeat, "Repeat current track")
        Me.chkRepeat.UseVisualStyleBackColor = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPrev.AutoSize = True
        Me.cmdPrev.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdPrev.Image = My.Resources.Resources.BigPrev
        Me.cmdPrev.Location = New System.Drawing.Point(93, 5)
        Me.cmdPrev.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(26, 29)
        Me.cmdPrev.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdPrev, "Previous track")
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdPause
        '
        Me.cmdPause.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPause.AutoSize = True
        Me.cmdPause.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdPause.Image = My.Resources.Resources.BigPause
        Me.cmdPause.Location = New System.Drawing.Point(128, 5)
        Me.cmdPause.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(26, 29)
        Me.cmdPause.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdPause, "Pause")
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdStop.AutoSize = True
        Me.cmdStop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdStop.Image = My.Resources.Resources.BigStop
        Me.cmdStop.Location = New System.Drawing.Point(163, 5)
        Me.cmdStop.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(26, 29)
        Me.cmdStop.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stop")
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'cmdPlayPause
        '
        Me.cmdPlayPause.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPlayPause.AutoSize = True
        Me.cmdPlayPause.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdPlayPause.Image = My.Resources.Resources.BigPlayP
        Me.cmdPlayPause.Location = New System.Drawing.Point(198, 5)
        Me.cmdPlayPause.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdPlayPause.Name = "cmdPlayPause"
        Me.cmdPlayPause.Size = New System.Drawing.Size(26, 29)
        Me.cmdPlayPause.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdPlayPause, "Play track then pause")
        Me.cmdPlayPause.UseVisualStyleBackColor = True
        '
        'cmdPlayList
        '
        Me.cmdPlayList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPlayList.AutoSize = True
        Me.cmdPlayList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdPlayList.Image = My.Resources.Resources.BigPlaylist
        Me.cmdPlayList.Location = New System.Drawing.Point(444, 5)
        Me.cmdPlayList.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdPlayList.Name = "cmdPlayList"
        Me.cmdPlayList.Size = New System.Drawing.Size(26, 29)
        Me.cmdPlayList.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdPlayList, "Show/hide playlist")
        Me.cmdPlayList.UseVisualStyleBackColor = True
        '
        'cmdSettings
        '
        Me.cmdSettings.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdSettings.AutoSize = True
        Me.cmdSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdSettings.Image = My.Resources.Resources.BigSettings
        Me.cmdSettings.Location = New System.Drawing.Point(409, 5)
        Me.cmdSettings.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.Size = New System.Drawing.Size(26, 29)
        Me.cmdSettings.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdSettings, "Settings")
        Me.cmdSettings.UseVisualStyleBackColor = True
        '
        'cmdShowList
        '
        Me.cmdShowList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdShowList.AutoSize = True
        Me.cmdShowList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdShowList.Image = My.Resources.Resources.BigShowlist
        Me.cmdShowList.Location = New System.Drawing.Point(374, 5)
        Me.cmdShowList.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdShowList.Name = "cmdShowList"
        Me.cmdShowList.Size = New System.Drawing.Size(26, 29)
        Me.cmdShowList.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdShowList, "Show/Hide file list")
        Me.cmdShowList.UseVisualStyleBackColor = True
        '
        'cmdMinimise
        '
        Me.cmdMinimise.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdMinimise.AutoSize = True
        Me.cmdMinimise.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdMinimise.Image = My.Resources.Resources.BigMinimize
        Me.cmdMinimise.Location = New System.Drawing.Point(339, 5)
        Me.cmdMinimise.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdMinimise.Name = "cmdMinimise"
        Me.cmdMinimise.Size = New System.Drawing.Size(26, 29)
        Me.cmdMinimise.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdMinimise, "Mini interface")
        Me.cmdMinimise.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdNext.AutoSize = True
        Me.cmdNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdNext.Image = My.Resources.Resources.BigNext
        Me.cmdNext.Location = New System.Drawing.Point(269, 5)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(26, 29)
        Me.cmdNext.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdNext, "Next track")
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdPlay
        '
        Me.cmdPlay.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPlay.AutoSize = True
        Me.cmdPlay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdPlay.Image = My.Resources.Resources.BigPlay
        Me.cmdPlay.Location = New System.Drawing.Point(234, 5)
        Me.cmdPlay.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(26, 29)
        Me.cmdPlay.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmdPlay, "Play/pause")
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 5000
        '
        'playTimer
        '
        Me.playTimer.Interval = 1000
        '
        'TimerFilter
        '
        Me.TimerFilter.Enabled = True
        Me.TimerFilter.Interval = 1000
        '
        'ListFiles
        '
        Me.ListFiles.AllowDrop = True
        Me.ListFiles.BackColor = System.Drawing.SystemColors.Window
        Me.ListFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colfiles, Me.colDate, Me.colSize, Me.colLength, Me.colBitRate, Me.colArtist, Me.colTitle, Me.colAlbum, Me.colTrack, Me.colRating})
        Me.ListFiles.ContextMenuStrip = Me.ctxFileList
        Me.ListFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListFiles.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ListFiles.FullRowSelect = True
        Me.ListFiles.HideSelection = False
        Me.ListFiles.Location = New System.Drawing.Point(0, 85)
        Me.ListFiles.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ListFiles.Name = "ListFiles"
        Me.ListFiles.Size = New System.Drawing.Size(891, 669)
        Me.ListFiles.TabIndex = 2
        Me.ListFiles.UseCompatibleStateImageBehavior = False
        Me.ListFiles.View = System.Windows.Forms.View.Details
        '
        'colfiles
        '
        Me.colfiles.Text = "Filename"
        Me.colfiles.Width = 182
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        '
        'colSize
        '
        Me.colSize.Text = "Size"
        Me.colSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colLength
        '
        Me.colLength.Text = "Len"
        Me.colLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colLength.Width = 63
        '
        'colBitRate
        '
        Me.colBitRate.Text = "Bitrate"
        '
        'colArtist
        '
        Me.colArtist.Text = "Artist"
        '
        'colTitle
        '
        Me.colTitle.Text = "Title"
        '
        'colAlbum
        '
        Me.colAlbum.Text = "Album"
        '
        'colTrack
        '
        Me.colTrack.Text = "Track"
        '
        'colRating
        '
        Me.colRating.Text = "Rating"
        '
        'ctxFileList
        '
        Me.ctxFileList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddTo, Me.tsmRemoveFromList, Me.RateSelectedToolStripMenuItem, Me.ToolStripSeparator13, Me.EditTrackDetailsToolStripMenuItem, Me.RenameToolStripMenuItem, Me.ToolStripSeparator4, Me.tsmRandomise, Me.ListToolStripMenuItem, Me.ToolStripSeparator5, Me.PreviewFilesToolStripMenuItem, Me.FindOnYoutubeToolStripMenuItem, Me.tsmMoveToMusic, Me.tsmMoveToJunk, Me.ToolStripSeparator12, Me.tsmStopCopying, Me.tsmCopyFiles, Me.ToolStripSeparator6, Me.tsmSetFont, Me.ShowFileOnDiskToolStripMenuItem, Me.ToolStripSeparator1, Me.tsmDeleteFile, Me.ToolStripSeparator7, Me.tsmQuit})
        Me.ctxFileList.Name = "ctxFileList"
        Me.ctxFileList.Size = New System.Drawing.Size(310, 476)
        '
        'tsmAddTo
        '
        Me.tsmAddTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.tsmAddTo.Name = "tsmAddTo"
        Me.tsmAddTo.Size = New System.Drawing.Size(309, 24)
        Me.tsmAddTo.Text = "Add selected files to ..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(136, 24)
        Me.ToolStripMenuItem2.Text = "Playlist 1"
        '
        'tsmRemoveFromList
        '
        Me.tsmRemoveFromList.Name = "tsmRemoveFromList"
        Me.tsmRemoveFromList.Size = New System.Drawing.Size(309, 24)
        Me.tsmRemoveFromList.Text = "Remove selected files from playlist"
        '
        'RateSelectedToolStripMenuItem
        '
        Me.RateSelectedToolStripMenuItem.Name = "RateSelectedToolStripMenuItem"
        Me.RateSelectedToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.RateSelectedToolStripMenuItem.Text = "Rate selected"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(306, 6)
        '
        'EditTrackDetailsToolStripMenuItem
        '
        Me.EditTrackDetailsToolStripMenuItem.Name = "EditTrackDetailsToolStripMenuItem"
        Me.EditTrackDetailsToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.EditTrackDetailsToolStripMenuItem.Text = "Edit track details"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRenameFile, Me.tsmRenameFromInfo, Me.RenameUsingArtistAlbumTrackTitleToolStripMenuItem, Me.RenameUsingAlbumTrackArtistTitleToolStripMenuItem})
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'tsmRenameFile
        '
        Me.tsmRenameFile.Name = "tsmRenameFile"
        Me.tsmRenameFile.Size = New System.Drawing.Size(349, 24)
        Me.tsmRenameFile.Text = "Rename file manually"
        '
        'tsmRenameFromInfo
        '
        Me.tsmRenameFromInfo.Name = "tsmRenameFromInfo"
        Me.tsmRenameFromInfo.Size = New System.Drawing.Size(349, 24)
        Me.tsmRenameFromInfo.Text = "Rename using Artist - Title"
        '
        'RenameUsingArtistAlbumTrackTitleToolStripMenuItem
        '
        Me.RenameUsingArtistAlbumTrackTitleToolStripMenuItem.Name = "RenameUsingArtistAlbumTrackTitleToolStripMenuItem"
        Me.RenameUsingArtistAlbumTrackTitleToolStripMenuItem.Size = New System.Drawing.Size(349, 24)
        Me.RenameUsingArtistAlbumTrackTitleToolStripMenuItem.Text = "Rename using Artist - Album Track - Title"
        '
        'RenameUsingAlbumTrackArtistTitleToolStripMenuItem
        '
        Me.RenameUsingAlbumTrackArtistTitleToolStripMenuItem.Name = "RenameUsingAlbumTrackArtistTitleToolStripMenuItem"
        Me.RenameUsingAlbumTrackArtistTitleToolStripMenuItem.Size = New System.Drawing.Size(349, 24)
        Me.RenameUsingAlbumTrackArtistTitleToolStripMenuItem.Text = "Rename using Album Track - Artist - Title"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(306, 6)
        '
        'tsmRandomise
        '
        Me.tsmRandomise.Name = "tsmRandomise"
        Me.tsmRandomise.Size = New System.Drawing.Size(309, 24)
        Me.tsmRandomise.Text = "Randomise list"
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowUnsortedListToolStripMenuItem, Me.tsmOpenFile, Me.tsmClearList, Me.tsmClearAndAdd, Me.ToolStripSeparator3, Me.tsmMakeM3U})
        Me.ListToolStripMenuItem.Name = "ListToolStripMenuItem"
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.ListToolStripMenuItem.Text = "List"
        '
        'ShowUnsortedListToolStripMenuItem
        '
        Me.ShowUnsortedListToolStripMenuItem.Name = "ShowUnsortedListToolStripMenuItem"
        Me.ShowUnsortedListToolStripMenuItem.Size = New System.Drawing.Size(329, 24)
        Me.ShowUnsortedListToolStripMenuItem.Text = "Show Unsorted list"
        '
        'tsmOpenFile
        '
        Me.tsmOpenFile.Name = "tsmOpenFile"
        Me.tsmOpenFile.Size = New System.Drawing.Size(329, 24)
        Me.tsmOpenFile.Text = "Add file(s) to list"
        '
        'tsmClearList
        '
        Me.tsmClearList.Name = "tsmClearList"
        Me.tsmClearList.Size = New System.Drawing.Size(329, 24)
        Me.tsmClearList.Text = "Clear List"
        '
        'tsmClearAndAdd
        '
        Me.tsmClearAndAdd.Name = "tsmClearAndAdd"
        Me.tsmClearAndAdd.Size = New System.Drawing.Size(329, 24)
        Me.tsmClearAndAdd.Text = "Clear list and Add File(s)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(326, 6)
        '
        'tsmMakeM3U
        '
        Me.tsmMakeM3U.Name = "tsmMakeM3U"
        Me.tsmMakeM3U.Size = New System.Drawing.Size(329, 24)
        Me.tsmMakeM3U.Text = "Write M3U playlist using selected files"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(306, 6)
        '
        'PreviewFilesToolStripMenuItem
        '
        Me.PreviewFilesToolStripMenuItem.Name = "PreviewFilesToolStripMenuItem"
        Me.PreviewFilesToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.PreviewFilesToolStripMenuItem.Text = "Preview Files"
        '
        'FindOnYoutubeToolStripMenuItem
        '
        Me.FindOnYoutubeToolStripMenuItem.Name = "FindOnYoutubeToolStripMenuItem"
        Me.FindOnYoutubeToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.FindOnYoutubeToolStripMenuItem.Text = "Find on Youtube"
        '
        'tsmMoveToMusic
        '
        Me.tsmMoveToMusic.Enabled = False
        Me.tsmMoveToMusic.Name = "tsmMoveToMusic"
        Me.tsmMoveToMusic.Size = New System.Drawing.Size(309, 24)
        Me.tsmMoveToMusic.Text = "Move selected files to Music folder"
        '
        'tsmMoveToJunk
        '
        Me.tsmMoveToJunk.Enabled = False
        Me.tsmMoveToJunk.Name = "tsmMoveToJunk"
        Me.tsmMoveToJunk.Size = New System.Drawing.Size(309, 24)
        Me.tsmMoveToJunk.Text = "Move selected files to Junk folder"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(306, 6)
        '
        'tsmStopCopying
        '
        Me.tsmStopCopying.Enabled = False
        Me.tsmStopCopying.Name = "tsmStopCopying"
        Me.tsmStopCopying.Size = New System.Drawing.Size(309, 24)
        Me.tsmStopCopying.Text = "Stop copying"
        '
        'tsmCopyFiles
        '
        Me.tsmCopyFiles.Name = "tsmCopyFiles"
        Me.tsmCopyFiles.Size = New System.Drawing.Size(309, 24)
        Me.tsmCopyFiles.Text = "Copy selected files to..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(306, 6)
        '
        'tsmSetFont
        '
        Me.tsmSetFont.Name = "tsmSetFont"
        Me.tsmSetFont.Size = New System.Drawing.Size(309, 24)
        Me.tsmSetFont.Text = "Set Font"
        '
        'ShowFileOnDiskToolStripMenuItem
        '
        Me.ShowFileOnDiskToolStripMenuItem.Name = "ShowFileOnDiskToolStripMenuItem"
        Me.ShowFileOnDiskToolStripMenuItem.Size = New System.Drawing.Size(309, 24)
        Me.ShowFileOnDiskToolStripMenuItem.Text = "Show file on disk"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(306, 6)
        '
        'tsmDeleteFile
        '
        Me.tsmDeleteFile.Image = CType(resources.GetObject("tsmDeleteFile.Image"), System.Drawing.Image)
        Me.tsmDeleteFile.Name = "tsmDeleteFile"
        Me.tsmDeleteFile.Size = New System.Drawing.Size(309, 24)
        Me.tsmDeleteFile.Text = "Delete file from disk"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(306, 6)
        '
        'tsmQuit
        '
        Me.tsmQuit.Name = "tsmQuit"
        Me.tsmQuit.Size = New System.Drawing.Size(309, 24)
        Me.tsmQuit.Text = "Quit"
        '
        '_ListFiles_ColumnHeader_1
        '
        Me._ListFiles_ColumnHeader_1.Name = "_ListFiles_ColumnHeader_1"
        Me._ListFiles_ColumnHeader_1.Text = "Filename"
        Me._ListFiles_ColumnHeader_1.Width = 7937
        '
        '_ListFiles_ColumnHeader_2
        '
        Me._ListFiles_ColumnHeader_2.Name = "_ListFiles_ColumnHeader_2"
        Me._ListFiles_ColumnHeader_2.Text = "Date"
        Me._ListFiles_ColumnHeader_2.Width = 1764
        '
        '_ListFiles_ColumnHeader_3
        '
        Me._ListFiles_ColumnHeader_3.Name = "_ListFiles_ColumnHeader_3"
        Me._ListFiles_ColumnHeader_3.Text = "Size"
        Me._ListFiles_ColumnHeader_3.Width = 1587
        '
        '_ListFiles_ColumnHeader_4
        '
        Me._ListFiles_ColumnHeader_4.Name = "_ListFiles_ColumnHeader_4"
        Me._ListFiles_ColumnHeader_4.Text = "Length"
        Me._ListFiles_ColumnHeader_4.Width = 1235
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lblRating)
        Me.Frame1.Controls.Add(Me.chkRepeat)
        Me.Frame1.Controls.Add(Me.cmdPrev)
        Me.Frame1.Controls.Add(Me.cmdPause)
        Me.Frame1.Controls.Add(Me.cmdStop)
        Me.Frame1.Controls.Add(Me.cmdPlayPause)
        Me.Frame1.Controls.Add(Me.cmdPlayList)
        Me.Frame1.Controls.Add(Me.cmdSettings)
        Me.Frame1.Controls.Add(Me.cmdShowList)
        Me.Frame1.Controls.Add(Me.cmdMinimise)
        Me.Frame1.Controls.Add(Me.cmdNext)
        Me.Frame1.Controls.Add(Me.cmdPlay)
        Me.Frame1.Controls.Add(Me.picProgBack)
        Me.Frame1.Controls.Add(Me.PicVol)
        Me.Frame1.Controls.Add(Me.lblNewPos)
        Me.Frame1.Controls.Add(Me.lblTimer)
        Me.Frame1.Controls.Add(Me.WMP1)
        Me.Frame1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(0)
        Me.Frame1.MinimumSize = New System.Drawing.Size(323, 80)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(891, 80)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'lblRating
        '
        Me.lblRating.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRating.Location = New System.Drawing.Point(30, 17)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.Size = New System.Drawing.Size(41, 24)
        Me.lblRating.TabIndex = 24
        Me.lblRating.Text = "--"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picProgBack
        '
        Me.picProgBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.picProgBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picProgBack.ContextMenuStrip = Me.ctxBookmarks
        Me.picProgBack.Location = New System.Drawing.Point(93, 48)
        Me.picProgBack.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.picProgBack.Name = "picProgBack"
        Me.picProgBack.Size = New System.Drawing.Size(675, 24)
        Me.picProgBack.TabIndex = 16
        Me.picProgBack.TabStop = False
        '
        'ctxBookmarks
        '
        Me.ctxBookmarks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSetBookmark, Me.tsmNextBookmark, Me.ToolStripSeparator9, Me.tsmListBookmarks})
        Me.ctxBookmarks.Name = "ctxBookmarks"
        Me.ctxBookmarks.Size = New System.Drawing.Size(235, 82)
        '
        'tsmSetBookmark
        '
        Me.tsmSetBookmark.Name = "tsmSetBookmark"
        Me.tsmSetBookmark.Size = New System.Drawing.Size(234, 24)
        Me.tsmSetBookmark.Text = "Set bookmark"
        '
        'tsmNextBookmark
        '
        Me.tsmNextBookmark.Name = "tsmNextBookmark"
        Me.tsmNextBookmark.Size = New System.Drawing.Size(234, 24)
        Me.tsmNextBookmark.Text = "Jump to next bookmark"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(231, 6)
        '
        'tsmListBookmarks
        '
        Me.tsmListBookmarks.Name = "tsmListBookmarks"
        Me.tsmListBookmarks.Size = New System.Drawing.Size(234, 24)
        Me.tsmListBookmarks.Text = "List bookmarks"
        '
        'ListPL
        '
        Me.ListPL.AllowDrop = True
        Me.ListPL.BackColor = System.Drawing.SystemColors.Window
        Me.ListPL.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListPL.ContextMenuStrip = Me.ctxPL
        Me.ListPL.Dock = System.Windows.Forms.DockStyle.Right
        Me.ListPL.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ListPL.FullRowSelect = True
        Me.ListPL.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListPL.HideSelection = False
        Me.ListPL.Location = New System.Drawing.Point(903, 0)
        Me.ListPL.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ListPL.Name = "ListPL"
        Me.ListPL.Size = New System.Drawing.Size(321, 754)
        Me.ListPL.TabIndex = 10
        Me.ListPL.UseCompatibleStateImageBehavior = False
        Me.ListPL.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Playlists"
        Me.ColumnHeader1.Width = 112
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Count"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctxPL
        '
        Me.ctxPL.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewPlaylistToolStripMenuItem, Me.tsmRenamePL, Me.DeletePlaylistToolStripMenuItem, Me.ToolStripSeparator10, Me.tsmRescan, Me.tsmLocateMissing, Me.ToolStripSeparator8, Me.tsmAssociateWithFolder, Me.tsmChangeFolder, Me.ToolStripSeparator11, Me.ExportAllToM3UToolStripMenuItem, Me.ImportYPlay1PlaylistsToolStripMenuItem})
        Me.ctxPL.Name = "ctxPL"
        Me.ctxPL.Size = New System.Drawing.Size(227, 238)
        '
        'NewPlaylistToolStripMenuItem
        '
        Me.NewPlaylistToolStripMenuItem.Name = "NewPlaylistToolStripMenuItem"
        Me.NewPlaylistToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.NewPlaylistToolStripMenuItem.Text = "New Playlist"
        '
        'tsmRenamePL
        '
        Me.tsmRenamePL.Name = "tsmRenamePL"
        Me.tsmRenamePL.Size = New System.Drawing.Size(226, 24)
        Me.tsmRenamePL.Text = "Rename Playlist"
        '
        'DeletePlaylistToolStripMenuItem
        '
        Me.DeletePlaylistToolStripMenuItem.Name = "DeletePlaylistToolStripMenuItem"
        Me.DeletePlaylistToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.DeletePlaylistToolStripMenuItem.Text = "Delete Playlist"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(223, 6)
        '
        'tsmRescan
        '
        Me.tsmRescan.Name = "tsmRescan"
        Me.tsmRescan.Size = New System.Drawing.Size(226, 24)
        Me.tsmRescan.Text = "Rescan Playlist"
        '
        'tsmLocateMissing
        '
        Me.tsmLocateMissing.Name = "tsmLocateMissing"
        Me.tsmLocateMissing.Size = New System.Drawing.Size(226, 24)
        Me.tsmLocateMissing.Text = "Locate missing files"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(223, 6)
        '
        'tsmAssociateWithFolder
        '
        Me.tsmAssociateWithFolder.Name = "tsmAssociateWithFolder"
        Me.tsmAssociateWithFolder.Size = New System.Drawing.Size(226, 24)
        Me.tsmAssociateWithFolder.Text = "Associate with folder"
        '
        'tsmChangeFolder
        '
        Me.tsmChangeFolder.Name = "tsmChangeFolder"
        Me.tsmChangeFolder.Size = New System.Drawing.Size(226, 24)
        Me.tsmChangeFolder.Text = "Change folder"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(223, 6)
        '
        'ExportAllToM3UToolStripMenuItem
        '
        Me.ExportAllToM3UToolStripMenuItem.Name = "ExportAllToM3UToolStripMenuItem"
        Me.ExportAllToM3UToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.ExportAllToM3UToolStripMenuItem.Text = "Export All to M3U"
        '
        'ImportYPlay1PlaylistsToolStripMenuItem
        '
        Me.ImportYPlay1PlaylistsToolStripMenuItem.Name = "ImportYPlay1PlaylistsToolStripMenuItem"
        Me.ImportYPlay1PlaylistsToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.ImportYPlay1PlaylistsToolStripMenuItem.Text = "Import yPlay1 playlists"
        '
        '_ListPL_ColumnHeader_1
        '
        Me._ListPL_ColumnHeader_1.Name = "_ListPL_ColumnHeader_1"
        Me._ListPL_ColumnHeader_1.Text = "Playlist"
        Me._ListPL_ColumnHeader_1.Width = 2293
        '
        '_ListPL_ColumnHeader_2
        '
        Me._ListPL_ColumnHeader_2.Name = "_ListPL_ColumnHeader_2"
        Me._ListPL_ColumnHeader_2.Text = "Count"
        Me._ListPL_ColumnHeader_2.Width = 1147
        '
        '_ListPlaying_ColumnHeader_1
        '
        Me._ListPlaying_ColumnHeader_1.Name = "_ListPlaying_ColumnHeader_1"
        Me._ListPlaying_ColumnHeader_1.Text = "Filename"
        Me._ListPlaying_ColumnHeader_1.Width = 7937
        '
        '_ListPlaying_ColumnHeader_2
        '
        Me._ListPlaying_ColumnHeader_2.Name = "_ListPlaying_ColumnHeader_2"
        Me._ListPlaying_ColumnHeader_2.Text = "Date"
        Me._ListPlaying_ColumnHeader_2.Width = 1764
        '
        '_ListPlaying_ColumnHeader_3
        '
        Me._ListPlaying_ColumnHeader_3.Name = "_ListPlaying_ColumnHeader_3"
        Me._ListPlaying_ColumnHeader_3.Text = "Size"
        Me._ListPlaying_ColumnHeader_3.Width = 1587
        '
        'lblFilter
        '
        Me.lblFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFilter.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilter.Location = New System.Drawing.Point(67, 0)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(107, 38)
        Me.lblFilter.TabIndex = 12
        Me.lblFilter.Text = "Filter:"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenuStrip = Me.ctxTray
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "yPlay2 by Lorbeto Software"
        Me.TrayIcon.Visible = True
        '
        'ctxTray
        '
        Me.ctxTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmyPlay, Me.ToolStripSeparator2, Me.tsmShow, Me.tsmPlay, Me.tsmPlayNext, Me.tsmPause, Me.tsmExit})
        Me.ctxTray.Name = "ctxTray"
        Me.ctxTray.Size = New System.Drawing.Size(116, 154)
        '
        'tsmyPlay
        '
        Me.tsmyPlay.Enabled = False
        Me.tsmyPlay.Name = "tsmyPlay"
        Me.tsmyPlay.Size = New System.Drawing.Size(115, 24)
        Me.tsmyPlay.Text = "yPlay"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(112, 6)
        '
        'tsmShow
        '
        Me.tsmShow.Name = "tsmShow"
        Me.tsmShow.Size = New System.Drawing.Size(115, 24)
        Me.tsmShow.Text = "Show"
        '
        'tsmPlay
        '
        Me.tsmPlay.Name = "tsmPlay"
        Me.tsmPlay.Size = New System.Drawing.Size(115, 24)
        Me.tsmPlay.Text = "Play"
        '
        'tsmPlayNext
        '
        Me.tsmPlayNext.Name = "tsmPlayNext"
        Me.tsmPlayNext.Size = New System.Drawing.Size(115, 24)
        Me.tsmPlayNext.Text = "Next"
        '
        'tsmPause
        '
        Me.tsmPause.Name = "tsmPause"
        Me.tsmPause.Size = New System.Drawing.Size(115, 24)
        Me.tsmPause.Text = "Pause"
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Size = New System.Drawing.Size(115, 24)
        Me.tsmExit.Text = "Quit"
        '
        'ListPlaying
        '
        Me.ListPlaying.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListPlaying.FullRowSelect = True
        Me.ListPlaying.HideSelection = False
        Me.ListPlaying.LabelEdit = True
        Me.ListPlaying.Location = New System.Drawing.Point(1134, 698)
        Me.ListPlaying.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ListPlaying.Name = "ListPlaying"
        Me.ListPlaying.Size = New System.Drawing.Size(49, 71)
        Me.ListPlaying.TabIndex = 19
        Me.ListPlaying.UseCompatibleStateImageBehavior = False
        Me.ListPlaying.View = System.Windows.Forms.View.Details
        Me.ListPlaying.Visible = False
        '
        'TimerTrickle
        '
        Me.TimerTrickle.Interval = 500
        '
        'TimerPlayClicked
        '
        Me.TimerPlayClicked.Enabled = True
        Me.TimerPlayClicked.Interval = 2000
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.515004!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.407946!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.17356!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.90349!))
        Me.TableLayoutPanel1.Controls.Add(Me.ProgressBar1, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.imgAbout, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFilter, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFilter, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdClearFilter, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 754)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1224, 38)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(718, 3)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(504, 32)
        Me.ProgressBar1.TabIndex = 21
        Me.ProgressBar1.Visible = False
        '
        'cmdClearFilter
        '
        Me.cmdClearFilter.AutoSize = True
        Me.cmdClearFilter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClearFilter.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdClearFilter.Location = New System.Drawing.Point(676, 3)
        Me.cmdClearFilter.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmdClearFilter.Name = "cmdClearFilter"
        Me.cmdClearFilter.Size = New System.Drawing.Size(38, 32)
        Me.cmdClearFilter.TabIndex = 16
        Me.cmdClearFilter.Text = "X"
        Me.cmdClearFilter.UseVisualStyleBackColor = True
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(891, 0)
        Me.Splitter1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(12, 754)
        Me.Splitter1.TabIndex = 22
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 80)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(891, 5)
        Me.Panel1.TabIndex = 23
        '
        'WMP1
        '
        Me.WMP1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.WMP1.Enabled = True
        Me.WMP1.Location = New System.Drawing.Point(639, 15)
        Me.WMP1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.WMP1.Name = "WMP1"
        Me.WMP1.OcxState = CType(resources.GetObject("WMP1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WMP1.Size = New System.Drawing.Size(207, 46)
        Me.WMP1.TabIndex = 21
        Me.WMP1.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1224, 792)
        Me.Controls.Add(Me.ListFiles)
        Me.Controls.Add(Me.ListPlaying)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ListPL)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 25)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MinimumSize = New System.Drawing.Size(340, 122)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "yPlay (c) 2009 Lorbeto Software"
        CType(Me.PicVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxFileList.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.picProgBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxBookmarks.ResumeLayout(False)
        Me.ctxPL.ResumeLayout(False)
        Me.ctxTray.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.WMP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
