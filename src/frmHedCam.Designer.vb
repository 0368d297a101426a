<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHedCam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHedCam))
        Me.tmrRoute = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenRoute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCompass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAltitude = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewMFDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRoute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSyncronise = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSyncroniseSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.tlpImages = New System.Windows.Forms.TableLayoutPanel()
        Me.pbMfds = New System.Windows.Forms.PictureBox()
        Me.pbDirection = New System.Windows.Forms.PictureBox()
        Me.pbSpeed = New System.Windows.Forms.PictureBox()
        Me.pbAltitude = New System.Windows.Forms.PictureBox()
        Me.pbRoute = New System.Windows.Forms.PictureBox()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.AWMPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.MenuStrip1.SuspendLayout()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.tlpImages.SuspendLayout()
        CType(Me.pbMfds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AWMPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrRoute
        '
        Me.tmrRoute.Interval = 200
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuSyncronise})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(832, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpenVideo, Me.mnuFileOpenRoute, Me.ToolStripSeparator1, Me.mnuFileExport, Me.ToolStripSeparator2, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileOpenVideo
        '
        Me.mnuFileOpenVideo.Name = "mnuFileOpenVideo"
        Me.mnuFileOpenVideo.Size = New System.Drawing.Size(163, 22)
        Me.mnuFileOpenVideo.Text = "Open Video"
        '
        'mnuFileOpenRoute
        '
        Me.mnuFileOpenRoute.Name = "mnuFileOpenRoute"
        Me.mnuFileOpenRoute.Size = New System.Drawing.Size(163, 22)
        Me.mnuFileOpenRoute.Text = "Open Route data"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(160, 6)
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Enabled = False
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(163, 22)
        Me.mnuFileExport.Text = "Export Video"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(160, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(163, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.CheckOnClick = True
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewCompass, Me.mnuViewAltitude, Me.mnuViewSpeed, Me.mnuViewMFDS, Me.mnuViewRoute})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewCompass
        '
        Me.mnuViewCompass.Checked = True
        Me.mnuViewCompass.CheckOnClick = True
        Me.mnuViewCompass.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewCompass.Name = "mnuViewCompass"
        Me.mnuViewCompass.Size = New System.Drawing.Size(204, 22)
        Me.mnuViewCompass.Text = "Compass"
        '
        'mnuViewAltitude
        '
        Me.mnuViewAltitude.Checked = True
        Me.mnuViewAltitude.CheckOnClick = True
        Me.mnuViewAltitude.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewAltitude.Name = "mnuViewAltitude"
        Me.mnuViewAltitude.Size = New System.Drawing.Size(204, 22)
        Me.mnuViewAltitude.Text = "Altitude"
        '
        'mnuViewSpeed
        '
        Me.mnuViewSpeed.Checked = True
        Me.mnuViewSpeed.CheckOnClick = True
        Me.mnuViewSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewSpeed.Name = "mnuViewSpeed"
        Me.mnuViewSpeed.Size = New System.Drawing.Size(204, 22)
        Me.mnuViewSpeed.Text = "Speed"
        '
        'mnuViewMFDS
        '
        Me.mnuViewMFDS.Checked = True
        Me.mnuViewMFDS.CheckOnClick = True
        Me.mnuViewMFDS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewMFDS.Name = "mnuViewMFDS"
        Me.mnuViewMFDS.Size = New System.Drawing.Size(204, 22)
        Me.mnuViewMFDS.Text = "Multi-Functional Display"
        '
        'mnuViewRoute
        '
        Me.mnuViewRoute.Checked = True
        Me.mnuViewRoute.CheckOnClick = True
        Me.mnuViewRoute.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewRoute.Name = "mnuViewRoute"
        Me.mnuViewRoute.Size = New System.Drawing.Size(204, 22)
        Me.mnuViewRoute.Text = "Route"
        '
        'mnuSyncronise
        '
        Me.mnuSyncronise.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSyncroniseSync})
        Me.mnuSyncronise.Name = "mnuSyncronise"
        Me.mnuSyncronise.Size = New System.Drawing.Size(76, 20)
        Me.mnuSyncronise.Text = "Syncronise"
        '
        'mnuSyncroniseSync
        '
        Me.mnuSyncroniseSync.Name = "mnuSyncroniseSync"
        Me.mnuSyncroniseSync.Size = New System.Drawing.Size(99, 22)
        Me.mnuSyncroniseSync.Text = "Sync"
        '
        'scMain
        '
        Me.scMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scMain.Location = New System.Drawing.Point(0, 27)
        Me.scMain.Name = "scMain"
        Me.scMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.AWMPlayer)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.tlpImages)
        Me.scMain.Size = New System.Drawing.Size(832, 614)
        Me.scMain.SplitterDistance = 435
        Me.scMain.TabIndex = 14
        '
        'tlpImages
        '
        Me.tlpImages.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpImages.ColumnCount = 5
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66666!))
        Me.tlpImages.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66666!))
        Me.tlpImages.Controls.Add(Me.pbMfds, 3, 0)
        Me.tlpImages.Controls.Add(Me.pbDirection, 0, 0)
        Me.tlpImages.Controls.Add(Me.pbSpeed, 2, 0)
        Me.tlpImages.Controls.Add(Me.pbAltitude, 1, 0)
        Me.tlpImages.Controls.Add(Me.pbRoute, 4, 0)
        Me.tlpImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImages.Location = New System.Drawing.Point(0, 0)
        Me.tlpImages.Name = "tlpImages"
        Me.tlpImages.RowCount = 1
        Me.tlpImages.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImages.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpImages.Size = New System.Drawing.Size(832, 175)
        Me.tlpImages.TabIndex = 0
        '
        'pbMfds
        '
        Me.pbMfds.BackColor = System.Drawing.Color.Transparent
        Me.pbMfds.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbMfds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbMfds.Image = My.Resources.Resources.mfds_bezel
        Me.pbMfds.Location = New System.Drawing.Point(502, 4)
        Me.pbMfds.Name = "pbMfds"
        Me.pbMfds.Size = New System.Drawing.Size(159, 167)
        Me.pbMfds.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMfds.TabIndex = 17
        Me.pbMfds.TabStop = False
        '
        'pbDirection
        '
        Me.pbDirection.BackColor = System.Drawing.Color.Transparent
        Me.pbDirection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbDirection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbDirection.Image = My.Resources.Resources.compassRose
        Me.pbDirection.Location = New System.Drawing.Point(4, 4)
        Me.pbDirection.Name = "pbDirection"
        Me.pbDirection.Size = New System.Drawing.Size(159, 167)
        Me.pbDirection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbDirection.TabIndex = 4
        Me.pbDirection.TabStop = False
        '
        'pbSpeed
        '
        Me.pbSpeed.BackColor = System.Drawing.Color.Transparent
        Me.pbSpeed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSpeed.Image = My.Resources.Resources.speedMeterFace
        Me.pbSpeed.Location = New System.Drawing.Point(336, 4)
        Me.pbSpeed.Name = "pbSpeed"
        Me.pbSpeed.Size = New System.Drawing.Size(159, 167)
        Me.pbSpeed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSpeed.TabIndex = 10
        Me.pbSpeed.TabStop = False
        '
        'pbAltitude
        '
        Me.pbAltitude.BackColor = System.Drawing.Color.Transparent
        Me.pbAltitude.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbAltitude.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbAltitude.Image = My.Resources.Resources.altimeterFace
        Me.pbAltitude.Location = New System.Drawing.Point(170, 4)
        Me.pbAltitude.Name = "pbAltitude"
        Me.pbAltitude.Size = New System.Drawing.Size(159, 167)
        Me.pbAltitude.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbAltitude.TabIndex = 5
        Me.pbAltitude.TabStop = False
        '
        'pbRoute
        '
        Me.pbRoute.BackColor = System.Drawing.SystemColors.Control
        Me.pbRoute.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbRoute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbRoute.Image = My.Resources.Resources.noRoute
        Me.pbRoute.Location = New System.Drawing.Point(668, 4)
        Me.pbRoute.Name = "pbRoute"
        Me.pbRoute.Size = New System.Drawing.Size(160, 167)
        Me.pbRoute.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbRoute.TabIndex = 14
        Me.pbRoute.TabStop = False
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        Me.tmrUpdate.Interval = 50
        '
        'AWMPlayer
        '
        Me.AWMPlayer.Enabled = True
        Me.AWMPlayer.Location = New System.Drawing.Point(4, 0)
        Me.AWMPlayer.Name = "AWMPlayer"
        Me.AWMPlayer.OcxState = CType(resources.GetObject("AWMPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AWMPlayer.Size = New System.Drawing.Size(824, 433)
        Me.AWMPlayer.TabIndex = 0
        '
        'frmHedCam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(832, 642)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmHedCam"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "frmHedCam"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.tlpImages.ResumeLayout(False)
        CType(Me.pbMfds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AWMPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewCompass As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewAltitude As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileOpenVideo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileOpenRoute As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewSpeed As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tmrRoute As System.Windows.Forms.Timer
    Private WithEvents mnuViewRoute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSyncronise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSyncroniseSync As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents scMain As System.Windows.Forms.SplitContainer
    Private WithEvents pbRoute As System.Windows.Forms.PictureBox
    Private WithEvents pbSpeed As System.Windows.Forms.PictureBox
    Private WithEvents pbAltitude As System.Windows.Forms.PictureBox
    Private WithEvents pbDirection As System.Windows.Forms.PictureBox
    Private WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents mnuFileExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuViewMFDS As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents pbMfds As System.Windows.Forms.PictureBox
    Private WithEvents tlpImages As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AWMPlayer As AxWMPLib.AxWindowsMediaPlayer
End Class
