<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileAnalyse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileQuickStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportBin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportGPX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportKML = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportNMEA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportDAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerAGPS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoggerDeviceID = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsGeoTagger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsHedCam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsPOI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsShortcuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsUninstall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblBanner = New System.Windows.Forms.Label()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msMain.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuLogger, Me.mnuTools, Me.mnuHelp})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(520, 24)
        Me.msMain.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileAnalyse, Me.mnuFileQuickStats, Me.mnuFileImport, Me.mnuFileRecent, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        Me.mnuFileAnalyse.Name = "mnuFileAnalyse"
        Me.mnuFileAnalyse.Text = "&Trip Analyser"
        Me.mnuFileQuickStats.Name = "mnuFileQuickStats"
        Me.mnuFileQuickStats.Text = "&Quick Statistics"
        Me.mnuFileImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportBin, Me.mnuImportGPX, Me.mnuImportKML, Me.mnuImportNMEA, Me.mnuImportDAT})
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Text = "&Import"
        Me.mnuImportBin.Name = "mnuImportBin"
        Me.mnuImportBin.Text = "Logger &bin file"
        Me.mnuImportGPX.Name = "mnuImportGPX"
        Me.mnuImportGPX.Text = "&GPX"
        Me.mnuImportKML.Name = "mnuImportKML"
        Me.mnuImportKML.Text = "&KML"
        Me.mnuImportNMEA.Name = "mnuImportNMEA"
        Me.mnuImportNMEA.Text = "&NMEA"
        Me.mnuImportDAT.Name = "mnuImportDAT"
        Me.mnuImportDAT.Text = "&DAT"
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Text = "&Recent Files"
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuLogger
        '
        Me.mnuLogger.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoggerConnect, Me.mnuLoggerDownload, Me.mnuLoggerConfigure, Me.mnuLoggerClear, Me.mnuLoggerPosition, Me.mnuLoggerAGPS, Me.mnuLoggerDeviceID})
        Me.mnuLogger.Name = "mnuLogger"
        Me.mnuLogger.Text = "&Logger"
        Me.mnuLoggerConnect.Name = "mnuLoggerConnect"
        Me.mnuLoggerConnect.Text = "&Connect"
        Me.mnuLoggerDownload.Name = "mnuLoggerDownload"
        Me.mnuLoggerDownload.Text = "&Download"
        Me.mnuLoggerConfigure.Name = "mnuLoggerConfigure"
        Me.mnuLoggerConfigure.Text = "Con&figure"
        Me.mnuLoggerClear.Name = "mnuLoggerClear"
        Me.mnuLoggerClear.Text = "C&lear Memory"
        Me.mnuLoggerPosition.Name = "mnuLoggerPosition"
        Me.mnuLoggerPosition.Text = "&Position"
        Me.mnuLoggerAGPS.Name = "mnuLoggerAGPS"
        Me.mnuLoggerAGPS.Text = "&AGPS"
        Me.mnuLoggerDeviceID.Name = "mnuLoggerDeviceID"
        Me.mnuLoggerDeviceID.Text = "Device &ID"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsGeoTagger, Me.mnuToolsHedCam, Me.mnuToolsPOI, Me.mnuToolsOptions, Me.mnuToolsShortcuts, Me.mnuToolsUninstall})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        Me.mnuToolsGeoTagger.Name = "mnuToolsGeoTagger"
        Me.mnuToolsGeoTagger.Text = "&GeoTagger"
        Me.mnuToolsHedCam.Name = "mnuToolsHedCam"
        Me.mnuToolsHedCam.Text = "&HedCam"
        Me.mnuToolsPOI.Name = "mnuToolsPOI"
        Me.mnuToolsPOI.Text = "&POI Library"
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Text = "&Options"
        Me.mnuToolsShortcuts.Name = "mnuToolsShortcuts"
        Me.mnuToolsShortcuts.Text = "Desktop &Shortcuts"
        Me.mnuToolsUninstall.Name = "mnuToolsUninstall"
        Me.mnuToolsUninstall.Text = "&Remove Shortcuts"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout, Me.mnuHelpActivate})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Text = "&About"
        Me.mnuHelpActivate.Name = "mnuHelpActivate"
        Me.mnuHelpActivate.Text = "A&ctivate"
        '
        'lblBanner
        '
        Me.lblBanner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblBanner.Name = "lblBanner"
        Me.lblBanner.TabIndex = 1
        Me.lblBanner.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.ssMain.Name = "ssMain"
        Me.ssMain.TabIndex = 2
        Me.tsslStatus.Name = "tsslStatus"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 240)
        Me.Controls.Add(Me.lblBanner)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmMain"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileAnalyse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileQuickStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportBin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportGPX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportKML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportNMEA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportDAT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerConfigure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerAGPS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerDeviceID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsGeoTagger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsHedCam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPOI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsShortcuts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUninstall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBanner As System.Windows.Forms.Label
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
