Partial Class frmMain

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not (objMediaPlayer Is Nothing) Then
                Try
                    objMediaPlayer.Dispose()
                Catch ex As System.NullReferenceException
                    objMediaPlayer = Nothing
                End Try
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents objVideoEdit As AxVIDEOEDITLib.AxVideoEdit
    Friend WithEvents objOpenFileDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdMarkStart As System.Windows.Forms.Button
    Friend WithEvents cmdMarkEnd As System.Windows.Forms.Button
    Friend WithEvents nupdStartTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupdEndTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbbOpen As MediaAudioCutter.myToolBarButton
    Friend WithEvents mmnuMenu As System.Windows.Forms.MainMenu
    Friend WithEvents tbrMenu As System.Windows.Forms.ToolBar
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents objMediaPlayer As AxMediaPlayer.AxMediaPlayer
    Friend WithEvents tbbMarkStart As MediaAudioCutter.myToolBarButton
    Friend WithEvents tbbMarkEnd As MediaAudioCutter.myToolBarButton
    Friend WithEvents tbbStop As MediaAudioCutter.myToolBarButton
    Friend WithEvents tbbSeperator As MediaAudioCutter.myToolBarButton
    Friend WithEvents tbbPreview As MediaAudioCutter.myToolBarButton
    Friend WithEvents tbbSeperator2 As MediaAudioCutter.myToolBarButton
    Friend WithEvents mnuSeperator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStop As System.Windows.Forms.MenuItem
    Friend WithEvents lblEndAt As System.Windows.Forms.Label
    Friend WithEvents lblStartAt As System.Windows.Forms.Label
    Friend WithEvents mnuMarkEnd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMarkStart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeperator3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpTopics As System.Windows.Forms.MenuItem
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents objSaveFileDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblCurrentPlayTime As System.Windows.Forms.Label
    Friend WithEvents tmrPlayTime As System.Timers.Timer
    Friend WithEvents tbbSaveFile As MediaAudioCutter.myToolBarButton
    Friend WithEvents objProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOutputMp3BitRate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBitrate64 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBitrate80 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBitrate96 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBitrate128 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBitrate192 As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.objVideoEdit = New AxVIDEOEDITLib.AxVideoEdit
        Me.objOpenFileDlg = New System.Windows.Forms.OpenFileDialog
        Me.objMediaPlayer = New AxMediaPlayer.AxMediaPlayer
        Me.tbrMenu = New System.Windows.Forms.ToolBar
        Me.tbbOpen = New MediaAudioCutter.myToolBarButton
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.tbbSaveFile = New MediaAudioCutter.myToolBarButton
        Me.mnuSaveFile = New System.Windows.Forms.MenuItem
        Me.tbbSeperator = New MediaAudioCutter.myToolBarButton
        Me.tbbMarkStart = New MediaAudioCutter.myToolBarButton
        Me.cmdMarkStart = New System.Windows.Forms.Button
        Me.mnuMarkStart = New System.Windows.Forms.MenuItem
        Me.tbbMarkEnd = New MediaAudioCutter.myToolBarButton
        Me.cmdMarkEnd = New System.Windows.Forms.Button
        Me.mnuMarkEnd = New System.Windows.Forms.MenuItem
        Me.tbbSeperator2 = New MediaAudioCutter.myToolBarButton
        Me.tbbPreview = New MediaAudioCutter.myToolBarButton
        Me.mnuPreview = New System.Windows.Forms.MenuItem
        Me.tbbStop = New MediaAudioCutter.myToolBarButton
        Me.mnuStop = New System.Windows.Forms.MenuItem
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.nupdStartTime = New System.Windows.Forms.NumericUpDown
        Me.nupdEndTime = New System.Windows.Forms.NumericUpDown
        Me.mmnuMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuSeperator = New System.Windows.Forms.MenuItem
        Me.mnuSeperator3 = New System.Windows.Forms.MenuItem
        Me.mnuSeperator2 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuOutputMp3BitRate = New System.Windows.Forms.MenuItem
        Me.mnuBitrate64 = New System.Windows.Forms.MenuItem
        Me.mnuBitrate80 = New System.Windows.Forms.MenuItem
        Me.mnuBitrate96 = New System.Windows.Forms.MenuItem
        Me.mnuBitrate128 = New System.Windows.Forms.MenuItem
        Me.mnuBitrate192 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpTopics = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.lblEndAt = New System.Windows.Forms.Label
        Me.lblStartAt = New System.Windows.Forms.Label
        Me.objSaveFileDlg = New System.Windows.Forms.SaveFileDialog
        Me.lblCurrentPlayTime = New System.Windows.Forms.Label
        Me.tmrPlayTime = New System.Timers.Timer
        Me.objProgressBar = New System.Windows.Forms.ProgressBar
        CType(Me.objVideoEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objMediaPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupdStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupdEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmrPlayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'objVideoEdit
        '
        Me.objVideoEdit.Enabled = True
        Me.objVideoEdit.Location = New System.Drawing.Point(8, 56)
        Me.objVideoEdit.Name = "objVideoEdit"
        Me.objVideoEdit.OcxState = CType(resources.GetObject("objVideoEdit.OcxState"), System.Windows.Forms.AxHost.State)
        Me.objVideoEdit.Size = New System.Drawing.Size(16, 16)
        Me.objVideoEdit.TabIndex = 0
        Me.objVideoEdit.Visible = False
        '
        'objOpenFileDlg
        '
        Me.objOpenFileDlg.DefaultExt = "mp3"
        Me.objOpenFileDlg.Filter = "All Supported Files (mp3, avi, mpg, wmv, wma)|*.mp3;*.avi;*.mpg;*.wmv;*.wma|MP3 F" & _
            "iles (*.mp3)|*.mp3|AVI Files (*.avi)|*.avi|MPEG Files (*.mpg)|*.mpg|WMV Files (*" & _
            ".wmv)|*.wmv|WMA Files (*.wma)|*.wma"
        Me.objOpenFileDlg.Title = "Open..."
        '
        'objMediaPlayer
        '
        Me.objMediaPlayer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.objMediaPlayer.Location = New System.Drawing.Point(8, 56)
        Me.objMediaPlayer.Name = "objMediaPlayer"
        Me.objMediaPlayer.OcxState = CType(resources.GetObject("objMediaPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.objMediaPlayer.Size = New System.Drawing.Size(464, 40)
        Me.objMediaPlayer.TabIndex = 1
        '
        'tbrMenu
        '
        Me.tbrMenu.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbOpen, Me.tbbSaveFile, Me.tbbSeperator, Me.tbbMarkStart, Me.tbbMarkEnd, Me.tbbSeperator2, Me.tbbPreview, Me.tbbStop})
        Me.tbrMenu.DropDownArrows = True
        Me.tbrMenu.ImageList = Me.imgIcons
        Me.tbrMenu.Location = New System.Drawing.Point(0, 0)
        Me.tbrMenu.Name = "tbrMenu"
        Me.tbrMenu.ShowToolTips = True
        Me.tbrMenu.Size = New System.Drawing.Size(482, 41)
        Me.tbrMenu.TabIndex = 0
        '
        'tbbOpen
        '
        Me.tbbOpen.Button = Nothing
        Me.tbbOpen.ImageIndex = 0
        Me.tbbOpen.MenuItem = Me.mnuOpen
        Me.tbbOpen.Text = "Open Media"
        Me.tbbOpen.ToolTipText = "Open a video / audio file..."
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open Media..."
        '
        'tbbSaveFile
        '
        Me.tbbSaveFile.Button = Nothing
        Me.tbbSaveFile.ImageIndex = 1
        Me.tbbSaveFile.MenuItem = Me.mnuSaveFile
        Me.tbbSaveFile.Text = "Save MP3"
        Me.tbbSaveFile.ToolTipText = "Save the chosen part of the media as a new MP3 file"
        '
        'mnuSaveFile
        '
        Me.mnuSaveFile.Index = 1
        Me.mnuSaveFile.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSaveFile.Text = "&Save MP3 As..."
        '
        'tbbSeperator
        '
        Me.tbbSeperator.Button = Nothing
        Me.tbbSeperator.MenuItem = Nothing
        Me.tbbSeperator.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbMarkStart
        '
        Me.tbbMarkStart.Button = Me.cmdMarkStart
        Me.tbbMarkStart.ImageIndex = 2
        Me.tbbMarkStart.MenuItem = Me.mnuMarkStart
        Me.tbbMarkStart.Text = "Mark As Start"
        Me.tbbMarkStart.ToolTipText = "Mark the current time of the MP3 being played as start time"
        '
        'cmdMarkStart
        '
        Me.cmdMarkStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMarkStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMarkStart.Location = New System.Drawing.Point(152, 144)
        Me.cmdMarkStart.Name = "cmdMarkStart"
        Me.cmdMarkStart.Size = New System.Drawing.Size(56, 23)
        Me.cmdMarkStart.TabIndex = 4
        Me.cmdMarkStart.Text = "Mark"
        '
        'mnuMarkStart
        '
        Me.mnuMarkStart.Index = 3
        Me.mnuMarkStart.Text = "Mark As Start"
        '
        'tbbMarkEnd
        '
        Me.tbbMarkEnd.Button = Me.cmdMarkEnd
        Me.tbbMarkEnd.ImageIndex = 3
        Me.tbbMarkEnd.MenuItem = Me.mnuMarkEnd
        Me.tbbMarkEnd.Text = "Mark As End"
        Me.tbbMarkEnd.ToolTipText = "Mark the current time of the MP3 being played as end time"
        '
        'cmdMarkEnd
        '
        Me.cmdMarkEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMarkEnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMarkEnd.Location = New System.Drawing.Point(416, 144)
        Me.cmdMarkEnd.Name = "cmdMarkEnd"
        Me.cmdMarkEnd.Size = New System.Drawing.Size(56, 23)
        Me.cmdMarkEnd.TabIndex = 7
        Me.cmdMarkEnd.Text = "Mark"
        '
        'mnuMarkEnd
        '
        Me.mnuMarkEnd.Index = 4
        Me.mnuMarkEnd.Text = "Mark As End"
        '
        'tbbSeperator2
        '
        Me.tbbSeperator2.Button = Nothing
        Me.tbbSeperator2.MenuItem = Nothing
        Me.tbbSeperator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPreview
        '
        Me.tbbPreview.Button = Nothing
        Me.tbbPreview.ImageIndex = 4
        Me.tbbPreview.MenuItem = Me.mnuPreview
        Me.tbbPreview.Text = "Preview"
        Me.tbbPreview.ToolTipText = "Listen to the MP3 according to the start and end time specified"
        '
        'mnuPreview
        '
        Me.mnuPreview.Index = 6
        Me.mnuPreview.Text = "&Preview"
        '
        'tbbStop
        '
        Me.tbbStop.Button = Nothing
        Me.tbbStop.ImageIndex = 5
        Me.tbbStop.MenuItem = Me.mnuStop
        Me.tbbStop.Text = "Stop Preview"
        Me.tbbStop.ToolTipText = "Stop the preview"
        '
        'mnuStop
        '
        Me.mnuStop.Index = 7
        Me.mnuStop.Text = "Stop Preview"
        '
        'imgIcons
        '
        Me.imgIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'nupdStartTime
        '
        Me.nupdStartTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nupdStartTime.DecimalPlaces = 4
        Me.nupdStartTime.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.nupdStartTime.Location = New System.Drawing.Point(64, 144)
        Me.nupdStartTime.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nupdStartTime.Name = "nupdStartTime"
        Me.nupdStartTime.Size = New System.Drawing.Size(80, 22)
        Me.nupdStartTime.TabIndex = 3
        '
        'nupdEndTime
        '
        Me.nupdEndTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nupdEndTime.DecimalPlaces = 4
        Me.nupdEndTime.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.nupdEndTime.Location = New System.Drawing.Point(328, 144)
        Me.nupdEndTime.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nupdEndTime.Name = "nupdEndTime"
        Me.nupdEndTime.Size = New System.Drawing.Size(80, 22)
        Me.nupdEndTime.TabIndex = 6
        '
        'mmnuMenu
        '
        Me.mmnuMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuSettings, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSaveFile, Me.mnuSeperator, Me.mnuMarkStart, Me.mnuMarkEnd, Me.mnuSeperator3, Me.mnuPreview, Me.mnuStop, Me.mnuSeperator2, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuSeperator
        '
        Me.mnuSeperator.Index = 2
        Me.mnuSeperator.Text = "-"
        '
        'mnuSeperator3
        '
        Me.mnuSeperator3.Index = 5
        Me.mnuSeperator3.Text = "-"
        '
        'mnuSeperator2
        '
        Me.mnuSeperator2.Index = 8
        Me.mnuSeperator2.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 9
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSettings
        '
        Me.mnuSettings.Index = 1
        Me.mnuSettings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOutputMp3BitRate})
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuOutputMp3BitRate
        '
        Me.mnuOutputMp3BitRate.Index = 0
        Me.mnuOutputMp3BitRate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBitrate64, Me.mnuBitrate80, Me.mnuBitrate96, Me.mnuBitrate128, Me.mnuBitrate192})
        Me.mnuOutputMp3BitRate.Text = "Output MP3 Bitrate (kbps)"
        '
        'mnuBitrate64
        '
        Me.mnuBitrate64.Index = 0
        Me.mnuBitrate64.RadioCheck = True
        Me.mnuBitrate64.Text = "64"
        '
        'mnuBitrate80
        '
        Me.mnuBitrate80.Index = 1
        Me.mnuBitrate80.RadioCheck = True
        Me.mnuBitrate80.Text = "80"
        '
        'mnuBitrate96
        '
        Me.mnuBitrate96.Index = 2
        Me.mnuBitrate96.RadioCheck = True
        Me.mnuBitrate96.Text = "96"
        '
        'mnuBitrate128
        '
        Me.mnuBitrate128.Checked = True
        Me.mnuBitrate128.Index = 3
        Me.mnuBitrate128.RadioCheck = True
        Me.mnuBitrate128.Text = "128"
        '
        'mnuBitrate192
        '
        Me.mnuBitrate192.Index = 4
        Me.mnuBitrate192.RadioCheck = True
        Me.mnuBitrate192.Text = "192"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpTopics, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpTopics
        '
        Me.mnuHelpTopics.Index = 0
        Me.mnuHelpTopics.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelpTopics.Text = "Help Topics"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Text = "About..."
        '
        'lblEndAt
        '
        Me.lblEndAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEndAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndAt.Location = New System.Drawing.Point(272, 144)
        Me.lblEndAt.Name = "lblEndAt"
        Me.lblEndAt.Size = New System.Drawing.Size(56, 23)
        Me.lblEndAt.TabIndex = 5
        Me.lblEndAt.Text = "End at:"
        Me.lblEndAt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartAt
        '
        Me.lblStartAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStartAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartAt.Location = New System.Drawing.Point(8, 144)
        Me.lblStartAt.Name = "lblStartAt"
        Me.lblStartAt.Size = New System.Drawing.Size(56, 23)
        Me.lblStartAt.TabIndex = 2
        Me.lblStartAt.Text = "Start at:"
        Me.lblStartAt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'objSaveFileDlg
        '
        Me.objSaveFileDlg.DefaultExt = "mp3"
        Me.objSaveFileDlg.Filter = "MP3 Files (*.mp3)|*.mp3"
        Me.objSaveFileDlg.Title = "Save As..."
        '
        'lblCurrentPlayTime
        '
        Me.lblCurrentPlayTime.BackColor = System.Drawing.Color.Black
        Me.lblCurrentPlayTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPlayTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCurrentPlayTime.Location = New System.Drawing.Point(8, 104)
        Me.lblCurrentPlayTime.Name = "lblCurrentPlayTime"
        Me.lblCurrentPlayTime.Size = New System.Drawing.Size(464, 23)
        Me.lblCurrentPlayTime.TabIndex = 9
        Me.lblCurrentPlayTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrPlayTime
        '
        Me.tmrPlayTime.Enabled = True
        Me.tmrPlayTime.SynchronizingObject = Me
        '
        'objProgressBar
        '
        Me.objProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.objProgressBar.Location = New System.Drawing.Point(0, 172)
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(482, 23)
        Me.objProgressBar.Step = 1
        Me.objProgressBar.TabIndex = 8
        Me.objProgressBar.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(482, 195)
        Me.Controls.Add(Me.objProgressBar)
        Me.Controls.Add(Me.lblCurrentPlayTime)
        Me.Controls.Add(Me.lblStartAt)
        Me.Controls.Add(Me.lblEndAt)
        Me.Controls.Add(Me.nupdEndTime)
        Me.Controls.Add(Me.nupdStartTime)
        Me.Controls.Add(Me.cmdMarkEnd)
        Me.Controls.Add(Me.cmdMarkStart)
        Me.Controls.Add(Me.tbrMenu)
        Me.Controls.Add(Me.objMediaPlayer)
        Me.Controls.Add(Me.objVideoEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.mmnuMenu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Media Audio Cutter"
        CType(Me.objVideoEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objMediaPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupdStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupdEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmrPlayTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
