Partial Class frmAnalyse
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalyse))
        Me.mnuAnalyse = New System.Windows.Forms.MenuStrip
        Me.cmsTrace = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.seg1 = New System.Windows.Forms.ToolStripMenuItem
        Me.seg2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSRMas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveQS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGE = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportMM = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportNMEA = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportKMZpoints = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExportGEarth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGEmaps = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGEarthTour = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExportServer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExportGPSdump = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGPSdumpGPX = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGPSdumpIGC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileImportPOIs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRoute = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewVelocity = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewProfile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewAnimation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTrack = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTraceData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewKm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDetailsShowSummary = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDetailsShowBars = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewShowP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewShowRec = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewShow2Ddata = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewInterpolation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRouteSel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRouteSelTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRouteSelDistance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRouteSelRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewDurationToAccumulativeTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewMaps = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewReCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSmooth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsTrim = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsDelSeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsInactiveData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsTZ = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsLineWidth = New System.Windows.Forms.ToolStripComboBox
        Me.mnuSettingsTraceColour = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTraceSetDefaultTrace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTraceRemoveTrace = New System.Windows.Forms.ToolStripMenuItem
        Me.Segment1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.lblfileName = New System.Windows.Forms.Label
        Me.lblFileHeader = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDistance = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdGoogle = New System.Windows.Forms.Button
        Me.cmsSummary = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsSummaryCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsSummaryCopyCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsShowSummary = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsShowBars = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.pPrevAnalyse = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocAnalyse = New System.Drawing.Printing.PrintDocument
        Me.hpAnalyser = New System.Windows.Forms.HelpProvider
        Me.cmsRoute = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsRouteGrids = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsPOI = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsListPOI = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsListMyPlaces = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsReCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteRotate = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteKm = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteInterpolation = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSelTime = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSelDistance = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSelRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSetupYAxis = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsRouteSmooth = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSpeed = New System.Windows.Forms.CheckBox
        Me.chkLatG = New System.Windows.Forms.CheckBox
        Me.chkLonG = New System.Windows.Forms.CheckBox
        Me.nudGsamples = New System.Windows.Forms.NumericUpDown
        Me.cmdGoogleTour = New System.Windows.Forms.Button
        Me.lblDuration = New System.Windows.Forms.Label
        Me.timFTP = New System.Windows.Forms.Timer(Me.components)
        Me.pbarRoute = New System.Windows.Forms.ProgressBar
        Me.pSetupAnalyse = New System.Windows.Forms.PageSetupDialog
        Me.timUpdateHold = New System.Windows.Forms.Timer(Me.components)
        Me.tbAnalyse = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.panWholePage = New System.Windows.Forms.Panel
        Me.scMain = New System.Windows.Forms.SplitContainer
        Me.scTop = New System.Windows.Forms.SplitContainer
        Me.vsbPicMap = New System.Windows.Forms.VScrollBar
        Me.wbAnalyse1 = New System.Windows.Forms.WebBrowser
        Me.hsbPicMap = New System.Windows.Forms.HScrollBar
        Me.picMap = New System.Windows.Forms.PictureBox
        Me.tcDetails = New System.Windows.Forms.TabControl
        Me.Summary = New System.Windows.Forms.TabPage
        Me.panUser4 = New System.Windows.Forms.Panel
        Me.lblUserDesc4 = New System.Windows.Forms.Label
        Me.lblUserPan4 = New System.Windows.Forms.Label
        Me.panUser3 = New System.Windows.Forms.Panel
        Me.lblUserDesc3 = New System.Windows.Forms.Label
        Me.lblUserPan3 = New System.Windows.Forms.Label
        Me.panUser2 = New System.Windows.Forms.Panel
        Me.lblUserDesc2 = New System.Windows.Forms.Label
        Me.lblUserPan2 = New System.Windows.Forms.Label
        Me.panUser1 = New System.Windows.Forms.Panel
        Me.lblUserDesc1 = New System.Windows.Forms.Label
        Me.lblUserPan1 = New System.Windows.Forms.Label
        Me.panUpSlope = New System.Windows.Forms.Panel
        Me.lblUpSlopeHdr = New System.Windows.Forms.Label
        Me.lblUpSlope = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblDnSlopeHdr = New System.Windows.Forms.Label
        Me.lblDnSlope = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblDurationFlat = New System.Windows.Forms.Label
        Me.lblDurationUp = New System.Windows.Forms.Label
        Me.lblDurationDown = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblLifts = New System.Windows.Forms.Label
        Me.lblDnVertHdr = New System.Windows.Forms.Label
        Me.lblLift = New System.Windows.Forms.Label
        Me.lblDnVert = New System.Windows.Forms.Label
        Me.lblDnVertF = New System.Windows.Forms.Label
        Me.lblDnVertM = New System.Windows.Forms.Label
        Me.panUpVert = New System.Windows.Forms.Panel
        Me.lblUpVertF = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUpVertM = New System.Windows.Forms.Label
        Me.lblUpVert = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDnDistHdr = New System.Windows.Forms.Label
        Me.lblDnDistM = New System.Windows.Forms.Label
        Me.lblDnDistK = New System.Windows.Forms.Label
        Me.lblDnDist = New System.Windows.Forms.Label
        Me.panUpDist = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblFlatDist = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblUpDist = New System.Windows.Forms.Label
        Me.lblUpDistM = New System.Windows.Forms.Label
        Me.lblUpDistK = New System.Windows.Forms.Label
        Me.panUpSpeed = New System.Windows.Forms.Panel
        Me.lblFlatSpdAv = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblFlatSpd = New System.Windows.Forms.Label
        Me.lblFlatSpdK = New System.Windows.Forms.Label
        Me.lblFlatSpdM = New System.Windows.Forms.Label
        Me.lblTotalSpdAv = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblUpSpd = New System.Windows.Forms.Label
        Me.lblUpSpdAv = New System.Windows.Forms.Label
        Me.lblUpSpdK = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblUpSpdM = New System.Windows.Forms.Label
        Me.panDnSpeed = New System.Windows.Forms.Panel
        Me.lblDnSpdHdr = New System.Windows.Forms.Label
        Me.lblDnSpdAv = New System.Windows.Forms.Label
        Me.lblDnSpd = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDnSpdM = New System.Windows.Forms.Label
        Me.lblDnSpdK = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.speedBars = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbSpeedBars = New System.Windows.Forms.PictureBox
        Me.scBottom = New System.Windows.Forms.SplitContainer
        Me.hsbPicSpeed = New System.Windows.Forms.HScrollBar
        Me.picSpeed = New System.Windows.Forms.PictureBox
        Me.hsbPicAlt = New System.Windows.Forms.HScrollBar
        Me.picAlt = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.wbAnalyse2 = New System.Windows.Forms.WebBrowser
        Me.pbDetailsR = New System.Windows.Forms.PictureBox
        Me.vsbPicMap2 = New System.Windows.Forms.VScrollBar
        Me.hsbPicMap2 = New System.Windows.Forms.HScrollBar
        Me.picMap2 = New System.Windows.Forms.PictureBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.pbDetailsS = New System.Windows.Forms.PictureBox
        Me.hsbPicSpeed2 = New System.Windows.Forms.HScrollBar
        Me.picSpeed2 = New System.Windows.Forms.PictureBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.pbDetailsA = New System.Windows.Forms.PictureBox
        Me.hsbPicAlt2 = New System.Windows.Forms.HScrollBar
        Me.picAlt2 = New System.Windows.Forms.PictureBox
        Me.cmdLoadGEmaps = New System.Windows.Forms.Button
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.mnuAnalyse.SuspendLayout()
        Me.cmsTrace.SuspendLayout()
        Me.cmsSummary.SuspendLayout()
        Me.cmsRoute.SuspendLayout()
        CType(Me.nudGsamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbAnalyse.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panWholePage.SuspendLayout()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.scTop.Panel1.SuspendLayout()
        Me.scTop.Panel2.SuspendLayout()
        Me.scTop.SuspendLayout()
        CType(Me.picMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcDetails.SuspendLayout()
        Me.Summary.SuspendLayout()
        Me.panUser4.SuspendLayout()
        Me.panUser3.SuspendLayout()
        Me.panUser2.SuspendLayout()
        Me.panUser1.SuspendLayout()
        Me.panUpSlope.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.panUpVert.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panUpDist.SuspendLayout()
        Me.panUpSpeed.SuspendLayout()
        Me.panDnSpeed.SuspendLayout()
        Me.speedBars.SuspendLayout()
        CType(Me.pbSpeedBars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scBottom.Panel1.SuspendLayout()
        Me.scBottom.Panel2.SuspendLayout()
        Me.scBottom.SuspendLayout()
        CType(Me.picSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.pbDetailsR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMap2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.pbDetailsS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpeed2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.pbDetailsA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAlt2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuAnalyse
        '
        Me.mnuAnalyse.ContextMenuStrip = Me.cmsTrace
        Me.mnuAnalyse.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuSettings, Me.mnuTrace, Me.mnuHelp})
        Me.mnuAnalyse.Location = New System.Drawing.Point(0, 0)
        Me.mnuAnalyse.Name = "mnuAnalyse"
        Me.mnuAnalyse.Size = New System.Drawing.Size(843, 24)
        Me.mnuAnalyse.TabIndex = 0
        Me.mnuAnalyse.Text = "MenuStrip1"
        '
        'cmsTrace
        '
        Me.cmsTrace.AllowMerge = False
        Me.cmsTrace.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.seg1, Me.seg2})
        Me.cmsTrace.Name = "cmsTrace"
        Me.cmsTrace.Size = New System.Drawing.Size(102, 48)
        '
        'seg1
        '
        Me.seg1.Name = "seg1"
        Me.seg1.Size = New System.Drawing.Size(101, 22)
        Me.seg1.Text = "seg 1"
        Me.seg1.ToolTipText = "Set this Segment as the default"
        '
        'seg2
        '
        Me.seg2.Name = "seg2"
        Me.seg2.Size = New System.Drawing.Size(101, 22)
        Me.seg2.Text = "seg 2"
        Me.seg2.ToolTipText = "Set this Segment as the default"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.ToolStripSeparator1, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSRMas, Me.mnuFileSaveQS, Me.mnuFileExport, Me.mnuFileImport, Me.ToolStripSeparator2, Me.mnuFilePageSetup, Me.mnuFilePrintPreview, Me.mnuFilePrint, Me.ToolStripSeparator3, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileOpen.Text = "&Add Routes"
        Me.mnuFileOpen.ToolTipText = "Add a pre-saved Route file to the display"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSave.Text = "&Save"
        Me.mnuFileSave.ToolTipText = "Save Route file to disk"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSaveAs.Text = "Save &As"
        Me.mnuFileSaveAs.ToolTipText = "Save data to a route file as new file"
        '
        'mnuFileSRMas
        '
        Me.mnuFileSRMas.Enabled = False
        Me.mnuFileSRMas.Name = "mnuFileSRMas"
        Me.mnuFileSRMas.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSRMas.Text = "Save Mult-Route As"
        Me.mnuFileSRMas.Visible = False
        '
        'mnuFileSaveQS
        '
        Me.mnuFileSaveQS.Enabled = False
        Me.mnuFileSaveQS.Name = "mnuFileSaveQS"
        Me.mnuFileSaveQS.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileSaveQS.Text = "Save to Quick Statistics"
        '
        'mnuFileExport
        '
        Me.mnuFileExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExportGE, Me.mnuFileExportMM, Me.mnuFileExportCSV, Me.mnuFileExportNMEA, Me.mnuFileExportKMZpoints, Me.ToolStripSeparator5, Me.mnuFileExportGEarth, Me.mnuFileExportGEmaps, Me.mnuFileExportGEarthTour, Me.ToolStripSeparator6, Me.mnuFileExportServer, Me.ToolStripSeparator7, Me.mnuFileExportGPSdump})
        Me.mnuFileExport.Enabled = False
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileExport.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileExport.Text = "&Export"
        Me.mnuFileExport.ToolTipText = "Export a route file"
        '
        'mnuFileExportGE
        '
        Me.mnuFileExportGE.Name = "mnuFileExportGE"
        Me.mnuFileExportGE.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportGE.Text = "Google Earth Format File"
        Me.mnuFileExportGE.ToolTipText = "Save your ValreRa route to a .KML file that is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "compatible with Google Earth."
        '
        'mnuFileExportMM
        '
        Me.mnuFileExportMM.Name = "mnuFileExportMM"
        Me.mnuFileExportMM.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportMM.Text = "Memory Map Format File"
        Me.mnuFileExportMM.ToolTipText = "Save your ValreRa route to a .GPX file that is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "compatible wit" & _
            "h Memory Map and many" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "other applications"
        '
        'mnuFileExportCSV
        '
        Me.mnuFileExportCSV.Name = "mnuFileExportCSV"
        Me.mnuFileExportCSV.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportCSV.Text = "Export to CSV file"
        Me.mnuFileExportCSV.ToolTipText = "Save your ValreRa route to a .CSV file that is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "compatible with M" & _
            "icrosoft Excel."
        '
        'mnuFileExportNMEA
        '
        Me.mnuFileExportNMEA.Name = "mnuFileExportNMEA"
        Me.mnuFileExportNMEA.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportNMEA.Text = "Export to NMEA file"
        Me.mnuFileExportNMEA.ToolTipText = "Save your ValreRa route to a NMEA .MNA file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GPGGA and GPRMC records are cre" & _
            "ated"
        '
        'mnuFileExportKMZpoints
        '
        Me.mnuFileExportKMZpoints.Name = "mnuFileExportKMZpoints"
        Me.mnuFileExportKMZpoints.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportKMZpoints.Text = "Export to KMZ file with data points"
        Me.mnuFileExportKMZpoints.ToolTipText = resources.GetString("mnuFileExportKMZpoints.ToolTipText")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuFileExportGEarth
        '
        Me.mnuFileExportGEarth.Name = "mnuFileExportGEarth"
        Me.mnuFileExportGEarth.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportGEarth.Text = "Google Earth"
        Me.mnuFileExportGEarth.ToolTipText = "Initiate Google Earth and load Route file"
        '
        'mnuFileExportGEmaps
        '
        Me.mnuFileExportGEmaps.Name = "mnuFileExportGEmaps"
        Me.mnuFileExportGEmaps.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportGEmaps.Text = "Google Maps"
        Me.mnuFileExportGEmaps.ToolTipText = "Save Route file to ValreRa servers and Iniate Google Maps"
        '
        'mnuFileExportGEarthTour
        '
        Me.mnuFileExportGEarthTour.Name = "mnuFileExportGEarthTour"
        Me.mnuFileExportGEarthTour.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportGEarthTour.Text = "Google Tour"
        Me.mnuFileExportGEarthTour.ToolTipText = "Initiate Google Earth as an internal application " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and load Route file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This will al" & _
            "low the route data recorded to be viewed as a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "computer generated graphical animation virtu" & _
            "al tour."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(253, 6)
        '
        'mnuFileExportServer
        '
        Me.mnuFileExportServer.Name = "mnuFileExportServer"
        Me.mnuFileExportServer.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportServer.Text = "Google Earth file to Server"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(253, 6)
        '
        'mnuFileExportGPSdump
        '
        Me.mnuFileExportGPSdump.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExportGPSdumpGPX, Me.mnuFileExportGPSdumpIGC})
        Me.mnuFileExportGPSdump.Name = "mnuFileExportGPSdump"
        Me.mnuFileExportGPSdump.Size = New System.Drawing.Size(256, 22)
        Me.mnuFileExportGPSdump.Text = "Flight Related Formats"
        '
        'mnuFileExportGPSdumpGPX
        '
        Me.mnuFileExportGPSdumpGPX.Name = "mnuFileExportGPSdumpGPX"
        Me.mnuFileExportGPSdumpGPX.Size = New System.Drawing.Size(190, 22)
        Me.mnuFileExportGPSdumpGPX.Text = "Export GPX file format"
        '
        'mnuFileExportGPSdumpIGC
        '
        Me.mnuFileExportGPSdumpIGC.Name = "mnuFileExportGPSdumpIGC"
        Me.mnuFileExportGPSdumpIGC.Size = New System.Drawing.Size(190, 22)
        Me.mnuFileExportGPSdumpIGC.Text = "Export IGC file format"
        '
        'mnuFileImport
        '
        Me.mnuFileImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileImportPOIs})
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileImport.Text = "&Import"
        Me.mnuFileImport.ToolTipText = "Import data options"
        '
        'mnuFileImportPOIs
        '
        Me.mnuFileImportPOIs.Enabled = False
        Me.mnuFileImportPOIs.Name = "mnuFileImportPOIs"
        Me.mnuFileImportPOIs.Size = New System.Drawing.Size(140, 22)
        Me.mnuFileImportPOIs.Text = "Import POI's"
        Me.mnuFileImportPOIs.ToolTipText = "Import previously set POI data from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "another save Route File (.GBF)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFilePageSetup
        '
        Me.mnuFilePageSetup.Name = "mnuFilePageSetup"
        Me.mnuFilePageSetup.Size = New System.Drawing.Size(195, 22)
        Me.mnuFilePageSetup.Text = "Page Setup"
        Me.mnuFilePageSetup.ToolTipText = "Page and print setup"
        '
        'mnuFilePrintPreview
        '
        Me.mnuFilePrintPreview.Name = "mnuFilePrintPreview"
        Me.mnuFilePrintPreview.Size = New System.Drawing.Size(195, 22)
        Me.mnuFilePrintPreview.Text = "Print Preview"
        Me.mnuFilePrintPreview.ToolTipText = "Create a print preview which can be printed"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(195, 22)
        Me.mnuFilePrint.Text = "Print"
        Me.mnuFilePrint.ToolTipText = "Print current page to the default or selected printer"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(192, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuFileExit.Size = New System.Drawing.Size(195, 22)
        Me.mnuFileExit.Text = "E&xit"
        Me.mnuFileExit.ToolTipText = "Close the analysis screen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Data is no" & _
            "t lost when this screen is closed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "but any unsaved data will be lost if the main" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "screen is c" & _
            "losed."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRoute, Me.mnuViewVertical, Me.mnuViewVelocity, Me.mnuViewProfile, Me.ToolStripSeparator4, Me.mnuViewAnimation, Me.mnuViewTrack, Me.mnuViewTraceData, Me.mnuViewZoomIn, Me.mnuViewZoomOut, Me.mnuViewKm, Me.mnuViewDetails, Me.mnuViewShowP, Me.mnuViewShowRec, Me.mnuViewFilter, Me.mnuViewShow2Ddata, Me.mnuViewInterpolation, Me.mnuViewRouteSel, Me.mnuViewDurationToAccumulativeTime, Me.mnuViewMaps, Me.mnuViewReCenter, Me.mnuViewSmooth})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "View"
        '
        'mnuViewRoute
        '
        Me.mnuViewRoute.Enabled = False
        Me.mnuViewRoute.Name = "mnuViewRoute"
        Me.mnuViewRoute.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewRoute.Text = "Route"
        Me.mnuViewRoute.Visible = False
        '
        'mnuViewVertical
        '
        Me.mnuViewVertical.Enabled = False
        Me.mnuViewVertical.Name = "mnuViewVertical"
        Me.mnuViewVertical.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewVertical.Text = "Altitude"
        Me.mnuViewVertical.Visible = False
        '
        'mnuViewVelocity
        '
        Me.mnuViewVelocity.Enabled = False
        Me.mnuViewVelocity.Name = "mnuViewVelocity"
        Me.mnuViewVelocity.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewVelocity.Text = "Velocity"
        Me.mnuViewVelocity.Visible = False
        '
        'mnuViewProfile
        '
        Me.mnuViewProfile.Name = "mnuViewProfile"
        Me.mnuViewProfile.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewProfile.Text = "Profile"
        Me.mnuViewProfile.ToolTipText = "Show Profile display (Altitude and Speed)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(237, 6)
        '
        'mnuViewAnimation
        '
        Me.mnuViewAnimation.Enabled = False
        Me.mnuViewAnimation.Name = "mnuViewAnimation"
        Me.mnuViewAnimation.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewAnimation.Text = "Animation && POI"
        Me.mnuViewAnimation.ToolTipText = "Animation and Points of Interest"
        '
        'mnuViewTrack
        '
        Me.mnuViewTrack.Name = "mnuViewTrack"
        Me.mnuViewTrack.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewTrack.Text = "ValreRa-Track Utility"
        Me.mnuViewTrack.ToolTipText = "Select the ValreRa-Track Utility" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This utility can be used to ex" & _
            "tract individual" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "laps from a continuous data stream"
        Me.mnuViewTrack.Visible = False
        '
        'mnuViewTraceData
        '
        Me.mnuViewTraceData.Name = "mnuViewTraceData"
        Me.mnuViewTraceData.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewTraceData.Text = "Select Trace Data"
        Me.mnuViewTraceData.ToolTipText = "Select Trace Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If more th" & _
            "an one trace is displayed use this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "utility to show/hide individual traces" & _
            " and select" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the default trace."
        Me.mnuViewTraceData.Visible = False
        '
        'mnuViewZoomIn
        '
        Me.mnuViewZoomIn.Name = "mnuViewZoomIn"
        Me.mnuViewZoomIn.ShortcutKeyDisplayString = "+"
        Me.mnuViewZoomIn.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewZoomIn.Text = "Zoom In"
        '
        'mnuViewZoomOut
        '
        Me.mnuViewZoomOut.Name = "mnuViewZoomOut"
        Me.mnuViewZoomOut.ShortcutKeyDisplayString = "-"
        Me.mnuViewZoomOut.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewZoomOut.Text = "Zoom Out"
        '
        'mnuViewKm
        '
        Me.mnuViewKm.Name = "mnuViewKm"
        Me.mnuViewKm.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewKm.Text = "Distance in km"
        Me.mnuViewKm.ToolTipText = "Show distances and Speed in Metric or Imperial values"
        '
        'mnuViewDetails
        '
        Me.mnuViewDetails.Checked = True
        Me.mnuViewDetails.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewDetails.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDetailsShowSummary, Me.mnuDetailsShowBars})
        Me.mnuViewDetails.Name = "mnuViewDetails"
        Me.mnuViewDetails.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewDetails.Text = "Route Summary"
        Me.mnuViewDetails.ToolTipText = "Show Route Summary when checked"
        '
        'mnuDetailsShowSummary
        '
        Me.mnuDetailsShowSummary.Enabled = False
        Me.mnuDetailsShowSummary.Name = "mnuDetailsShowSummary"
        Me.mnuDetailsShowSummary.Size = New System.Drawing.Size(163, 22)
        Me.mnuDetailsShowSummary.Text = "Show Summary"
        '
        'mnuDetailsShowBars
        '
        Me.mnuDetailsShowBars.Enabled = False
        Me.mnuDetailsShowBars.Name = "mnuDetailsShowBars"
        Me.mnuDetailsShowBars.Size = New System.Drawing.Size(163, 22)
        Me.mnuDetailsShowBars.Text = "Show Speed Bars"
        '
        'mnuViewShowP
        '
        Me.mnuViewShowP.Name = "mnuViewShowP"
        Me.mnuViewShowP.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewShowP.Text = "Show Position"
        Me.mnuViewShowP.ToolTipText = "Show display detail instead of filename when checked"
        '
        'mnuViewShowRec
        '
        Me.mnuViewShowRec.Name = "mnuViewShowRec"
        Me.mnuViewShowRec.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewShowRec.Text = "Show Date/Time"
        Me.mnuViewShowRec.ToolTipText = "Show Record number or Date/Time as" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "appropriate instead of filename when chec" & _
            "ked"
        '
        'mnuViewFilter
        '
        Me.mnuViewFilter.Checked = True
        Me.mnuViewFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewFilter.Name = "mnuViewFilter"
        Me.mnuViewFilter.ShortcutKeyDisplayString = ""
        Me.mnuViewFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuViewFilter.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewFilter.Text = "&Filtered Data"
        '
        'mnuViewShow2Ddata
        '
        Me.mnuViewShow2Ddata.Name = "mnuViewShow2Ddata"
        Me.mnuViewShow2Ddata.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewShow2Ddata.Text = "Show 2D data"
        Me.mnuViewShow2Ddata.ToolTipText = "Show 2D data when checked." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note - Data may be unre" & _
            "liable"
        Me.mnuViewShow2Ddata.Visible = False
        '
        'mnuViewInterpolation
        '
        Me.mnuViewInterpolation.Checked = True
        Me.mnuViewInterpolation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewInterpolation.Name = "mnuViewInterpolation"
        Me.mnuViewInterpolation.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewInterpolation.Text = "Interpolation"
        Me.mnuViewInterpolation.ToolTipText = "Checking this option will join up any" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "segmented portions of the display"
        '
        'mnuViewRouteSel
        '
        Me.mnuViewRouteSel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRouteSelTime, Me.mnuViewRouteSelDistance, Me.mnuViewRouteSelRecord})
        Me.mnuViewRouteSel.Name = "mnuViewRouteSel"
        Me.mnuViewRouteSel.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewRouteSel.Text = "Select 'X'Axis"
        Me.mnuViewRouteSel.ToolTipText = "When viewing Altitude or Speed this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "option will allow the 'X' axis to be " & _
            "set to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Time, Distance or record number"
        '
        'mnuViewRouteSelTime
        '
        Me.mnuViewRouteSelTime.Name = "mnuViewRouteSelTime"
        Me.mnuViewRouteSelTime.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewRouteSelTime.Text = "View by Time"
        '
        'mnuViewRouteSelDistance
        '
        Me.mnuViewRouteSelDistance.Name = "mnuViewRouteSelDistance"
        Me.mnuViewRouteSelDistance.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewRouteSelDistance.Text = "View by Distance"
        '
        'mnuViewRouteSelRecord
        '
        Me.mnuViewRouteSelRecord.Name = "mnuViewRouteSelRecord"
        Me.mnuViewRouteSelRecord.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewRouteSelRecord.Text = "View by Record"
        '
        'mnuViewDurationToAccumulativeTime
        '
        Me.mnuViewDurationToAccumulativeTime.Name = "mnuViewDurationToAccumulativeTime"
        Me.mnuViewDurationToAccumulativeTime.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewDurationToAccumulativeTime.Text = "Duration to Accumulative Time"
        Me.mnuViewDurationToAccumulativeTime.ToolTipText = resources.GetString("mnuViewDurationToAccumulativeTime.ToolTipText")
        '
        'mnuViewMaps
        '
        Me.mnuViewMaps.Checked = True
        Me.mnuViewMaps.CheckOnClick = True
        Me.mnuViewMaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewMaps.Enabled = False
        Me.mnuViewMaps.Name = "mnuViewMaps"
        Me.mnuViewMaps.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuViewMaps.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewMaps.Text = "Show Map"
        Me.mnuViewMaps.ToolTipText = "If an internet connection is avalable then" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the route display will show a map i" & _
            "mage." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Unchecking this option will switch this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "display off."
        '
        'mnuViewReCenter
        '
        Me.mnuViewReCenter.Enabled = False
        Me.mnuViewReCenter.Name = "mnuViewReCenter"
        Me.mnuViewReCenter.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewReCenter.Text = "Re Centre Map"
        Me.mnuViewReCenter.ToolTipText = "Re-Centre the Google Maps image"
        '
        'mnuViewSmooth
        '
        Me.mnuViewSmooth.Checked = True
        Me.mnuViewSmooth.CheckOnClick = True
        Me.mnuViewSmooth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewSmooth.Name = "mnuViewSmooth"
        Me.mnuViewSmooth.Size = New System.Drawing.Size(240, 22)
        Me.mnuViewSmooth.Text = "Smooth line"
        Me.mnuViewSmooth.ToolTipText = "Smooth Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When checked the program will at" & _
            "tempt to draw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a smooth line between the GPS data points. The " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "effect is mor" & _
            "e noticable when data has been " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "collected at a slower rate"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsTrim, Me.mnuSettingsDelSeg, Me.mnuSettingsInactiveData, Me.mnuSettingsDetails, Me.mnuSettingsTZ, Me.mnuSettingsLineWidth, Me.mnuSettingsTraceColour})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(61, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuSettingsTrim
        '
        Me.mnuSettingsTrim.Enabled = False
        Me.mnuSettingsTrim.Name = "mnuSettingsTrim"
        Me.mnuSettingsTrim.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsTrim.Text = "Trim Data Stream"
        Me.mnuSettingsTrim.ToolTipText = "This utility can be used to trim data from the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "begining or from the end of the d" & _
            "ata stream." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This is usefull for removing data that " & _
            "is not " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "relative to the data being displayed."
        '
        'mnuSettingsDelSeg
        '
        Me.mnuSettingsDelSeg.Enabled = False
        Me.mnuSettingsDelSeg.Name = "mnuSettingsDelSeg"
        Me.mnuSettingsDelSeg.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsDelSeg.Text = "Delete Segment"
        Me.mnuSettingsDelSeg.ToolTipText = "Delete Segment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This utility a" & _
            "llows for the deletion from the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data stream of a segment of data. Using this " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "opt" & _
            "ion deletes the data and if saved this operation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can't be undone."
        '
        'mnuSettingsInactiveData
        '
        Me.mnuSettingsInactiveData.Enabled = False
        Me.mnuSettingsInactiveData.Name = "mnuSettingsInactiveData"
        Me.mnuSettingsInactiveData.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsInactiveData.Text = "Delete Inactive Data"
        Me.mnuSettingsInactiveData.ToolTipText = resources.GetString("mnuSettingsInactiveData.ToolTipText")
        '
        'mnuSettingsDetails
        '
        Me.mnuSettingsDetails.Enabled = False
        Me.mnuSettingsDetails.Name = "mnuSettingsDetails"
        Me.mnuSettingsDetails.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsDetails.Text = "Trip Details"
        Me.mnuSettingsDetails.ToolTipText = "Enter user information that is relevent to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this trip. Information is saved with t" & _
            "he " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "route information."
        '
        'mnuSettingsTZ
        '
        Me.mnuSettingsTZ.Enabled = False
        Me.mnuSettingsTZ.Name = "mnuSettingsTZ"
        Me.mnuSettingsTZ.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsTZ.Text = "Set Time Zone"
        '
        'mnuSettingsLineWidth
        '
        Me.mnuSettingsLineWidth.AutoToolTip = True
        Me.mnuSettingsLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mnuSettingsLineWidth.Items.AddRange(New Object() {"Line Width = 1", "Line Width = 2", "Line Width = 3", "Line Width = 4"})
        Me.mnuSettingsLineWidth.Name = "mnuSettingsLineWidth"
        Me.mnuSettingsLineWidth.Size = New System.Drawing.Size(100, 23)
        Me.mnuSettingsLineWidth.ToolTipText = "Set the line width, Only applies to Route display"
        Me.mnuSettingsLineWidth.Visible = False
        '
        'mnuSettingsTraceColour
        '
        Me.mnuSettingsTraceColour.Enabled = False
        Me.mnuSettingsTraceColour.Name = "mnuSettingsTraceColour"
        Me.mnuSettingsTraceColour.Size = New System.Drawing.Size(180, 22)
        Me.mnuSettingsTraceColour.Text = "Select Trace Colours"
        '
        'mnuTrace
        '
        Me.mnuTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTraceSetDefaultTrace, Me.mnuTraceRemoveTrace, Me.Segment1ToolStripMenuItem})
        Me.mnuTrace.Name = "mnuTrace"
        Me.mnuTrace.Size = New System.Drawing.Size(52, 20)
        Me.mnuTrace.Text = "&Traces"
        Me.mnuTrace.ToolTipText = "Enable or disable route traces" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Displayed traces ca" & _
            "n be switched on or off" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "here. The item selected in Bold is the default" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "trace." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Right clicking a trace will set it as the default."
        Me.mnuTrace.Visible = False
        '
        'mnuTraceSetDefaultTrace
        '
        Me.mnuTraceSetDefaultTrace.Name = "mnuTraceSetDefaultTrace"
        Me.mnuTraceSetDefaultTrace.Size = New System.Drawing.Size(205, 22)
        Me.mnuTraceSetDefaultTrace.Text = "Select Default Trace"
        '
        'mnuTraceRemoveTrace
        '
        Me.mnuTraceRemoveTrace.Name = "mnuTraceRemoveTrace"
        Me.mnuTraceRemoveTrace.Size = New System.Drawing.Size(205, 22)
        Me.mnuTraceRemoveTrace.Text = "Remove Traces From List"
        '
        'Segment1ToolStripMenuItem
        '
        Me.Segment1ToolStripMenuItem.Checked = True
        Me.Segment1ToolStripMenuItem.CheckOnClick = True
        Me.Segment1ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Segment1ToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Segment1ToolStripMenuItem.Name = "Segment1ToolStripMenuItem"
        Me.Segment1ToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.Segment1ToolStripMenuItem.Text = "Segment 1"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSearch})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(122, 22)
        Me.mnuHelpContents.Text = "Contents"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(122, 22)
        Me.mnuHelpIndex.Text = "Index"
        '
        'mnuHelpSearch
        '
        Me.mnuHelpSearch.Name = "mnuHelpSearch"
        Me.mnuHelpSearch.Size = New System.Drawing.Size(122, 22)
        Me.mnuHelpSearch.Text = "Search"
        '
        'lblfileName
        '
        Me.lblfileName.BackColor = System.Drawing.Color.White
        Me.lblfileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblfileName.Location = New System.Drawing.Point(6, 46)
        Me.lblfileName.Name = "lblfileName"
        Me.lblfileName.Size = New System.Drawing.Size(172, 17)
        Me.lblfileName.TabIndex = 0
        '
        'lblFileHeader
        '
        Me.lblFileHeader.Location = New System.Drawing.Point(33, 31)
        Me.lblFileHeader.Name = "lblFileHeader"
        Me.lblFileHeader.Size = New System.Drawing.Size(120, 14)
        Me.lblFileHeader.TabIndex = 3
        Me.lblFileHeader.Text = "Filename"
        Me.lblFileHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(183, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 14)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Total Distance"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDistance
        '
        Me.lblDistance.BackColor = System.Drawing.Color.White
        Me.lblDistance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDistance.Location = New System.Drawing.Point(186, 46)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(82, 17)
        Me.lblDistance.TabIndex = 1
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "gbf"
        Me.SaveFileDialog1.Filter = "GPS files|*.gbf"
        Me.SaveFileDialog1.SupportMultiDottedExtensions = True
        Me.SaveFileDialog1.Title = "Save GPS data files"
        '
        'cmdGoogle
        '
        Me.cmdGoogle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGoogle.Enabled = False
        Me.cmdGoogle.Image = My.Resources.Resources.google_40
        Me.cmdGoogle.Location = New System.Drawing.Point(780, 38)
        Me.cmdGoogle.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdGoogle.Name = "cmdGoogle"
        Me.cmdGoogle.Size = New System.Drawing.Size(50, 50)
        Me.cmdGoogle.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdGoogle, "Click here to load Google Earth and export" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current Route data.")
        Me.cmdGoogle.UseVisualStyleBackColor = True
        '
        'cmsSummary
        '
        Me.cmsSummary.AllowMerge = False
        Me.cmsSummary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsSummaryCopy, Me.cmsSummaryCopyCSV, Me.cmsShowSummary, Me.cmsShowBars})
        Me.cmsSummary.Name = "cmsSummary"
        Me.cmsSummary.Size = New System.Drawing.Size(183, 92)
        '
        'cmsSummaryCopy
        '
        Me.cmsSummaryCopy.Name = "cmsSummaryCopy"
        Me.cmsSummaryCopy.Size = New System.Drawing.Size(182, 22)
        Me.cmsSummaryCopy.Text = "Copy"
        Me.cmsSummaryCopy.ToolTipText = "Copy contents to ClipBoard"
        '
        'cmsSummaryCopyCSV
        '
        Me.cmsSummaryCopyCSV.Name = "cmsSummaryCopyCSV"
        Me.cmsSummaryCopyCSV.Size = New System.Drawing.Size(182, 22)
        Me.cmsSummaryCopyCSV.Text = "Copy as .CSV format"
        '
        'cmsShowSummary
        '
        Me.cmsShowSummary.Name = "cmsShowSummary"
        Me.cmsShowSummary.Size = New System.Drawing.Size(182, 22)
        Me.cmsShowSummary.Text = "Show Summary"
        Me.cmsShowSummary.ToolTipText = "Show summary data"
        '
        'cmsShowBars
        '
        Me.cmsShowBars.Name = "cmsShowBars"
        Me.cmsShowBars.Size = New System.Drawing.Size(182, 22)
        Me.cmsShowBars.Text = "Show Speed Bars"
        Me.cmsShowBars.ToolTipText = "Show Speed Bar data"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(703, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Click logo for Google Earth"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pPrevAnalyse
        '
        Me.pPrevAnalyse.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pPrevAnalyse.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pPrevAnalyse.ClientSize = New System.Drawing.Size(400, 300)
        Me.pPrevAnalyse.Enabled = True
        Me.pPrevAnalyse.Icon = CType(resources.GetObject("pPrevAnalyse.Icon"), System.Drawing.Icon)
        Me.pPrevAnalyse.Name = "ppdAnalyse"
        Me.pPrevAnalyse.Visible = False
        '
        'cmsRoute
        '
        Me.cmsRoute.AllowMerge = False
        Me.cmsRoute.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsRouteGrids, Me.cmsPOI, Me.cmsListPOI, Me.cmsListMyPlaces, Me.cmsReCenter, Me.cmsRouteRotate, Me.cmsRouteZoomIn, Me.cmsRouteZoomOut, Me.cmsRouteKm, Me.cmsRouteDetails, Me.cmsRouteFilter, Me.cmsRouteInterpolation, Me.cmsRouteSel, Me.cmsRouteSetupYAxis, Me.cmsRouteSmooth})
        Me.cmsRoute.Name = "cmsRoute"
        Me.cmsRoute.Size = New System.Drawing.Size(160, 334)
        '
        'cmsRouteGrids
        '
        Me.cmsRouteGrids.CheckOnClick = True
        Me.cmsRouteGrids.Name = "cmsRouteGrids"
        Me.cmsRouteGrids.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteGrids.Text = "Show Grids"
        Me.cmsRouteGrids.ToolTipText = "Show Grids"
        '
        'cmsPOI
        '
        Me.cmsPOI.Checked = True
        Me.cmsPOI.CheckOnClick = True
        Me.cmsPOI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmsPOI.Name = "cmsPOI"
        Me.cmsPOI.Size = New System.Drawing.Size(159, 22)
        Me.cmsPOI.Text = "Show POI"
        Me.cmsPOI.ToolTipText = "Show Points Of Interest"
        '
        'cmsListPOI
        '
        Me.cmsListPOI.Name = "cmsListPOI"
        Me.cmsListPOI.Size = New System.Drawing.Size(159, 22)
        Me.cmsListPOI.Text = "List POI's"
        Me.cmsListPOI.ToolTipText = "List all Points of Interest " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This function will l" & _
            "ist all POI's and provide" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a facility to select and delete them"
        '
        'cmsListMyPlaces
        '
        Me.cmsListMyPlaces.Name = "cmsListMyPlaces"
        Me.cmsListMyPlaces.Size = New System.Drawing.Size(159, 22)
        Me.cmsListMyPlaces.Text = "List My Places"
        Me.cmsListMyPlaces.ToolTipText = "List all My Places" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This function will list all My P" & _
            "laces and provide" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a facility to select and Hide them"
        '
        'cmsReCenter
        '
        Me.cmsReCenter.Enabled = False
        Me.cmsReCenter.Name = "cmsReCenter"
        Me.cmsReCenter.Size = New System.Drawing.Size(159, 22)
        Me.cmsReCenter.Text = "Re Centre Map"
        Me.cmsReCenter.ToolTipText = "Re-Centre the Google Maps Image"
        '
        'cmsRouteRotate
        '
        Me.cmsRouteRotate.Name = "cmsRouteRotate"
        Me.cmsRouteRotate.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteRotate.Text = "Rotate"
        Me.cmsRouteRotate.ToolTipText = "Rotate the Route image about the centre point"
        '
        'cmsRouteZoomIn
        '
        Me.cmsRouteZoomIn.Name = "cmsRouteZoomIn"
        Me.cmsRouteZoomIn.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteZoomIn.Text = "Zoom In"
        Me.cmsRouteZoomIn.ToolTipText = "Zoom In"
        '
        'cmsRouteZoomOut
        '
        Me.cmsRouteZoomOut.Name = "cmsRouteZoomOut"
        Me.cmsRouteZoomOut.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteZoomOut.Text = "Zoom Out"
        Me.cmsRouteZoomOut.ToolTipText = "Zoom Out"
        '
        'cmsRouteKm
        '
        Me.cmsRouteKm.CheckOnClick = True
        Me.cmsRouteKm.Name = "cmsRouteKm"
        Me.cmsRouteKm.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteKm.Text = "Distance in km"
        Me.cmsRouteKm.ToolTipText = "Display distance in Metric"
        '
        'cmsRouteDetails
        '
        Me.cmsRouteDetails.CheckOnClick = True
        Me.cmsRouteDetails.Name = "cmsRouteDetails"
        Me.cmsRouteDetails.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteDetails.Text = "Route Summary"
        Me.cmsRouteDetails.ToolTipText = "Enable/Disable Route Summary"
        '
        'cmsRouteFilter
        '
        Me.cmsRouteFilter.CheckOnClick = True
        Me.cmsRouteFilter.Name = "cmsRouteFilter"
        Me.cmsRouteFilter.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteFilter.Text = "Filter"
        Me.cmsRouteFilter.ToolTipText = "Enable Filter"
        '
        'cmsRouteInterpolation
        '
        Me.cmsRouteInterpolation.CheckOnClick = True
        Me.cmsRouteInterpolation.Name = "cmsRouteInterpolation"
        Me.cmsRouteInterpolation.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteInterpolation.Text = "Interpolation"
        Me.cmsRouteInterpolation.ToolTipText = resources.GetString("cmsRouteInterpolation.ToolTipText")
        '
        'cmsRouteSel
        '
        Me.cmsRouteSel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsRouteSelTime, Me.cmsRouteSelDistance, Me.cmsRouteSelRecord})
        Me.cmsRouteSel.Name = "cmsRouteSel"
        Me.cmsRouteSel.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteSel.Text = "Select 'X' axis"
        Me.cmsRouteSel.ToolTipText = "Select X axis for Speed and Altitude displays"
        '
        'cmsRouteSelTime
        '
        Me.cmsRouteSelTime.Name = "cmsRouteSelTime"
        Me.cmsRouteSelTime.Size = New System.Drawing.Size(163, 22)
        Me.cmsRouteSelTime.Text = "View by time"
        '
        'cmsRouteSelDistance
        '
        Me.cmsRouteSelDistance.Name = "cmsRouteSelDistance"
        Me.cmsRouteSelDistance.Size = New System.Drawing.Size(163, 22)
        Me.cmsRouteSelDistance.Text = "View by Distance"
        '
        'cmsRouteSelRecord
        '
        Me.cmsRouteSelRecord.Name = "cmsRouteSelRecord"
        Me.cmsRouteSelRecord.Size = New System.Drawing.Size(163, 22)
        Me.cmsRouteSelRecord.Text = "View by Record"
        '
        'cmsRouteSetupYAxis
        '
        Me.cmsRouteSetupYAxis.Name = "cmsRouteSetupYAxis"
        Me.cmsRouteSetupYAxis.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteSetupYAxis.Text = "Setup 'Y' axis"
        Me.cmsRouteSetupYAxis.ToolTipText = "Select viewable 'Y' Axis limits"
        '
        'cmsRouteSmooth
        '
        Me.cmsRouteSmooth.Checked = True
        Me.cmsRouteSmooth.CheckOnClick = True
        Me.cmsRouteSmooth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmsRouteSmooth.Name = "cmsRouteSmooth"
        Me.cmsRouteSmooth.Size = New System.Drawing.Size(159, 22)
        Me.cmsRouteSmooth.Text = "Smooth Line"
        Me.cmsRouteSmooth.ToolTipText = "Smooth Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When checked the program will at" & _
            "tempt to draw" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a smooth line between the GPS data points. The " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "effect is mor" & _
            "e noticable when data has been " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "collected at a slower rate"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 1000
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 500
        '
        'chkSpeed
        '
        Me.chkSpeed.AutoSize = True
        Me.chkSpeed.Checked = True
        Me.chkSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSpeed.Location = New System.Drawing.Point(327, 31)
        Me.chkSpeed.Name = "chkSpeed"
        Me.chkSpeed.Size = New System.Drawing.Size(87, 17)
        Me.chkSpeed.TabIndex = 5
        Me.chkSpeed.Text = "Show Speed"
        Me.ToolTip1.SetToolTip(Me.chkSpeed, "Show Speed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When ticked the speed trace will be shown")
        Me.chkSpeed.UseVisualStyleBackColor = True
        Me.chkSpeed.Visible = False
        '
        'chkLatG
        '
        Me.chkLatG.AutoSize = True
        Me.chkLatG.Location = New System.Drawing.Point(327, 50)
        Me.chkLatG.Name = "chkLatG"
        Me.chkLatG.Size = New System.Drawing.Size(99, 17)
        Me.chkLatG.TabIndex = 6
        Me.chkLatG.Text = "Show Lateral G"
        Me.ToolTip1.SetToolTip(Me.chkLatG, "Show Lateral G" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When ticked the calculated Lateral G forces " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tra" & _
                "ce (green) will be shown." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A right-hand bend is +G and a left-hand b" & _
                "end is-G")
        Me.chkLatG.UseVisualStyleBackColor = True
        Me.chkLatG.Visible = False
        '
        'chkLonG
        '
        Me.chkLonG.AutoSize = True
        Me.chkLonG.Location = New System.Drawing.Point(327, 69)
        Me.chkLonG.Name = "chkLonG"
        Me.chkLonG.Size = New System.Drawing.Size(118, 17)
        Me.chkLonG.TabIndex = 7
        Me.chkLonG.Text = "Show Logitudinal G"
        Me.ToolTip1.SetToolTip(Me.chkLonG, "Show Longitudinall G" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When ti" & _
                "cked the calculated Longitudinal G forces " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "trace (blue) will be shown." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Acceleration is shown as positive G and de" & _
                "accelleration" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as negative G")
        Me.chkLonG.UseVisualStyleBackColor = True
        Me.chkLonG.Visible = False
        '
        'nudGsamples
        '
        Me.nudGsamples.Enabled = False
        Me.nudGsamples.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudGsamples.Location = New System.Drawing.Point(281, 66)
        Me.nudGsamples.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudGsamples.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudGsamples.Name = "nudGsamples"
        Me.nudGsamples.Size = New System.Drawing.Size(41, 20)
        Me.nudGsamples.TabIndex = 8
        Me.nudGsamples.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudGsamples, resources.GetString("nudGsamples.ToolTip"))
        Me.nudGsamples.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudGsamples.Visible = False
        '
        'cmdGoogleTour
        '
        Me.cmdGoogleTour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGoogleTour.Enabled = False
        Me.cmdGoogleTour.Image = My.Resources.Resources.Google_41_T
        Me.cmdGoogleTour.Location = New System.Drawing.Point(715, 38)
        Me.cmdGoogleTour.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdGoogleTour.Name = "cmdGoogleTour"
        Me.cmdGoogleTour.Size = New System.Drawing.Size(50, 50)
        Me.cmdGoogleTour.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdGoogleTour, "Click here to load Google Earth and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "create a Virtual Tour of the display" & _
                "ed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "route. An internet connections is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "required for this utility.")
        Me.cmdGoogleTour.UseVisualStyleBackColor = True
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.ForeColor = System.Drawing.Color.White
        Me.lblDuration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDuration.Location = New System.Drawing.Point(2, 16)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(97, 19)
        Me.lblDuration.TabIndex = 7
        Me.lblDuration.Text = "00:00:00.0"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDuration, "Total duration")
        Me.lblDuration.UseCompatibleTextRendering = True
        Me.lblDuration.UseMnemonic = False
        '
        'timFTP
        '
        Me.timFTP.Interval = 10000
        '
        'pbarRoute
        '
        Me.pbarRoute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarRoute.Location = New System.Drawing.Point(249, 5)
        Me.pbarRoute.Name = "pbarRoute"
        Me.pbarRoute.Size = New System.Drawing.Size(591, 16)
        Me.pbarRoute.Step = 1
        Me.pbarRoute.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbarRoute.TabIndex = 18
        Me.pbarRoute.Visible = False
        '
        'pSetupAnalyse
        '
        Me.pSetupAnalyse.Document = Me.pdocAnalyse
        '
        'timUpdateHold
        '
        Me.timUpdateHold.Enabled = True
        Me.timUpdateHold.Interval = 1
        '
        'tbAnalyse
        '
        Me.tbAnalyse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbAnalyse.Controls.Add(Me.TabPage1)
        Me.tbAnalyse.Controls.Add(Me.TabPage2)
        Me.tbAnalyse.Controls.Add(Me.TabPage3)
        Me.tbAnalyse.Controls.Add(Me.TabPage4)
        Me.tbAnalyse.Location = New System.Drawing.Point(0, 73)
        Me.tbAnalyse.Name = "tbAnalyse"
        Me.tbAnalyse.SelectedIndex = 0
        Me.tbAnalyse.Size = New System.Drawing.Size(843, 552)
        Me.tbAnalyse.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.panWholePage)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(835, 526)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Multi-Route"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'panWholePage
        '
        Me.panWholePage.Controls.Add(Me.scMain)
        Me.panWholePage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panWholePage.Location = New System.Drawing.Point(3, 3)
        Me.panWholePage.Name = "panWholePage"
        Me.panWholePage.Size = New System.Drawing.Size(829, 520)
        Me.panWholePage.TabIndex = 27
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 0)
        Me.scMain.Margin = New System.Windows.Forms.Padding(0)
        Me.scMain.Name = "scMain"
        Me.scMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.scTop)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.scBottom)
        Me.scMain.Size = New System.Drawing.Size(829, 520)
        Me.scMain.SplitterDistance = 336
        Me.scMain.TabIndex = 0
        '
        'scTop
        '
        Me.scTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.scTop.Location = New System.Drawing.Point(0, 0)
        Me.scTop.Name = "scTop"
        '
        'scTop.Panel1
        '
        Me.scTop.Panel1.Controls.Add(Me.vsbPicMap)
        Me.scTop.Panel1.Controls.Add(Me.wbAnalyse1)
        Me.scTop.Panel1.Controls.Add(Me.hsbPicMap)
        Me.scTop.Panel1.Controls.Add(Me.picMap)
        '
        'scTop.Panel2
        '
        Me.scTop.Panel2.Controls.Add(Me.tcDetails)
        Me.scTop.Size = New System.Drawing.Size(829, 336)
        Me.scTop.SplitterDistance = 605
        Me.scTop.TabIndex = 0
        '
        'vsbPicMap
        '
        Me.vsbPicMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbPicMap.LargeChange = 10000
        Me.vsbPicMap.Location = New System.Drawing.Point(590, 1)
        Me.vsbPicMap.Maximum = 10000
        Me.vsbPicMap.Name = "vsbPicMap"
        Me.vsbPicMap.Size = New System.Drawing.Size(15, 336)
        Me.vsbPicMap.SmallChange = 10
        Me.vsbPicMap.TabIndex = 10
        Me.vsbPicMap.Visible = False
        '
        'wbAnalyse1
        '
        Me.wbAnalyse1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbAnalyse1.Location = New System.Drawing.Point(0, 0)
        Me.wbAnalyse1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbAnalyse1.Name = "wbAnalyse1"
        Me.wbAnalyse1.ScrollBarsEnabled = False
        Me.wbAnalyse1.Size = New System.Drawing.Size(605, 336)
        Me.wbAnalyse1.TabIndex = 12
        '
        'hsbPicMap
        '
        Me.hsbPicMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicMap.LargeChange = 10000
        Me.hsbPicMap.Location = New System.Drawing.Point(0, 321)
        Me.hsbPicMap.Maximum = 10000
        Me.hsbPicMap.Name = "hsbPicMap"
        Me.hsbPicMap.Size = New System.Drawing.Size(590, 15)
        Me.hsbPicMap.SmallChange = 10
        Me.hsbPicMap.TabIndex = 9
        Me.hsbPicMap.Visible = False
        '
        'picMap
        '
        Me.picMap.BackColor = System.Drawing.Color.Transparent
        Me.picMap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMap.Location = New System.Drawing.Point(0, 0)
        Me.picMap.Name = "picMap"
        Me.picMap.Size = New System.Drawing.Size(605, 336)
        Me.picMap.TabIndex = 0
        Me.picMap.TabStop = False
        '
        'tcDetails
        '
        Me.tcDetails.ContextMenuStrip = Me.cmsSummary
        Me.tcDetails.Controls.Add(Me.Summary)
        Me.tcDetails.Controls.Add(Me.speedBars)
        Me.tcDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDetails.HotTrack = True
        Me.tcDetails.Location = New System.Drawing.Point(0, 0)
        Me.tcDetails.Name = "tcDetails"
        Me.tcDetails.SelectedIndex = 0
        Me.tcDetails.Size = New System.Drawing.Size(220, 336)
        Me.tcDetails.TabIndex = 0
        '
        'Summary
        '
        Me.Summary.BackColor = System.Drawing.Color.Black
        Me.Summary.Controls.Add(Me.panUser4)
        Me.Summary.Controls.Add(Me.panUser3)
        Me.Summary.Controls.Add(Me.panUser2)
        Me.Summary.Controls.Add(Me.panUser1)
        Me.Summary.Controls.Add(Me.panUpSlope)
        Me.Summary.Controls.Add(Me.Panel2)
        Me.Summary.Controls.Add(Me.Panel5)
        Me.Summary.Controls.Add(Me.Panel3)
        Me.Summary.Controls.Add(Me.panUpVert)
        Me.Summary.Controls.Add(Me.Panel1)
        Me.Summary.Controls.Add(Me.panUpDist)
        Me.Summary.Controls.Add(Me.panUpSpeed)
        Me.Summary.Controls.Add(Me.panDnSpeed)
        Me.Summary.Controls.Add(Me.Label3)
        Me.Summary.Location = New System.Drawing.Point(4, 22)
        Me.Summary.Name = "Summary"
        Me.Summary.Padding = New System.Windows.Forms.Padding(3)
        Me.Summary.Size = New System.Drawing.Size(212, 310)
        Me.Summary.TabIndex = 0
        Me.Summary.Text = "Summary"
        Me.Summary.ToolTipText = "Click to show Route Summary"
        '
        'panUser4
        '
        Me.panUser4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panUser4.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUser4.Controls.Add(Me.lblUserDesc4)
        Me.panUser4.Controls.Add(Me.lblUserPan4)
        Me.panUser4.Location = New System.Drawing.Point(2, 416)
        Me.panUser4.Name = "panUser4"
        Me.panUser4.Size = New System.Drawing.Size(207, 34)
        Me.panUser4.TabIndex = 19
        Me.panUser4.Visible = False
        '
        'lblUserDesc4
        '
        Me.lblUserDesc4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserDesc4.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUserDesc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserDesc4.ForeColor = System.Drawing.Color.White
        Me.lblUserDesc4.Location = New System.Drawing.Point(3, 15)
        Me.lblUserDesc4.Name = "lblUserDesc4"
        Me.lblUserDesc4.Size = New System.Drawing.Size(201, 17)
        Me.lblUserDesc4.TabIndex = 7
        Me.lblUserDesc4.Text = "User Description"
        Me.lblUserDesc4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserPan4
        '
        Me.lblUserPan4.AutoSize = True
        Me.lblUserPan4.ForeColor = System.Drawing.Color.White
        Me.lblUserPan4.Location = New System.Drawing.Point(1, 1)
        Me.lblUserPan4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserPan4.Name = "lblUserPan4"
        Me.lblUserPan4.Size = New System.Drawing.Size(52, 13)
        Me.lblUserPan4.TabIndex = 12
        Me.lblUserPan4.Text = "User Title"
        '
        'panUser3
        '
        Me.panUser3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panUser3.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUser3.Controls.Add(Me.lblUserDesc3)
        Me.panUser3.Controls.Add(Me.lblUserPan3)
        Me.panUser3.Location = New System.Drawing.Point(2, 380)
        Me.panUser3.Name = "panUser3"
        Me.panUser3.Size = New System.Drawing.Size(207, 34)
        Me.panUser3.TabIndex = 18
        Me.panUser3.Visible = False
        '
        'lblUserDesc3
        '
        Me.lblUserDesc3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserDesc3.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUserDesc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserDesc3.ForeColor = System.Drawing.Color.White
        Me.lblUserDesc3.Location = New System.Drawing.Point(3, 15)
        Me.lblUserDesc3.Name = "lblUserDesc3"
        Me.lblUserDesc3.Size = New System.Drawing.Size(201, 17)
        Me.lblUserDesc3.TabIndex = 7
        Me.lblUserDesc3.Text = "User Description"
        Me.lblUserDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserPan3
        '
        Me.lblUserPan3.AutoSize = True
        Me.lblUserPan3.ForeColor = System.Drawing.Color.White
        Me.lblUserPan3.Location = New System.Drawing.Point(1, 1)
        Me.lblUserPan3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserPan3.Name = "lblUserPan3"
        Me.lblUserPan3.Size = New System.Drawing.Size(52, 13)
        Me.lblUserPan3.TabIndex = 12
        Me.lblUserPan3.Text = "User Title"
        '
        'panUser2
        '
        Me.panUser2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panUser2.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUser2.Controls.Add(Me.lblUserDesc2)
        Me.panUser2.Controls.Add(Me.lblUserPan2)
        Me.panUser2.Location = New System.Drawing.Point(2, 344)
        Me.panUser2.Name = "panUser2"
        Me.panUser2.Size = New System.Drawing.Size(207, 34)
        Me.panUser2.TabIndex = 17
        Me.panUser2.Visible = False
        '
        'lblUserDesc2
        '
        Me.lblUserDesc2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserDesc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUserDesc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserDesc2.ForeColor = System.Drawing.Color.White
        Me.lblUserDesc2.Location = New System.Drawing.Point(3, 15)
        Me.lblUserDesc2.Name = "lblUserDesc2"
        Me.lblUserDesc2.Size = New System.Drawing.Size(201, 17)
        Me.lblUserDesc2.TabIndex = 7
        Me.lblUserDesc2.Text = "User Description"
        Me.lblUserDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserPan2
        '
        Me.lblUserPan2.AutoSize = True
        Me.lblUserPan2.ForeColor = System.Drawing.Color.White
        Me.lblUserPan2.Location = New System.Drawing.Point(1, 1)
        Me.lblUserPan2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserPan2.Name = "lblUserPan2"
        Me.lblUserPan2.Size = New System.Drawing.Size(52, 13)
        Me.lblUserPan2.TabIndex = 12
        Me.lblUserPan2.Text = "User Title"
        '
        'panUser1
        '
        Me.panUser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panUser1.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUser1.Controls.Add(Me.lblUserDesc1)
        Me.panUser1.Controls.Add(Me.lblUserPan1)
        Me.panUser1.Location = New System.Drawing.Point(2, 308)
        Me.panUser1.Name = "panUser1"
        Me.panUser1.Size = New System.Drawing.Size(207, 34)
        Me.panUser1.TabIndex = 16
        Me.panUser1.Visible = False
        '
        'lblUserDesc1
        '
        Me.lblUserDesc1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserDesc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUserDesc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserDesc1.ForeColor = System.Drawing.Color.White
        Me.lblUserDesc1.Location = New System.Drawing.Point(3, 15)
        Me.lblUserDesc1.Name = "lblUserDesc1"
        Me.lblUserDesc1.Size = New System.Drawing.Size(201, 17)
        Me.lblUserDesc1.TabIndex = 7
        Me.lblUserDesc1.Text = "User Description"
        Me.lblUserDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserPan1
        '
        Me.lblUserPan1.AutoSize = True
        Me.lblUserPan1.ForeColor = System.Drawing.Color.White
        Me.lblUserPan1.Location = New System.Drawing.Point(1, 1)
        Me.lblUserPan1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserPan1.Name = "lblUserPan1"
        Me.lblUserPan1.Size = New System.Drawing.Size(52, 13)
        Me.lblUserPan1.TabIndex = 12
        Me.lblUserPan1.Text = "User Title"
        '
        'panUpSlope
        '
        Me.panUpSlope.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUpSlope.Controls.Add(Me.lblUpSlopeHdr)
        Me.panUpSlope.Controls.Add(Me.lblUpSlope)
        Me.panUpSlope.Location = New System.Drawing.Point(106, 261)
        Me.panUpSlope.Name = "panUpSlope"
        Me.panUpSlope.Size = New System.Drawing.Size(103, 45)
        Me.panUpSlope.TabIndex = 15
        Me.panUpSlope.Visible = False
        '
        'lblUpSlopeHdr
        '
        Me.lblUpSlopeHdr.AutoSize = True
        Me.lblUpSlopeHdr.ForeColor = System.Drawing.Color.White
        Me.lblUpSlopeHdr.Location = New System.Drawing.Point(1, 1)
        Me.lblUpSlopeHdr.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUpSlopeHdr.Name = "lblUpSlopeHdr"
        Me.lblUpSlopeHdr.Size = New System.Drawing.Size(67, 13)
        Me.lblUpSlopeHdr.TabIndex = 12
        Me.lblUpSlopeHdr.Text = "Av Up Slope"
        '
        'lblUpSlope
        '
        Me.lblUpSlope.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpSlope.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpSlope.ForeColor = System.Drawing.Color.White
        Me.lblUpSlope.Location = New System.Drawing.Point(3, 15)
        Me.lblUpSlope.Name = "lblUpSlope"
        Me.lblUpSlope.Size = New System.Drawing.Size(72, 26)
        Me.lblUpSlope.TabIndex = 7
        Me.lblUpSlope.Text = "0%"
        Me.lblUpSlope.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblDnSlopeHdr)
        Me.Panel2.Controls.Add(Me.lblDnSlope)
        Me.Panel2.Location = New System.Drawing.Point(2, 261)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(103, 45)
        Me.Panel2.TabIndex = 13
        '
        'lblDnSlopeHdr
        '
        Me.lblDnSlopeHdr.AutoSize = True
        Me.lblDnSlopeHdr.ForeColor = System.Drawing.Color.White
        Me.lblDnSlopeHdr.Location = New System.Drawing.Point(1, 1)
        Me.lblDnSlopeHdr.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnSlopeHdr.Name = "lblDnSlopeHdr"
        Me.lblDnSlopeHdr.Size = New System.Drawing.Size(68, 13)
        Me.lblDnSlopeHdr.TabIndex = 12
        Me.lblDnSlopeHdr.Text = "Av Ski Slope"
        '
        'lblDnSlope
        '
        Me.lblDnSlope.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDnSlope.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnSlope.ForeColor = System.Drawing.Color.White
        Me.lblDnSlope.Location = New System.Drawing.Point(3, 15)
        Me.lblDnSlope.Name = "lblDnSlope"
        Me.lblDnSlope.Size = New System.Drawing.Size(72, 26)
        Me.lblDnSlope.TabIndex = 7
        Me.lblDnSlope.Text = "0%"
        Me.lblDnSlope.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel5.Controls.Add(Me.lblDurationFlat)
        Me.Panel5.Controls.Add(Me.lblDurationUp)
        Me.Panel5.Controls.Add(Me.lblDurationDown)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.lblDuration)
        Me.Panel5.Location = New System.Drawing.Point(2, 82)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(103, 71)
        Me.Panel5.TabIndex = 6
        '
        'lblDurationFlat
        '
        Me.lblDurationFlat.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDurationFlat.ForeColor = System.Drawing.Color.White
        Me.lblDurationFlat.Location = New System.Drawing.Point(68, 50)
        Me.lblDurationFlat.Name = "lblDurationFlat"
        Me.lblDurationFlat.Size = New System.Drawing.Size(34, 14)
        Me.lblDurationFlat.TabIndex = 16
        Me.lblDurationFlat.Text = "00:00"
        Me.lblDurationFlat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDurationUp
        '
        Me.lblDurationUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDurationUp.ForeColor = System.Drawing.Color.White
        Me.lblDurationUp.Location = New System.Drawing.Point(35, 50)
        Me.lblDurationUp.Name = "lblDurationUp"
        Me.lblDurationUp.Size = New System.Drawing.Size(34, 14)
        Me.lblDurationUp.TabIndex = 15
        Me.lblDurationUp.Text = "00:00"
        Me.lblDurationUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDurationDown
        '
        Me.lblDurationDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDurationDown.ForeColor = System.Drawing.Color.White
        Me.lblDurationDown.Location = New System.Drawing.Point(1, 50)
        Me.lblDurationDown.Name = "lblDurationDown"
        Me.lblDurationDown.Size = New System.Drawing.Size(34, 14)
        Me.lblDurationDown.TabIndex = 14
        Me.lblDurationDown.Text = "00:00"
        Me.lblDurationDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(1, 35)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Time Down-Up-Flat"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(1, 1)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Duration"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblLifts)
        Me.Panel3.Controls.Add(Me.lblDnVertHdr)
        Me.Panel3.Controls.Add(Me.lblLift)
        Me.Panel3.Controls.Add(Me.lblDnVert)
        Me.Panel3.Controls.Add(Me.lblDnVertF)
        Me.Panel3.Controls.Add(Me.lblDnVertM)
        Me.Panel3.Location = New System.Drawing.Point(2, 200)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(103, 58)
        Me.Panel3.TabIndex = 4
        '
        'lblLifts
        '
        Me.lblLifts.ForeColor = System.Drawing.Color.White
        Me.lblLifts.Location = New System.Drawing.Point(49, 43)
        Me.lblLifts.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLifts.Name = "lblLifts"
        Me.lblLifts.Size = New System.Drawing.Size(30, 14)
        Me.lblLifts.TabIndex = 11
        Me.lblLifts.Text = "0"
        Me.lblLifts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDnVertHdr
        '
        Me.lblDnVertHdr.AutoSize = True
        Me.lblDnVertHdr.ForeColor = System.Drawing.Color.White
        Me.lblDnVertHdr.Location = New System.Drawing.Point(1, 1)
        Me.lblDnVertHdr.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnVertHdr.Name = "lblDnVertHdr"
        Me.lblDnVertHdr.Size = New System.Drawing.Size(60, 13)
        Me.lblDnVertHdr.TabIndex = 12
        Me.lblDnVertHdr.Text = "Ski Vertical"
        '
        'lblLift
        '
        Me.lblLift.AutoSize = True
        Me.lblLift.ForeColor = System.Drawing.Color.White
        Me.lblLift.Location = New System.Drawing.Point(2, 43)
        Me.lblLift.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLift.Name = "lblLift"
        Me.lblLift.Size = New System.Drawing.Size(26, 13)
        Me.lblLift.TabIndex = 10
        Me.lblLift.Text = "Lifts"
        '
        'lblDnVert
        '
        Me.lblDnVert.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDnVert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnVert.ForeColor = System.Drawing.Color.White
        Me.lblDnVert.Location = New System.Drawing.Point(3, 14)
        Me.lblDnVert.Name = "lblDnVert"
        Me.lblDnVert.Size = New System.Drawing.Size(78, 26)
        Me.lblDnVert.TabIndex = 7
        Me.lblDnVert.Text = "0.0"
        Me.lblDnVert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDnVertF
        '
        Me.lblDnVertF.AutoSize = True
        Me.lblDnVertF.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnVertF.ForeColor = System.Drawing.Color.White
        Me.lblDnVertF.Location = New System.Drawing.Point(85, 27)
        Me.lblDnVertF.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnVertF.Name = "lblDnVertF"
        Me.lblDnVertF.Size = New System.Drawing.Size(11, 12)
        Me.lblDnVertF.TabIndex = 9
        Me.lblDnVertF.Text = "ft"
        '
        'lblDnVertM
        '
        Me.lblDnVertM.AutoSize = True
        Me.lblDnVertM.Enabled = False
        Me.lblDnVertM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnVertM.ForeColor = System.Drawing.Color.White
        Me.lblDnVertM.Location = New System.Drawing.Point(85, 14)
        Me.lblDnVertM.Name = "lblDnVertM"
        Me.lblDnVertM.Size = New System.Drawing.Size(13, 12)
        Me.lblDnVertM.TabIndex = 8
        Me.lblDnVertM.Text = "m"
        '
        'panUpVert
        '
        Me.panUpVert.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUpVert.Controls.Add(Me.lblUpVertF)
        Me.panUpVert.Controls.Add(Me.Label17)
        Me.panUpVert.Controls.Add(Me.lblUpVertM)
        Me.panUpVert.Controls.Add(Me.lblUpVert)
        Me.panUpVert.Location = New System.Drawing.Point(106, 213)
        Me.panUpVert.Name = "panUpVert"
        Me.panUpVert.Size = New System.Drawing.Size(103, 45)
        Me.panUpVert.TabIndex = 5
        Me.panUpVert.Visible = False
        '
        'lblUpVertF
        '
        Me.lblUpVertF.AutoSize = True
        Me.lblUpVertF.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpVertF.ForeColor = System.Drawing.Color.White
        Me.lblUpVertF.Location = New System.Drawing.Point(85, 27)
        Me.lblUpVertF.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUpVertF.Name = "lblUpVertF"
        Me.lblUpVertF.Size = New System.Drawing.Size(11, 12)
        Me.lblUpVertF.TabIndex = 9
        Me.lblUpVertF.Text = "ft"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(1, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Ascending Vertical"
        '
        'lblUpVertM
        '
        Me.lblUpVertM.AutoSize = True
        Me.lblUpVertM.Enabled = False
        Me.lblUpVertM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpVertM.ForeColor = System.Drawing.Color.White
        Me.lblUpVertM.Location = New System.Drawing.Point(85, 14)
        Me.lblUpVertM.Name = "lblUpVertM"
        Me.lblUpVertM.Size = New System.Drawing.Size(13, 12)
        Me.lblUpVertM.TabIndex = 8
        Me.lblUpVertM.Text = "m"
        '
        'lblUpVert
        '
        Me.lblUpVert.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpVert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpVert.ForeColor = System.Drawing.Color.White
        Me.lblUpVert.Location = New System.Drawing.Point(3, 14)
        Me.lblUpVert.Name = "lblUpVert"
        Me.lblUpVert.Size = New System.Drawing.Size(78, 26)
        Me.lblUpVert.TabIndex = 7
        Me.lblUpVert.Text = "0.0"
        Me.lblUpVert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblDnDistHdr)
        Me.Panel1.Controls.Add(Me.lblDnDistM)
        Me.Panel1.Controls.Add(Me.lblDnDistK)
        Me.Panel1.Controls.Add(Me.lblDnDist)
        Me.Panel1.Location = New System.Drawing.Point(2, 155)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(103, 43)
        Me.Panel1.TabIndex = 2
        '
        'lblDnDistHdr
        '
        Me.lblDnDistHdr.AutoSize = True
        Me.lblDnDistHdr.ForeColor = System.Drawing.Color.White
        Me.lblDnDistHdr.Location = New System.Drawing.Point(1, 1)
        Me.lblDnDistHdr.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnDistHdr.Name = "lblDnDistHdr"
        Me.lblDnDistHdr.Size = New System.Drawing.Size(67, 13)
        Me.lblDnDistHdr.TabIndex = 12
        Me.lblDnDistHdr.Text = "Ski Distance"
        '
        'lblDnDistM
        '
        Me.lblDnDistM.AutoSize = True
        Me.lblDnDistM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnDistM.ForeColor = System.Drawing.Color.White
        Me.lblDnDistM.Location = New System.Drawing.Point(77, 28)
        Me.lblDnDistM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnDistM.Name = "lblDnDistM"
        Me.lblDnDistM.Size = New System.Drawing.Size(16, 12)
        Me.lblDnDistM.TabIndex = 9
        Me.lblDnDistM.Text = "Mi"
        '
        'lblDnDistK
        '
        Me.lblDnDistK.AutoSize = True
        Me.lblDnDistK.Enabled = False
        Me.lblDnDistK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnDistK.ForeColor = System.Drawing.Color.White
        Me.lblDnDistK.Location = New System.Drawing.Point(77, 14)
        Me.lblDnDistK.Name = "lblDnDistK"
        Me.lblDnDistK.Size = New System.Drawing.Size(19, 12)
        Me.lblDnDistK.TabIndex = 8
        Me.lblDnDistK.Text = "Km"
        '
        'lblDnDist
        '
        Me.lblDnDist.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDnDist.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnDist.ForeColor = System.Drawing.Color.White
        Me.lblDnDist.Location = New System.Drawing.Point(3, 13)
        Me.lblDnDist.Name = "lblDnDist"
        Me.lblDnDist.Size = New System.Drawing.Size(72, 26)
        Me.lblDnDist.TabIndex = 7
        Me.lblDnDist.Text = "0.0"
        Me.lblDnDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panUpDist
        '
        Me.panUpDist.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUpDist.Controls.Add(Me.Label15)
        Me.panUpDist.Controls.Add(Me.lblFlatDist)
        Me.panUpDist.Controls.Add(Me.Label7)
        Me.panUpDist.Controls.Add(Me.lblUpDist)
        Me.panUpDist.Controls.Add(Me.lblUpDistM)
        Me.panUpDist.Controls.Add(Me.lblUpDistK)
        Me.panUpDist.Location = New System.Drawing.Point(106, 155)
        Me.panUpDist.Name = "panUpDist"
        Me.panUpDist.Size = New System.Drawing.Size(103, 56)
        Me.panUpDist.TabIndex = 3
        Me.panUpDist.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(1, 1)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Up Distance"
        '
        'lblFlatDist
        '
        Me.lblFlatDist.ForeColor = System.Drawing.Color.White
        Me.lblFlatDist.Location = New System.Drawing.Point(31, 41)
        Me.lblFlatDist.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFlatDist.Name = "lblFlatDist"
        Me.lblFlatDist.Size = New System.Drawing.Size(42, 14)
        Me.lblFlatDist.TabIndex = 13
        Me.lblFlatDist.Text = "0.0"
        Me.lblFlatDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(2, 41)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Flat"
        '
        'lblUpDist
        '
        Me.lblUpDist.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpDist.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpDist.ForeColor = System.Drawing.Color.White
        Me.lblUpDist.Location = New System.Drawing.Point(3, 14)
        Me.lblUpDist.Name = "lblUpDist"
        Me.lblUpDist.Size = New System.Drawing.Size(72, 26)
        Me.lblUpDist.TabIndex = 7
        Me.lblUpDist.Text = "0.0"
        Me.lblUpDist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUpDistM
        '
        Me.lblUpDistM.AutoSize = True
        Me.lblUpDistM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpDistM.ForeColor = System.Drawing.Color.White
        Me.lblUpDistM.Location = New System.Drawing.Point(77, 28)
        Me.lblUpDistM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUpDistM.Name = "lblUpDistM"
        Me.lblUpDistM.Size = New System.Drawing.Size(16, 12)
        Me.lblUpDistM.TabIndex = 9
        Me.lblUpDistM.Text = "Mi"
        '
        'lblUpDistK
        '
        Me.lblUpDistK.AutoSize = True
        Me.lblUpDistK.Enabled = False
        Me.lblUpDistK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpDistK.ForeColor = System.Drawing.Color.White
        Me.lblUpDistK.Location = New System.Drawing.Point(77, 14)
        Me.lblUpDistK.Name = "lblUpDistK"
        Me.lblUpDistK.Size = New System.Drawing.Size(19, 12)
        Me.lblUpDistK.TabIndex = 8
        Me.lblUpDistK.Text = "Km"
        '
        'panUpSpeed
        '
        Me.panUpSpeed.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panUpSpeed.Controls.Add(Me.lblFlatSpdAv)
        Me.panUpSpeed.Controls.Add(Me.Label11)
        Me.panUpSpeed.Controls.Add(Me.Label8)
        Me.panUpSpeed.Controls.Add(Me.lblFlatSpd)
        Me.panUpSpeed.Controls.Add(Me.lblFlatSpdK)
        Me.panUpSpeed.Controls.Add(Me.lblFlatSpdM)
        Me.panUpSpeed.Controls.Add(Me.lblTotalSpdAv)
        Me.panUpSpeed.Controls.Add(Me.Label10)
        Me.panUpSpeed.Controls.Add(Me.Label6)
        Me.panUpSpeed.Controls.Add(Me.lblUpSpd)
        Me.panUpSpeed.Controls.Add(Me.lblUpSpdAv)
        Me.panUpSpeed.Controls.Add(Me.lblUpSpdK)
        Me.panUpSpeed.Controls.Add(Me.Label18)
        Me.panUpSpeed.Controls.Add(Me.lblUpSpdM)
        Me.panUpSpeed.Location = New System.Drawing.Point(106, 21)
        Me.panUpSpeed.Name = "panUpSpeed"
        Me.panUpSpeed.Size = New System.Drawing.Size(103, 132)
        Me.panUpSpeed.TabIndex = 2
        Me.panUpSpeed.Visible = False
        '
        'lblFlatSpdAv
        '
        Me.lblFlatSpdAv.ForeColor = System.Drawing.Color.White
        Me.lblFlatSpdAv.Location = New System.Drawing.Point(57, 99)
        Me.lblFlatSpdAv.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFlatSpdAv.Name = "lblFlatSpdAv"
        Me.lblFlatSpdAv.Size = New System.Drawing.Size(38, 14)
        Me.lblFlatSpdAv.TabIndex = 19
        Me.lblFlatSpdAv.Text = "0.0"
        Me.lblFlatSpdAv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(4, 99)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Avg Flat"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(1, 57)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Flat Speed Max"
        '
        'lblFlatSpd
        '
        Me.lblFlatSpd.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFlatSpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlatSpd.ForeColor = System.Drawing.Color.White
        Me.lblFlatSpd.Location = New System.Drawing.Point(3, 73)
        Me.lblFlatSpd.Name = "lblFlatSpd"
        Me.lblFlatSpd.Size = New System.Drawing.Size(68, 26)
        Me.lblFlatSpd.TabIndex = 14
        Me.lblFlatSpd.Text = "0.0"
        Me.lblFlatSpd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFlatSpdK
        '
        Me.lblFlatSpdK.AutoSize = True
        Me.lblFlatSpdK.Enabled = False
        Me.lblFlatSpdK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlatSpdK.ForeColor = System.Drawing.Color.White
        Me.lblFlatSpdK.Location = New System.Drawing.Point(74, 71)
        Me.lblFlatSpdK.Name = "lblFlatSpdK"
        Me.lblFlatSpdK.Size = New System.Drawing.Size(27, 12)
        Me.lblFlatSpdK.TabIndex = 15
        Me.lblFlatSpdK.Text = "Km/h"
        '
        'lblFlatSpdM
        '
        Me.lblFlatSpdM.AutoSize = True
        Me.lblFlatSpdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlatSpdM.ForeColor = System.Drawing.Color.White
        Me.lblFlatSpdM.Location = New System.Drawing.Point(74, 86)
        Me.lblFlatSpdM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFlatSpdM.Name = "lblFlatSpdM"
        Me.lblFlatSpdM.Size = New System.Drawing.Size(27, 12)
        Me.lblFlatSpdM.TabIndex = 16
        Me.lblFlatSpdM.Text = "MPH"
        '
        'lblTotalSpdAv
        '
        Me.lblTotalSpdAv.ForeColor = System.Drawing.Color.White
        Me.lblTotalSpdAv.Location = New System.Drawing.Point(57, 112)
        Me.lblTotalSpdAv.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalSpdAv.Name = "lblTotalSpdAv"
        Me.lblTotalSpdAv.Size = New System.Drawing.Size(38, 14)
        Me.lblTotalSpdAv.TabIndex = 13
        Me.lblTotalSpdAv.Text = "0.0"
        Me.lblTotalSpdAv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(1, 1)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Up Speed Max"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(4, 114)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Avg Total"
        '
        'lblUpSpd
        '
        Me.lblUpSpd.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpSpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpSpd.ForeColor = System.Drawing.Color.White
        Me.lblUpSpd.Location = New System.Drawing.Point(3, 17)
        Me.lblUpSpd.Name = "lblUpSpd"
        Me.lblUpSpd.Size = New System.Drawing.Size(68, 26)
        Me.lblUpSpd.TabIndex = 7
        Me.lblUpSpd.Text = "0.0"
        Me.lblUpSpd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUpSpdAv
        '
        Me.lblUpSpdAv.ForeColor = System.Drawing.Color.White
        Me.lblUpSpdAv.Location = New System.Drawing.Point(57, 43)
        Me.lblUpSpdAv.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUpSpdAv.Name = "lblUpSpdAv"
        Me.lblUpSpdAv.Size = New System.Drawing.Size(38, 14)
        Me.lblUpSpdAv.TabIndex = 11
        Me.lblUpSpdAv.Text = "0.0"
        Me.lblUpSpdAv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUpSpdK
        '
        Me.lblUpSpdK.AutoSize = True
        Me.lblUpSpdK.Enabled = False
        Me.lblUpSpdK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpSpdK.ForeColor = System.Drawing.Color.White
        Me.lblUpSpdK.Location = New System.Drawing.Point(74, 15)
        Me.lblUpSpdK.Name = "lblUpSpdK"
        Me.lblUpSpdK.Size = New System.Drawing.Size(27, 12)
        Me.lblUpSpdK.TabIndex = 8
        Me.lblUpSpdK.Text = "Km/h"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(4, 43)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Avg Up"
        '
        'lblUpSpdM
        '
        Me.lblUpSpdM.AutoSize = True
        Me.lblUpSpdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpSpdM.ForeColor = System.Drawing.Color.White
        Me.lblUpSpdM.Location = New System.Drawing.Point(74, 30)
        Me.lblUpSpdM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUpSpdM.Name = "lblUpSpdM"
        Me.lblUpSpdM.Size = New System.Drawing.Size(27, 12)
        Me.lblUpSpdM.TabIndex = 9
        Me.lblUpSpdM.Text = "MPH"
        '
        'panDnSpeed
        '
        Me.panDnSpeed.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panDnSpeed.Controls.Add(Me.lblDnSpdHdr)
        Me.panDnSpeed.Controls.Add(Me.lblDnSpdAv)
        Me.panDnSpeed.Controls.Add(Me.lblDnSpd)
        Me.panDnSpeed.Controls.Add(Me.Label5)
        Me.panDnSpeed.Controls.Add(Me.lblDnSpdM)
        Me.panDnSpeed.Controls.Add(Me.lblDnSpdK)
        Me.panDnSpeed.Location = New System.Drawing.Point(2, 21)
        Me.panDnSpeed.Name = "panDnSpeed"
        Me.panDnSpeed.Size = New System.Drawing.Size(103, 59)
        Me.panDnSpeed.TabIndex = 1
        '
        'lblDnSpdHdr
        '
        Me.lblDnSpdHdr.AutoSize = True
        Me.lblDnSpdHdr.ForeColor = System.Drawing.Color.White
        Me.lblDnSpdHdr.Location = New System.Drawing.Point(1, 1)
        Me.lblDnSpdHdr.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnSpdHdr.Name = "lblDnSpdHdr"
        Me.lblDnSpdHdr.Size = New System.Drawing.Size(79, 13)
        Me.lblDnSpdHdr.TabIndex = 12
        Me.lblDnSpdHdr.Text = "Ski Speed Max"
        '
        'lblDnSpdAv
        '
        Me.lblDnSpdAv.ForeColor = System.Drawing.Color.White
        Me.lblDnSpdAv.Location = New System.Drawing.Point(34, 41)
        Me.lblDnSpdAv.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnSpdAv.Name = "lblDnSpdAv"
        Me.lblDnSpdAv.Size = New System.Drawing.Size(40, 14)
        Me.lblDnSpdAv.TabIndex = 11
        Me.lblDnSpdAv.Text = "0.0"
        Me.lblDnSpdAv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDnSpd
        '
        Me.lblDnSpd.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblDnSpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnSpd.ForeColor = System.Drawing.Color.White
        Me.lblDnSpd.Location = New System.Drawing.Point(3, 15)
        Me.lblDnSpd.Name = "lblDnSpd"
        Me.lblDnSpd.Size = New System.Drawing.Size(68, 26)
        Me.lblDnSpd.TabIndex = 7
        Me.lblDnSpd.Text = "0.0"
        Me.lblDnSpd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(5, 41)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Avg"
        '
        'lblDnSpdM
        '
        Me.lblDnSpdM.AutoSize = True
        Me.lblDnSpdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnSpdM.ForeColor = System.Drawing.Color.White
        Me.lblDnSpdM.Location = New System.Drawing.Point(74, 31)
        Me.lblDnSpdM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDnSpdM.Name = "lblDnSpdM"
        Me.lblDnSpdM.Size = New System.Drawing.Size(27, 12)
        Me.lblDnSpdM.TabIndex = 9
        Me.lblDnSpdM.Text = "MPH"
        '
        'lblDnSpdK
        '
        Me.lblDnSpdK.AutoSize = True
        Me.lblDnSpdK.Enabled = False
        Me.lblDnSpdK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDnSpdK.ForeColor = System.Drawing.Color.White
        Me.lblDnSpdK.Location = New System.Drawing.Point(74, 16)
        Me.lblDnSpdK.Name = "lblDnSpdK"
        Me.lblDnSpdK.Size = New System.Drawing.Size(27, 12)
        Me.lblDnSpdK.TabIndex = 8
        Me.lblDnSpdK.Text = "Km/h"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(206, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Route Summary"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'speedBars
        '
        Me.speedBars.Controls.Add(Me.Label4)
        Me.speedBars.Controls.Add(Me.pbSpeedBars)
        Me.speedBars.Location = New System.Drawing.Point(4, 22)
        Me.speedBars.Name = "speedBars"
        Me.speedBars.Padding = New System.Windows.Forms.Padding(3)
        Me.speedBars.Size = New System.Drawing.Size(212, 310)
        Me.speedBars.TabIndex = 1
        Me.speedBars.Text = "Speed Bars"
        Me.speedBars.ToolTipText = "Click to show speed bars"
        Me.speedBars.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(206, 37)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Speed Bars" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Increasing speed v. duration at speed"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbSpeedBars
        '
        Me.pbSpeedBars.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSpeedBars.Location = New System.Drawing.Point(3, 3)
        Me.pbSpeedBars.Name = "pbSpeedBars"
        Me.pbSpeedBars.Size = New System.Drawing.Size(206, 304)
        Me.pbSpeedBars.TabIndex = 0
        Me.pbSpeedBars.TabStop = False
        '
        'scBottom
        '
        Me.scBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scBottom.Location = New System.Drawing.Point(0, 0)
        Me.scBottom.Name = "scBottom"
        '
        'scBottom.Panel1
        '
        Me.scBottom.Panel1.Controls.Add(Me.hsbPicSpeed)
        Me.scBottom.Panel1.Controls.Add(Me.picSpeed)
        '
        'scBottom.Panel2
        '
        Me.scBottom.Panel2.Controls.Add(Me.hsbPicAlt)
        Me.scBottom.Panel2.Controls.Add(Me.picAlt)
        Me.scBottom.Size = New System.Drawing.Size(829, 180)
        Me.scBottom.SplitterDistance = 437
        Me.scBottom.TabIndex = 0
        '
        'hsbPicSpeed
        '
        Me.hsbPicSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicSpeed.LargeChange = 1000
        Me.hsbPicSpeed.Location = New System.Drawing.Point(0, 165)
        Me.hsbPicSpeed.Maximum = 1000
        Me.hsbPicSpeed.Name = "hsbPicSpeed"
        Me.hsbPicSpeed.Size = New System.Drawing.Size(437, 15)
        Me.hsbPicSpeed.TabIndex = 10
        Me.hsbPicSpeed.Visible = False
        '
        'picSpeed
        '
        Me.picSpeed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSpeed.Location = New System.Drawing.Point(0, 0)
        Me.picSpeed.Name = "picSpeed"
        Me.picSpeed.Size = New System.Drawing.Size(439, 181)
        Me.picSpeed.TabIndex = 0
        Me.picSpeed.TabStop = False
        '
        'hsbPicAlt
        '
        Me.hsbPicAlt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicAlt.LargeChange = 1000
        Me.hsbPicAlt.Location = New System.Drawing.Point(0, 165)
        Me.hsbPicAlt.Maximum = 1000
        Me.hsbPicAlt.Name = "hsbPicAlt"
        Me.hsbPicAlt.Size = New System.Drawing.Size(388, 15)
        Me.hsbPicAlt.TabIndex = 11
        Me.hsbPicAlt.Visible = False
        '
        'picAlt
        '
        Me.picAlt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAlt.Location = New System.Drawing.Point(-1, 0)
        Me.picAlt.Name = "picAlt"
        Me.picAlt.Size = New System.Drawing.Size(390, 181)
        Me.picAlt.TabIndex = 0
        Me.picAlt.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.wbAnalyse2)
        Me.TabPage2.Controls.Add(Me.pbDetailsR)
        Me.TabPage2.Controls.Add(Me.vsbPicMap2)
        Me.TabPage2.Controls.Add(Me.hsbPicMap2)
        Me.TabPage2.Controls.Add(Me.picMap2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(835, 526)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Route"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'wbAnalyse2
        '
        Me.wbAnalyse2.Location = New System.Drawing.Point(410, 246)
        Me.wbAnalyse2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbAnalyse2.Name = "wbAnalyse2"
        Me.wbAnalyse2.ScrollBarsEnabled = False
        Me.wbAnalyse2.Size = New System.Drawing.Size(193, 144)
        Me.wbAnalyse2.TabIndex = 14
        '
        'pbDetailsR
        '
        Me.pbDetailsR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDetailsR.ContextMenuStrip = Me.cmsSummary
        Me.pbDetailsR.Location = New System.Drawing.Point(618, 8)
        Me.pbDetailsR.Name = "pbDetailsR"
        Me.pbDetailsR.Size = New System.Drawing.Size(208, 200)
        Me.pbDetailsR.TabIndex = 13
        Me.pbDetailsR.TabStop = False
        '
        'vsbPicMap2
        '
        Me.vsbPicMap2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbPicMap2.LargeChange = 10000
        Me.vsbPicMap2.Location = New System.Drawing.Point(817, 3)
        Me.vsbPicMap2.Maximum = 10000
        Me.vsbPicMap2.Name = "vsbPicMap2"
        Me.vsbPicMap2.Size = New System.Drawing.Size(15, 520)
        Me.vsbPicMap2.SmallChange = 10
        Me.vsbPicMap2.TabIndex = 11
        Me.vsbPicMap2.Visible = False
        '
        'hsbPicMap2
        '
        Me.hsbPicMap2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicMap2.LargeChange = 10000
        Me.hsbPicMap2.Location = New System.Drawing.Point(3, 510)
        Me.hsbPicMap2.Maximum = 10000
        Me.hsbPicMap2.Name = "hsbPicMap2"
        Me.hsbPicMap2.Size = New System.Drawing.Size(814, 15)
        Me.hsbPicMap2.SmallChange = 10
        Me.hsbPicMap2.TabIndex = 10
        Me.hsbPicMap2.Visible = False
        '
        'picMap2
        '
        Me.picMap2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picMap2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMap2.Location = New System.Drawing.Point(3, 3)
        Me.picMap2.Name = "picMap2"
        Me.picMap2.Size = New System.Drawing.Size(829, 520)
        Me.picMap2.TabIndex = 0
        Me.picMap2.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pbDetailsS)
        Me.TabPage3.Controls.Add(Me.hsbPicSpeed2)
        Me.TabPage3.Controls.Add(Me.picSpeed2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(835, 526)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Speed"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pbDetailsS
        '
        Me.pbDetailsS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDetailsS.ContextMenuStrip = Me.cmsSummary
        Me.pbDetailsS.Location = New System.Drawing.Point(636, 8)
        Me.pbDetailsS.Name = "pbDetailsS"
        Me.pbDetailsS.Size = New System.Drawing.Size(208, 190)
        Me.pbDetailsS.TabIndex = 13
        Me.pbDetailsS.TabStop = False
        '
        'hsbPicSpeed2
        '
        Me.hsbPicSpeed2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicSpeed2.LargeChange = 1000
        Me.hsbPicSpeed2.Location = New System.Drawing.Point(4, 510)
        Me.hsbPicSpeed2.Maximum = 1000
        Me.hsbPicSpeed2.Name = "hsbPicSpeed2"
        Me.hsbPicSpeed2.Size = New System.Drawing.Size(829, 15)
        Me.hsbPicSpeed2.TabIndex = 11
        Me.hsbPicSpeed2.Visible = False
        '
        'picSpeed2
        '
        Me.picSpeed2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSpeed2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSpeed2.Location = New System.Drawing.Point(3, 3)
        Me.picSpeed2.Name = "picSpeed2"
        Me.picSpeed2.Size = New System.Drawing.Size(829, 520)
        Me.picSpeed2.TabIndex = 0
        Me.picSpeed2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.pbDetailsA)
        Me.TabPage4.Controls.Add(Me.hsbPicAlt2)
        Me.TabPage4.Controls.Add(Me.picAlt2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(835, 526)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Altitude"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'pbDetailsA
        '
        Me.pbDetailsA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDetailsA.ContextMenuStrip = Me.cmsSummary
        Me.pbDetailsA.Location = New System.Drawing.Point(636, 8)
        Me.pbDetailsA.Name = "pbDetailsA"
        Me.pbDetailsA.Size = New System.Drawing.Size(208, 190)
        Me.pbDetailsA.TabIndex = 13
        Me.pbDetailsA.TabStop = False
        '
        'hsbPicAlt2
        '
        Me.hsbPicAlt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbPicAlt2.LargeChange = 1000
        Me.hsbPicAlt2.Location = New System.Drawing.Point(4, 510)
        Me.hsbPicAlt2.Maximum = 1000
        Me.hsbPicAlt2.Name = "hsbPicAlt2"
        Me.hsbPicAlt2.Size = New System.Drawing.Size(829, 15)
        Me.hsbPicAlt2.TabIndex = 11
        Me.hsbPicAlt2.Visible = False
        '
        'picAlt2
        '
        Me.picAlt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAlt2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picAlt2.Location = New System.Drawing.Point(3, 3)
        Me.picAlt2.Name = "picAlt2"
        Me.picAlt2.Size = New System.Drawing.Size(829, 520)
        Me.picAlt2.TabIndex = 0
        Me.picAlt2.TabStop = False
        '
        'cmdLoadGEmaps
        '
        Me.cmdLoadGEmaps.Location = New System.Drawing.Point(537, 46)
        Me.cmdLoadGEmaps.Name = "cmdLoadGEmaps"
        Me.cmdLoadGEmaps.Size = New System.Drawing.Size(93, 23)
        Me.cmdLoadGEmaps.TabIndex = 9
        Me.cmdLoadGEmaps.Text = "Load GEmaps"
        Me.cmdLoadGEmaps.UseVisualStyleBackColor = True
        Me.cmdLoadGEmaps.Visible = False
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'frmAnalyse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 625)
        Me.Controls.Add(Me.cmdLoadGEmaps)
        Me.Controls.Add(Me.cmdGoogleTour)
        Me.Controls.Add(Me.cmdGoogle)
        Me.Controls.Add(Me.nudGsamples)
        Me.Controls.Add(Me.chkLonG)
        Me.Controls.Add(Me.chkLatG)
        Me.Controls.Add(Me.chkSpeed)
        Me.Controls.Add(Me.tbAnalyse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbarRoute)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.lblfileName)
        Me.Controls.Add(Me.lblFileHeader)
        Me.Controls.Add(Me.mnuAnalyse)
        Me.Controls.Add(Me.Label2)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuAnalyse
        Me.MinimumSize = New System.Drawing.Size(580, 450)
        Me.Name = "frmAnalyse"
        Me.Text = "ValreRa Trip Analyser 1000"
        Me.mnuAnalyse.ResumeLayout(False)
        Me.mnuAnalyse.PerformLayout()
        Me.cmsTrace.ResumeLayout(False)
        Me.cmsSummary.ResumeLayout(False)
        Me.cmsRoute.ResumeLayout(False)
        CType(Me.nudGsamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbAnalyse.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.panWholePage.ResumeLayout(False)
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.scTop.Panel1.ResumeLayout(False)
        Me.scTop.Panel2.ResumeLayout(False)
        Me.scTop.ResumeLayout(False)
        CType(Me.picMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcDetails.ResumeLayout(False)
        Me.Summary.ResumeLayout(False)
        Me.panUser4.ResumeLayout(False)
        Me.panUser4.PerformLayout()
        Me.panUser3.ResumeLayout(False)
        Me.panUser3.PerformLayout()
        Me.panUser2.ResumeLayout(False)
        Me.panUser2.PerformLayout()
        Me.panUser1.ResumeLayout(False)
        Me.panUser1.PerformLayout()
        Me.panUpSlope.ResumeLayout(False)
        Me.panUpSlope.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panUpVert.ResumeLayout(False)
        Me.panUpVert.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panUpDist.ResumeLayout(False)
        Me.panUpDist.PerformLayout()
        Me.panUpSpeed.ResumeLayout(False)
        Me.panUpSpeed.PerformLayout()
        Me.panDnSpeed.ResumeLayout(False)
        Me.panDnSpeed.PerformLayout()
        Me.speedBars.ResumeLayout(False)
        CType(Me.pbSpeedBars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scBottom.Panel1.ResumeLayout(False)
        Me.scBottom.Panel2.ResumeLayout(False)
        Me.scBottom.ResumeLayout(False)
        CType(Me.picSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAlt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.pbDetailsR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMap2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.pbDetailsS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpeed2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.pbDetailsA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAlt2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
