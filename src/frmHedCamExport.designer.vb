<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHedCamExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHedCamExport))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsSelectSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbMain = New System.Windows.Forms.PictureBox()
        Me.pbInsert = New System.Windows.Forms.PictureBox()
        Me.pbarSeconds = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.sfdVideo = New System.Windows.Forms.SaveFileDialog()
        Me.tmrProgres = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInsert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(604, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExport, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileExport.Text = "&Export"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(152, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsSelectSize, Me.mnuOptionsCancel})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuOptionsSelectSize
        '
        Me.mnuOptionsSelectSize.Name = "mnuOptionsSelectSize"
        Me.mnuOptionsSelectSize.Size = New System.Drawing.Size(152, 22)
        Me.mnuOptionsSelectSize.Text = "&Select Size"
        '
        'mnuOptionsCancel
        '
        Me.mnuOptionsCancel.Enabled = False
        Me.mnuOptionsCancel.Name = "mnuOptionsCancel"
        Me.mnuOptionsCancel.Size = New System.Drawing.Size(152, 22)
        Me.mnuOptionsCancel.Text = "&Cancel"
        '
        'pbMain
        '
        Me.pbMain.BackColor = System.Drawing.Color.Black
        Me.pbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbMain.Location = New System.Drawing.Point(0, 24)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(604, 268)
        Me.pbMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMain.TabIndex = 1
        Me.pbMain.TabStop = False
        '
        'pbInsert
        '
        Me.pbInsert.Location = New System.Drawing.Point(5, 29)
        Me.pbInsert.Name = "pbInsert"
        Me.pbInsert.Size = New System.Drawing.Size(237, 68)
        Me.pbInsert.TabIndex = 2
        Me.pbInsert.TabStop = False
        '
        'pbarSeconds
        '
        Me.pbarSeconds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarSeconds.Location = New System.Drawing.Point(299, 6)
        Me.pbarSeconds.Name = "pbarSeconds"
        Me.pbarSeconds.Size = New System.Drawing.Size(296, 12)
        Me.pbarSeconds.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbarSeconds.TabIndex = 3
        Me.pbarSeconds.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(193, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(99, 14)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Phase 1"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStatus.Visible = False
        '
        'sfdVideo
        '
        Me.sfdVideo.DefaultExt = "mov"
        Me.sfdVideo.Filter = "Media Files|*.mpg;*.avi;*.wma;*.mov|All Files|*.*"
        Me.sfdVideo.Title = "Enter save video file name"
        '
        'tmrProgres
        '
        '
        'frmHedCamExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 292)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pbarSeconds)
        Me.Controls.Add(Me.pbInsert)
        Me.Controls.Add(Me.pbMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmHedCamExport"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Export Video"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInsert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileExport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuOptionsSelectSize As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents pbInsert As System.Windows.Forms.PictureBox
    Private WithEvents pbarSeconds As System.Windows.Forms.ProgressBar
    Private WithEvents lblStatus As System.Windows.Forms.Label
    Private WithEvents sfdVideo As System.Windows.Forms.SaveFileDialog
    Private WithEvents tmrProgres As System.Windows.Forms.Timer
    Private WithEvents mnuOptionsCancel As System.Windows.Forms.ToolStripMenuItem
End Class
