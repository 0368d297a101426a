Partial Class frmGErender
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGErender))
        Me.spBase = New System.Windows.Forms.SplitContainer
        Me.spTop = New System.Windows.Forms.SplitContainer
        Me.dgvPictures = New System.Windows.Forms.DataGridView
        Me.Path = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Title = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectItem = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colIcon = New System.Windows.Forms.DataGridViewImageColumn
        Me.iconIndex = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.changed = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmsDGVPicture = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsDGVcps = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDGVremPicture = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDGVsetImageTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.wbGErender = New System.Windows.Forms.WebBrowser
        Me.pbRoute = New System.Windows.Forms.PictureBox
        Me.spBottom = New System.Windows.Forms.SplitContainer
        Me.pbPicture = New System.Windows.Forms.PictureBox
        Me.rtbPictureInfo = New System.Windows.Forms.RichTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdRemovePictures = New System.Windows.Forms.Button
        Me.cmdSelectNone = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdAddPictures = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileGeocode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveToPictures = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportRoute = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportPictures = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewAnalyse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewChangeGeFillMode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsOverview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsScale = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsAtmosphere = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsMouse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptionsNavigation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayers = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayersTerrain = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayersBorders = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayersRoads = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayersBuildings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLayersShowPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsSetCamTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportViewGEfile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportGEserver = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpShowHint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpShowManualTaggingHint = New System.Windows.Forms.ToolStripMenuItem
        Me.pbAction = New System.Windows.Forms.ProgressBar
        Me.tsGErender = New System.Windows.Forms.ToolStrip
        Me.tsGEaddRoute = New System.Windows.Forms.ToolStripButton
        Me.tsGEaddPictures = New System.Windows.Forms.ToolStripButton
        Me.tsGEadjustTime = New System.Windows.Forms.ToolStripButton
        Me.tsGEgeoCode = New System.Windows.Forms.ToolStripButton
        Me.tsGEexportKMZ = New System.Windows.Forms.ToolStripButton
        Me.tsGEsaveToPicture = New System.Windows.Forms.ToolStripButton
        Me.tsGEpictureExport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.sfd = New System.Windows.Forms.SaveFileDialog
        Me.lblAction = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbbIcons = New System.Windows.Forms.ComboBox
        Me.grpManualTag = New System.Windows.Forms.GroupBox
        Me.cmdEnable = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.grpSearch = New System.Windows.Forms.GroupBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.spBase.Panel1.SuspendLayout()
        Me.spBase.Panel2.SuspendLayout()
        Me.spBase.SuspendLayout()
        Me.spTop.Panel1.SuspendLayout()
        Me.spTop.Panel2.SuspendLayout()
        Me.spTop.SuspendLayout()
        CType(Me.dgvPictures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDGVPicture.SuspendLayout()
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spBottom.Panel1.SuspendLayout()
        Me.spBottom.Panel2.SuspendLayout()
        Me.spBottom.SuspendLayout()
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tsGErender.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpManualTag.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'spBase
        '
        Me.spBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.spBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spBase.Location = New System.Drawing.Point(2, 65)
        Me.spBase.MinimumSize = New System.Drawing.Size(980, 500)
        Me.spBase.Name = "spBase"
        Me.spBase.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spBase.Panel1
        '
        Me.spBase.Panel1.Controls.Add(Me.spTop)
        '
        'spBase.Panel2
        '
        Me.spBase.Panel2.Controls.Add(Me.spBottom)
        Me.spBase.Size = New System.Drawing.Size(988, 521)
        Me.spBase.SplitterDistance = 359
        Me.spBase.TabIndex = 8
        '
        'spTop
        '
        Me.spTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTop.Location = New System.Drawing.Point(0, 0)
        Me.spTop.Name = "spTop"
        '
        'spTop.Panel1
        '
        Me.spTop.Panel1.AutoScroll = True
        Me.spTop.Panel1.Controls.Add(Me.dgvPictures)
        '
        'spTop.Panel2
        '
        Me.spTop.Panel2.Controls.Add(Me.wbGErender)
        Me.spTop.Panel2.Controls.Add(Me.pbRoute)
        Me.spTop.Size = New System.Drawing.Size(986, 357)
        Me.spTop.SplitterDistance = 253
        Me.spTop.TabIndex = 8
        '
        'dgvPictures
        '
        Me.dgvPictures.AllowUserToAddRows = False
        Me.dgvPictures.AllowUserToDeleteRows = False
        Me.dgvPictures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPictures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Path, Me.Title, Me.SelectItem, Me.colIcon, Me.iconIndex, Me.changed})
        Me.dgvPictures.ContextMenuStrip = Me.cmsDGVPicture
        Me.dgvPictures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPictures.Location = New System.Drawing.Point(0, 0)
        Me.dgvPictures.MultiSelect = False
        Me.dgvPictures.Name = "dgvPictures"
        Me.dgvPictures.ReadOnly = True
        Me.dgvPictures.RowHeadersVisible = False
        Me.dgvPictures.Size = New System.Drawing.Size(253, 357)
        Me.dgvPictures.TabIndex = 1
        '
        'Path
        '
        Me.Path.HeaderText = "Path"
        Me.Path.Name = "Path"
        Me.Path.ReadOnly = True
        Me.Path.Visible = False
        '
        'Title
        '
        Me.Title.HeaderText = "Title"
        Me.Title.MinimumWidth = 30
        Me.Title.Name = "Title"
        Me.Title.ReadOnly = True
        Me.Title.Width = 165
        '
        'SelectItem
        '
        Me.SelectItem.FalseValue = "false"
        Me.SelectItem.HeaderText = "Select"
        Me.SelectItem.MinimumWidth = 40
        Me.SelectItem.Name = "SelectItem"
        Me.SelectItem.ReadOnly = True
        Me.SelectItem.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectItem.TrueValue = "true"
        Me.SelectItem.Width = 40
        '
        'colIcon
        '
        Me.colIcon.FillWeight = 60.0!
        Me.colIcon.HeaderText = "Icon"
        Me.colIcon.Name = "colIcon"
        Me.colIcon.ReadOnly = True
        Me.colIcon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colIcon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIcon.Width = 40
        '
        'iconIndex
        '
        Me.iconIndex.HeaderText = "IconIndex"
        Me.iconIndex.MaxInputLength = 50
        Me.iconIndex.Name = "iconIndex"
        Me.iconIndex.ReadOnly = True
        Me.iconIndex.Visible = False
        '
        'changed
        '
        Me.changed.HeaderText = "Changed"
        Me.changed.Name = "changed"
        Me.changed.ReadOnly = True
        Me.changed.Visible = False
        '
        'cmsDGVPicture
        '
        Me.cmsDGVPicture.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsDGVcps, Me.cmsDGVremPicture, Me.cmsDGVsetImageTitle})
        Me.cmsDGVPicture.Name = "cmsDGVPicture"
        Me.cmsDGVPicture.ShowImageMargin = False
        Me.cmsDGVPicture.Size = New System.Drawing.Size(162, 70)
        '
        'cmsDGVcps
        '
        Me.cmsDGVcps.Name = "cmsDGVcps"
        Me.cmsDGVcps.Size = New System.Drawing.Size(161, 22)
        Me.cmsDGVcps.Text = "Clear Picture Settings"
        '
        'cmsDGVremPicture
        '
        Me.cmsDGVremPicture.Name = "cmsDGVremPicture"
        Me.cmsDGVremPicture.Size = New System.Drawing.Size(161, 22)
        Me.cmsDGVremPicture.Text = "Remove Picture"
        '
        'cmsDGVsetImageTitle
        '
        Me.cmsDGVsetImageTitle.Name = "cmsDGVsetImageTitle"
        Me.cmsDGVsetImageTitle.Size = New System.Drawing.Size(161, 22)
        Me.cmsDGVsetImageTitle.Text = "Change Image Title"
        '
        'wbGErender
        '
        Me.wbGErender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbGErender.Location = New System.Drawing.Point(0, 0)
        Me.wbGErender.Margin = New System.Windows.Forms.Padding(0)
        Me.wbGErender.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbGErender.Name = "wbGErender"
        Me.wbGErender.ScrollBarsEnabled = False
        Me.wbGErender.Size = New System.Drawing.Size(729, 357)
        Me.wbGErender.TabIndex = 0
        Me.wbGErender.TabStop = False
        Me.wbGErender.WebBrowserShortcutsEnabled = False
        '
        'pbRoute
        '
        Me.pbRoute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbRoute.Location = New System.Drawing.Point(0, 0)
        Me.pbRoute.Name = "pbRoute"
        Me.pbRoute.Size = New System.Drawing.Size(729, 357)
        Me.pbRoute.TabIndex = 25
        Me.pbRoute.TabStop = False
        Me.pbRoute.Visible = False
        '
        'spBottom
        '
        Me.spBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spBottom.Location = New System.Drawing.Point(0, 0)
        Me.spBottom.Name = "spBottom"
        '
        'spBottom.Panel1
        '
        Me.spBottom.Panel1.Controls.Add(Me.pbPicture)
        '
        'spBottom.Panel2
        '
        Me.spBottom.Panel2.Controls.Add(Me.rtbPictureInfo)
        Me.spBottom.Size = New System.Drawing.Size(986, 156)
        Me.spBottom.SplitterDistance = 253
        Me.spBottom.TabIndex = 0
        '
        'pbPicture
        '
        Me.pbPicture.BackColor = System.Drawing.Color.Black
        Me.pbPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbPicture.Image = Global.ValreRa.My.Resources.Resources.valrera_logo
        Me.pbPicture.Location = New System.Drawing.Point(0, 0)
        Me.pbPicture.Name = "pbPicture"
        Me.pbPicture.Size = New System.Drawing.Size(253, 156)
        Me.pbPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPicture.TabIndex = 0
        Me.pbPicture.TabStop = False
        '
        'rtbPictureInfo
        '
        Me.rtbPictureInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbPictureInfo.Location = New System.Drawing.Point(0, 0)
        Me.rtbPictureInfo.Name = "rtbPictureInfo"
        Me.rtbPictureInfo.ReadOnly = True
        Me.rtbPictureInfo.ShortcutsEnabled = False
        Me.rtbPictureInfo.Size = New System.Drawing.Size(729, 156)
        Me.rtbPictureInfo.TabIndex = 0
        Me.rtbPictureInfo.Text = "Picture information"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdClear)
        Me.GroupBox1.Controls.Add(Me.cmdRemovePictures)
        Me.GroupBox1.Controls.Add(Me.cmdSelectNone)
        Me.GroupBox1.Controls.Add(Me.cmdSelectAll)
        Me.GroupBox1.Controls.Add(Me.cmdAddPictures)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 591)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(237, 87)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pictures"
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.Location = New System.Drawing.Point(7, 63)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(105, 20)
        Me.cmdClear.TabIndex = 17
        Me.cmdClear.Text = "Clear Selected"
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear GeoCode data from selected pictures")
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdRemovePictures
        '
        Me.cmdRemovePictures.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRemovePictures.Location = New System.Drawing.Point(7, 39)
        Me.cmdRemovePictures.Name = "cmdRemovePictures"
        Me.cmdRemovePictures.Size = New System.Drawing.Size(105, 20)
        Me.cmdRemovePictures.TabIndex = 16
        Me.cmdRemovePictures.Text = "Remove Selected"
        Me.ToolTip1.SetToolTip(Me.cmdRemovePictures, "Removed selected pictures " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the above list")
        Me.cmdRemovePictures.UseVisualStyleBackColor = True
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectNone.Location = New System.Drawing.Point(128, 39)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(98, 20)
        Me.cmdSelectNone.TabIndex = 15
        Me.cmdSelectNone.Text = "Select None"
        Me.ToolTip1.SetToolTip(Me.cmdSelectNone, "Clear all selections")
        Me.cmdSelectNone.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(128, 15)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(98, 20)
        Me.cmdSelectAll.TabIndex = 14
        Me.cmdSelectAll.Text = "Select All"
        Me.ToolTip1.SetToolTip(Me.cmdSelectAll, "Select all pictures in list")
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'cmdAddPictures
        '
        Me.cmdAddPictures.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddPictures.Location = New System.Drawing.Point(7, 15)
        Me.cmdAddPictures.Name = "cmdAddPictures"
        Me.cmdAddPictures.Size = New System.Drawing.Size(105, 20)
        Me.cmdAddPictures.TabIndex = 13
        Me.cmdAddPictures.Text = "Add Pictures"
        Me.ToolTip1.SetToolTip(Me.cmdAddPictures, "Add Pictures to the above list")
        Me.cmdAddPictures.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuImport, Me.mnuView, Me.mnuSettings, Me.mnuExport, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(992, 24)
        Me.MenuStrip1.TabIndex = 14
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileGeocode, Me.mnuFileSaveToPictures, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileGeocode
        '
        Me.mnuFileGeocode.Name = "mnuFileGeocode"
        Me.mnuFileGeocode.Size = New System.Drawing.Size(205, 22)
        Me.mnuFileGeocode.Text = "Geocode Pictures"
        '
        'mnuFileSaveToPictures
        '
        Me.mnuFileSaveToPictures.Name = "mnuFileSaveToPictures"
        Me.mnuFileSaveToPictures.Size = New System.Drawing.Size(205, 22)
        Me.mnuFileSaveToPictures.Text = "Save GeoData to Pictures"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(205, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuImport
        '
        Me.mnuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportRoute, Me.mnuImportPictures})
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(55, 20)
        Me.mnuImport.Text = "&Import"
        '
        'mnuImportRoute
        '
        Me.mnuImportRoute.Name = "mnuImportRoute"
        Me.mnuImportRoute.Size = New System.Drawing.Size(151, 22)
        Me.mnuImportRoute.Text = "Add Route File"
        '
        'mnuImportPictures
        '
        Me.mnuImportPictures.Name = "mnuImportPictures"
        Me.mnuImportPictures.Size = New System.Drawing.Size(151, 22)
        Me.mnuImportPictures.Text = "Add Pictures"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewAnalyse, Me.mnuViewChangeGeFillMode, Me.mnuViewOptions, Me.mnuViewLayers})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewAnalyse
        '
        Me.mnuViewAnalyse.Enabled = False
        Me.mnuViewAnalyse.Name = "mnuViewAnalyse"
        Me.mnuViewAnalyse.Size = New System.Drawing.Size(184, 22)
        Me.mnuViewAnalyse.Text = "&Analyse Screen"
        '
        'mnuViewChangeGeFillMode
        '
        Me.mnuViewChangeGeFillMode.Name = "mnuViewChangeGeFillMode"
        Me.mnuViewChangeGeFillMode.Size = New System.Drawing.Size(184, 22)
        Me.mnuViewChangeGeFillMode.Text = "Change GE Fill Mode"
        Me.mnuViewChangeGeFillMode.Visible = False
        '
        'mnuViewOptions
        '
        Me.mnuViewOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewOptionsStatus, Me.mnuViewOptionsGrid, Me.mnuViewOptionsOverview, Me.mnuViewOptionsScale, Me.mnuViewOptionsAtmosphere, Me.mnuViewOptionsMouse, Me.mnuViewOptionsNavigation})
        Me.mnuViewOptions.Name = "mnuViewOptions"
        Me.mnuViewOptions.Size = New System.Drawing.Size(184, 22)
        Me.mnuViewOptions.Text = "Options"
        '
        'mnuViewOptionsStatus
        '
        Me.mnuViewOptionsStatus.Checked = True
        Me.mnuViewOptionsStatus.CheckOnClick = True
        Me.mnuViewOptionsStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewOptionsStatus.Name = "mnuViewOptionsStatus"
        Me.mnuViewOptionsStatus.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsStatus.Text = "Status Bar"
        '
        'mnuViewOptionsGrid
        '
        Me.mnuViewOptionsGrid.CheckOnClick = True
        Me.mnuViewOptionsGrid.Name = "mnuViewOptionsGrid"
        Me.mnuViewOptionsGrid.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsGrid.Text = "Grid"
        '
        'mnuViewOptionsOverview
        '
        Me.mnuViewOptionsOverview.CheckOnClick = True
        Me.mnuViewOptionsOverview.Name = "mnuViewOptionsOverview"
        Me.mnuViewOptionsOverview.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsOverview.Text = "Overview"
        '
        'mnuViewOptionsScale
        '
        Me.mnuViewOptionsScale.CheckOnClick = True
        Me.mnuViewOptionsScale.Name = "mnuViewOptionsScale"
        Me.mnuViewOptionsScale.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsScale.Text = "Scale"
        '
        'mnuViewOptionsAtmosphere
        '
        Me.mnuViewOptionsAtmosphere.Checked = True
        Me.mnuViewOptionsAtmosphere.CheckOnClick = True
        Me.mnuViewOptionsAtmosphere.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewOptionsAtmosphere.Name = "mnuViewOptionsAtmosphere"
        Me.mnuViewOptionsAtmosphere.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsAtmosphere.Text = "Atmosphere"
        '
        'mnuViewOptionsMouse
        '
        Me.mnuViewOptionsMouse.Checked = True
        Me.mnuViewOptionsMouse.CheckOnClick = True
        Me.mnuViewOptionsMouse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewOptionsMouse.Name = "mnuViewOptionsMouse"
        Me.mnuViewOptionsMouse.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsMouse.Text = "Mouse Navigation"
        '
        'mnuViewOptionsNavigation
        '
        Me.mnuViewOptionsNavigation.Checked = True
        Me.mnuViewOptionsNavigation.CheckOnClick = True
        Me.mnuViewOptionsNavigation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewOptionsNavigation.Name = "mnuViewOptionsNavigation"
        Me.mnuViewOptionsNavigation.Size = New System.Drawing.Size(180, 22)
        Me.mnuViewOptionsNavigation.Text = "Navigation Controls"
        '
        'mnuViewLayers
        '
        Me.mnuViewLayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewLayersTerrain, Me.mnuViewLayersBorders, Me.mnuViewLayersRoads, Me.mnuViewLayersBuildings, Me.mnuViewLayersShowPath})
        Me.mnuViewLayers.Name = "mnuViewLayers"
        Me.mnuViewLayers.Size = New System.Drawing.Size(184, 22)
        Me.mnuViewLayers.Text = "Layers"
        '
        'mnuViewLayersTerrain
        '
        Me.mnuViewLayersTerrain.Checked = True
        Me.mnuViewLayersTerrain.CheckOnClick = True
        Me.mnuViewLayersTerrain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewLayersTerrain.Name = "mnuViewLayersTerrain"
        Me.mnuViewLayersTerrain.Size = New System.Drawing.Size(130, 22)
        Me.mnuViewLayersTerrain.Text = "Terrain"
        '
        'mnuViewLayersBorders
        '
        Me.mnuViewLayersBorders.Checked = True
        Me.mnuViewLayersBorders.CheckOnClick = True
        Me.mnuViewLayersBorders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewLayersBorders.Name = "mnuViewLayersBorders"
        Me.mnuViewLayersBorders.Size = New System.Drawing.Size(130, 22)
        Me.mnuViewLayersBorders.Text = "Borders"
        '
        'mnuViewLayersRoads
        '
        Me.mnuViewLayersRoads.CheckOnClick = True
        Me.mnuViewLayersRoads.Name = "mnuViewLayersRoads"
        Me.mnuViewLayersRoads.Size = New System.Drawing.Size(130, 22)
        Me.mnuViewLayersRoads.Text = "Roads"
        '
        'mnuViewLayersBuildings
        '
        Me.mnuViewLayersBuildings.CheckOnClick = True
        Me.mnuViewLayersBuildings.Name = "mnuViewLayersBuildings"
        Me.mnuViewLayersBuildings.Size = New System.Drawing.Size(130, 22)
        Me.mnuViewLayersBuildings.Text = "Buildings"
        '
        'mnuViewLayersShowPath
        '
        Me.mnuViewLayersShowPath.Checked = True
        Me.mnuViewLayersShowPath.CheckOnClick = True
        Me.mnuViewLayersShowPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewLayersShowPath.Name = "mnuViewLayersShowPath"
        Me.mnuViewLayersShowPath.Size = New System.Drawing.Size(130, 22)
        Me.mnuViewLayersShowPath.Text = "Show Path"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsOptions, Me.mnuSettingsSetCamTime})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(61, 20)
        Me.mnuSettings.Text = "Settings"
        '
        'mnuSettingsOptions
        '
        Me.mnuSettingsOptions.Name = "mnuSettingsOptions"
        Me.mnuSettingsOptions.Size = New System.Drawing.Size(205, 22)
        Me.mnuSettingsOptions.Text = "Options"
        '
        'mnuSettingsSetCamTime
        '
        Me.mnuSettingsSetCamTime.Name = "mnuSettingsSetCamTime"
        Me.mnuSettingsSetCamTime.Size = New System.Drawing.Size(205, 22)
        Me.mnuSettingsSetCamTime.Text = "Syncronize Camera Time"
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExport, Me.mnuExportViewGEfile, Me.mnuExportGEserver})
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(52, 20)
        Me.mnuExport.Text = "&Export"
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Enabled = False
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(216, 22)
        Me.mnuFileExport.Text = "&Export GE File"
        '
        'mnuExportViewGEfile
        '
        Me.mnuExportViewGEfile.Enabled = False
        Me.mnuExportViewGEfile.Name = "mnuExportViewGEfile"
        Me.mnuExportViewGEfile.Size = New System.Drawing.Size(216, 22)
        Me.mnuExportViewGEfile.Text = "View GE File"
        '
        'mnuExportGEserver
        '
        Me.mnuExportGEserver.Enabled = False
        Me.mnuExportGEserver.Name = "mnuExportGEserver"
        Me.mnuExportGEserver.Size = New System.Drawing.Size(216, 22)
        Me.mnuExportGEserver.Text = "Export GE file to WebServer"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpShowHint, Me.mnuHelpShowManualTaggingHint})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpShowHint
        '
        Me.mnuHelpShowHint.Name = "mnuHelpShowHint"
        Me.mnuHelpShowHint.Size = New System.Drawing.Size(219, 22)
        Me.mnuHelpShowHint.Text = "Show Hint"
        '
        'mnuHelpShowManualTaggingHint
        '
        Me.mnuHelpShowManualTaggingHint.Name = "mnuHelpShowManualTaggingHint"
        Me.mnuHelpShowManualTaggingHint.Size = New System.Drawing.Size(219, 22)
        Me.mnuHelpShowManualTaggingHint.Text = "Show Manual Tagging Hint"
        '
        'pbAction
        '
        Me.pbAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbAction.Location = New System.Drawing.Point(407, 665)
        Me.pbAction.Name = "pbAction"
        Me.pbAction.Size = New System.Drawing.Size(583, 13)
        Me.pbAction.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbAction.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.pbAction, "Selected operation progress bar")
        Me.pbAction.UseWaitCursor = True
        Me.pbAction.Visible = False
        '
        'tsGErender
        '
        Me.tsGErender.AllowMerge = False
        Me.tsGErender.CanOverflow = False
        Me.tsGErender.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsGErender.ImageScalingSize = New System.Drawing.Size(48, 32)
        Me.tsGErender.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsGEaddRoute, Me.tsGEaddPictures, Me.tsGEadjustTime, Me.tsGEgeoCode, Me.tsGEexportKMZ, Me.tsGEsaveToPicture, Me.tsGEpictureExport, Me.ToolStripSeparator2})
        Me.tsGErender.Location = New System.Drawing.Point(0, 24)
        Me.tsGErender.Name = "tsGErender"
        Me.tsGErender.Size = New System.Drawing.Size(992, 39)
        Me.tsGErender.TabIndex = 18
        '
        'tsGEaddRoute
        '
        Me.tsGEaddRoute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEaddRoute.Image = Global.ValreRa.My.Resources.Resources.RouteAdd
        Me.tsGEaddRoute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEaddRoute.Name = "tsGEaddRoute"
        Me.tsGEaddRoute.Size = New System.Drawing.Size(52, 36)
        Me.tsGEaddRoute.Text = "Add Route"
        Me.tsGEaddRoute.ToolTipText = "Add pre-saved route file"
        '
        'tsGEaddPictures
        '
        Me.tsGEaddPictures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEaddPictures.Image = Global.ValreRa.My.Resources.Resources.pictureAdd
        Me.tsGEaddPictures.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEaddPictures.Name = "tsGEaddPictures"
        Me.tsGEaddPictures.Size = New System.Drawing.Size(52, 36)
        Me.tsGEaddPictures.Text = "Add Pictures"
        Me.tsGEaddPictures.ToolTipText = "Add Pictures to the list below"
        '
        'tsGEadjustTime
        '
        Me.tsGEadjustTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEadjustTime.Image = Global.ValreRa.My.Resources.Resources.adjustTime
        Me.tsGEadjustTime.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEadjustTime.Name = "tsGEadjustTime"
        Me.tsGEadjustTime.Size = New System.Drawing.Size(52, 36)
        Me.tsGEadjustTime.Text = "Syncronize Camera Time"
        '
        'tsGEgeoCode
        '
        Me.tsGEgeoCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEgeoCode.Image = Global.ValreRa.My.Resources.Resources.GeocodePics
        Me.tsGEgeoCode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEgeoCode.Name = "tsGEgeoCode"
        Me.tsGEgeoCode.Size = New System.Drawing.Size(52, 36)
        Me.tsGEgeoCode.Text = "Geocode Pictures"
        '
        'tsGEexportKMZ
        '
        Me.tsGEexportKMZ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEexportKMZ.Enabled = False
        Me.tsGEexportKMZ.Image = Global.ValreRa.My.Resources.Resources.exportKMZ
        Me.tsGEexportKMZ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEexportKMZ.Name = "tsGEexportKMZ"
        Me.tsGEexportKMZ.Size = New System.Drawing.Size(52, 36)
        Me.tsGEexportKMZ.Text = "Export to Google Earth KMZ"
        Me.tsGEexportKMZ.ToolTipText = "Export to Google Earth KMZ file"
        '
        'tsGEsaveToPicture
        '
        Me.tsGEsaveToPicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEsaveToPicture.Image = Global.ValreRa.My.Resources.Resources.pictureSave
        Me.tsGEsaveToPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEsaveToPicture.Name = "tsGEsaveToPicture"
        Me.tsGEsaveToPicture.Size = New System.Drawing.Size(52, 36)
        Me.tsGEsaveToPicture.Text = "Save GeoData"
        Me.tsGEsaveToPicture.ToolTipText = "Save GeoData back to imported pictures"
        '
        'tsGEpictureExport
        '
        Me.tsGEpictureExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGEpictureExport.Enabled = False
        Me.tsGEpictureExport.Image = Global.ValreRa.My.Resources.Resources.PictureExport
        Me.tsGEpictureExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGEpictureExport.Name = "tsGEpictureExport"
        Me.tsGEpictureExport.Size = New System.Drawing.Size(52, 36)
        Me.tsGEpictureExport.Text = "Export to GE"
        Me.tsGEpictureExport.ToolTipText = "Load Google Earth an export all " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "available information"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'sfd
        '
        Me.sfd.DefaultExt = "kmz"
        Me.sfd.Filter = "Google files|*.kmz"
        Me.sfd.Title = "Select location for File"
        '
        'lblAction
        '
        Me.lblAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAction.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAction.Location = New System.Drawing.Point(744, 646)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(245, 16)
        Me.lblAction.TabIndex = 21
        Me.lblAction.Text = "nothing"
        Me.lblAction.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.ToolTip1.SetToolTip(Me.lblAction, "Selected operation")
        Me.lblAction.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cbbIcons)
        Me.GroupBox2.Location = New System.Drawing.Point(257, 591)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(134, 70)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Icon Selection"
        '
        'cbbIcons
        '
        Me.cbbIcons.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbbIcons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbbIcons.FormattingEnabled = True
        Me.cbbIcons.Items.AddRange(New Object() {"airport", "attraction 1", "attraction 2", "bar", "bluemetro", "bus stop", "church 1", "church 2", "coffe eshop", "concerthall", "dining 1", "dining 2", "dining 3", "ferry", "gasstation", "golfcourse", "hospital", "hotel", "information", "library", "maplocation 1", "maplocation 2", "marina", "museum 1", "museum 2", "park", "parking", "picnicarea", "postoffice", "rail", "redmetro", "restrooms", "scenic area 1", "scenic area 2", "school", "shopping 1", "shopping 2", "ski area", "sport", "sports facility 1", "sports facility 2", "sports facility 3", "square", "telephone", "theatre", "themepark", "trolley", "tube", "university", "vineyard", "wild life refuge", "winter sports", "zoo"})
        Me.cbbIcons.Location = New System.Drawing.Point(10, 19)
        Me.cbbIcons.Name = "cbbIcons"
        Me.cbbIcons.Size = New System.Drawing.Size(115, 40)
        Me.cbbIcons.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cbbIcons, "Select Icon and click the Icon adjacent " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the picture to change.")
        '
        'grpManualTag
        '
        Me.grpManualTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpManualTag.Controls.Add(Me.cmdEnable)
        Me.grpManualTag.Location = New System.Drawing.Point(407, 591)
        Me.grpManualTag.Name = "grpManualTag"
        Me.grpManualTag.Size = New System.Drawing.Size(129, 49)
        Me.grpManualTag.TabIndex = 24
        Me.grpManualTag.TabStop = False
        Me.grpManualTag.Text = "Manual Tagging"
        '
        'cmdEnable
        '
        Me.cmdEnable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEnable.Enabled = False
        Me.cmdEnable.Location = New System.Drawing.Point(17, 18)
        Me.cmdEnable.Name = "cmdEnable"
        Me.cmdEnable.Size = New System.Drawing.Size(97, 21)
        Me.cmdEnable.TabIndex = 0
        Me.cmdEnable.Text = "Enable"
        Me.ToolTip1.SetToolTip(Me.cmdEnable, "Enable manual tagging. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "See Help for more information")
        Me.cmdEnable.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Location = New System.Drawing.Point(127, 17)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(35, 22)
        Me.cmdSearch.TabIndex = 0
        Me.cmdSearch.Text = "Go"
        Me.ToolTip1.SetToolTip(Me.cmdSearch, "Enable manual tagging. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "See Help for more information")
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpSearch.Controls.Add(Me.txtSearch)
        Me.grpSearch.Controls.Add(Me.cmdSearch)
        Me.grpSearch.Location = New System.Drawing.Point(542, 591)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(168, 49)
        Me.grpSearch.TabIndex = 25
        Me.grpSearch.TabStop = False
        Me.grpSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(6, 19)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(115, 20)
        Me.txtSearch.TabIndex = 1
        '
        'frmGErender
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(992, 686)
        Me.Controls.Add(Me.grpSearch)
        Me.Controls.Add(Me.grpManualTag)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tsGErender)
        Me.Controls.Add(Me.pbAction)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.spBase)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblAction)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(920, 720)
        Me.Name = "frmGErender"
        Me.Text = "Photo GeoTagger in Google Earth"
        Me.spBase.Panel1.ResumeLayout(False)
        Me.spBase.Panel2.ResumeLayout(False)
        Me.spBase.ResumeLayout(False)
        Me.spTop.Panel1.ResumeLayout(False)
        Me.spTop.Panel2.ResumeLayout(False)
        Me.spTop.ResumeLayout(False)
        CType(Me.dgvPictures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDGVPicture.ResumeLayout(False)
        CType(Me.pbRoute, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spBottom.Panel1.ResumeLayout(False)
        Me.spBottom.Panel2.ResumeLayout(False)
        Me.spBottom.ResumeLayout(False)
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsGErender.ResumeLayout(False)
        Me.tsGErender.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpManualTag.ResumeLayout(False)
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
