Partial Class frmDataView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataView))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsTotals = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsResetColumns = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsKm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsInterpolation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsDurationToAccumulativeTime = New System.Windows.Forms.ToolStripMenuItem
        Me.dgvStats = New System.Windows.Forms.DataGridView
        Me.user = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.file = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.resort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dates = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.weather = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ascent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.descent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tDist = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uDist = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dDist = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fDist = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.aSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.duration = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.downTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.upTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.flatTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lifts = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.maxLatGforce = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.maxAccellGforce = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.maxDeccellGforce = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.serial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.user1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.user2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.user3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.user4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FilePath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lastModDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.index = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsDeleteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.sfd = New System.Windows.Forms.SaveFileDialog
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSettings})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileAdd, Me.ToolStripSeparator3, Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.ToolStripSeparator1, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripSeparator2, Me.mnuFileExportCSV, Me.ToolStripSeparator4, Me.mnuFileRecent, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileAdd
        '
        Me.mnuFileAdd.Name = "mnuFileAdd"
        Me.mnuFileAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFileAdd.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileAdd.Text = "&Add New Data"
        Me.mnuFileAdd.ToolTipText = "Add New Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add data from s" & _
            "aved Route Files"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileNew.Text = "&New"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileOpen.Text = "&Open"
        Me.mnuFileOpen.ToolTipText = "Open previously saved Quick Stats data files"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileSave.Text = "&Save"
        Me.mnuFileSave.ToolTipText = "Save prepaired Quick Stats data files for later retrieval"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileSaveAs.Text = "Save As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(192, 22)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.Size = New System.Drawing.Size(192, 22)
        Me.mnuFilePreview.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFileExportCSV
        '
        Me.mnuFileExportCSV.Enabled = False
        Me.mnuFileExportCSV.Name = "mnuFileExportCSV"
        Me.mnuFileExportCSV.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileExportCSV.Text = "Export as CSV"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileRecent.Text = "&Recent Files"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripMenuItem2.Text = "1"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuFileExit.Size = New System.Drawing.Size(192, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsOptions, Me.mnuSettingsTotals, Me.mnuSettingsResetColumns, Me.mnuSettingsKm, Me.mnuSettingsInterpolation, Me.mnuSettingsDurationToAccumulativeTime})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(61, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuSettingsOptions
        '
        Me.mnuSettingsOptions.Name = "mnuSettingsOptions"
        Me.mnuSettingsOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuSettingsOptions.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsOptions.Text = "Op&tions"
        '
        'mnuSettingsTotals
        '
        Me.mnuSettingsTotals.Checked = True
        Me.mnuSettingsTotals.CheckOnClick = True
        Me.mnuSettingsTotals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuSettingsTotals.Name = "mnuSettingsTotals"
        Me.mnuSettingsTotals.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsTotals.Text = "Show Totals"
        '
        'mnuSettingsResetColumns
        '
        Me.mnuSettingsResetColumns.Name = "mnuSettingsResetColumns"
        Me.mnuSettingsResetColumns.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsResetColumns.Text = "Reset Columns"
        Me.mnuSettingsResetColumns.ToolTipText = "Reset the columns to the original order"
        '
        'mnuSettingsKm
        '
        Me.mnuSettingsKm.CheckOnClick = True
        Me.mnuSettingsKm.Name = "mnuSettingsKm"
        Me.mnuSettingsKm.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsKm.Text = "Distance in Km"
        '
        'mnuSettingsInterpolation
        '
        Me.mnuSettingsInterpolation.CheckOnClick = True
        Me.mnuSettingsInterpolation.Name = "mnuSettingsInterpolation"
        Me.mnuSettingsInterpolation.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsInterpolation.Text = "Interpolation"
        Me.mnuSettingsInterpolation.ToolTipText = resources.GetString("mnuSettingsInterpolation.ToolTipText")
        '
        'mnuSettingsDurationToAccumulativeTime
        '
        Me.mnuSettingsDurationToAccumulativeTime.CheckOnClick = True
        Me.mnuSettingsDurationToAccumulativeTime.Name = "mnuSettingsDurationToAccumulativeTime"
        Me.mnuSettingsDurationToAccumulativeTime.Size = New System.Drawing.Size(240, 22)
        Me.mnuSettingsDurationToAccumulativeTime.Text = "Duration to Accumulative Time"
        Me.mnuSettingsDurationToAccumulativeTime.ToolTipText = resources.GetString("mnuSettingsDurationToAccumulativeTime.ToolTipText")
        '
        'dgvStats
        '
        Me.dgvStats.AllowUserToAddRows = False
        Me.dgvStats.AllowUserToDeleteRows = False
        Me.dgvStats.AllowUserToOrderColumns = True
        Me.dgvStats.AllowUserToResizeRows = False
        Me.dgvStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvStats.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvStats.CausesValidation = False
        Me.dgvStats.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStats.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvStats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStats.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.user, Me.file, Me.resort, Me.Dates, Me.weather, Me.ascent, Me.descent, Me.tDist, Me.uDist, Me.dDist, Me.fDist, Me.aSpeed, Me.sSpeed, Me.mSpeed, Me.duration, Me.downTime, Me.upTime, Me.flatTime, Me.lifts, Me.maxLatGforce, Me.maxAccellGforce, Me.maxDeccellGforce, Me.serial, Me.user1, Me.user2, Me.user3, Me.user4, Me.FilePath, Me.lastModDate, Me.index})
        Me.dgvStats.ContextMenuStrip = Me.cms
        Me.dgvStats.Location = New System.Drawing.Point(0, 24)
        Me.dgvStats.MultiSelect = False
        Me.dgvStats.Name = "dgvStats"
        Me.dgvStats.ReadOnly = True
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStats.RowHeadersDefaultCellStyle = DataGridViewCellStyle46
        Me.dgvStats.RowHeadersVisible = False
        Me.dgvStats.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvStats.ShowCellErrors = False
        Me.dgvStats.ShowEditingIcon = False
        Me.dgvStats.ShowRowErrors = False
        Me.dgvStats.Size = New System.Drawing.Size(1008, 271)
        Me.dgvStats.TabIndex = 1
        Me.dgvStats.TabStop = False
        '
        'user
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.user.DefaultCellStyle = DataGridViewCellStyle2
        Me.user.HeaderText = "Name"
        Me.user.Name = "user"
        Me.user.ReadOnly = True
        Me.user.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.user.ToolTipText = "Name of user as set in the Trip Details"
        '
        'file
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.file.DefaultCellStyle = DataGridViewCellStyle4
        Me.file.HeaderText = "File Name"
        Me.file.Name = "file"
        Me.file.ReadOnly = True
        Me.file.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.file.ToolTipText = "Source file name"
        '
        'resort
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.resort.DefaultCellStyle = DataGridViewCellStyle6
        Me.resort.HeaderText = "Location"
        Me.resort.Name = "resort"
        Me.resort.ReadOnly = True
        Me.resort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.resort.ToolTipText = "Location as set in Trip Details"
        '
        'Dates
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "D"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Dates.DefaultCellStyle = DataGridViewCellStyle8
        Me.Dates.HeaderText = "Date"
        Me.Dates.Name = "Dates"
        Me.Dates.ReadOnly = True
        Me.Dates.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Dates.ToolTipText = "Date of trip as set in Trip Details"
        '
        'weather
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.weather.DefaultCellStyle = DataGridViewCellStyle9
        Me.weather.HeaderText = "Weather"
        Me.weather.Name = "weather"
        Me.weather.ReadOnly = True
        Me.weather.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.weather.ToolTipText = "Weather as set in Trip Details"
        '
        'ascent
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N1"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.ascent.DefaultCellStyle = DataGridViewCellStyle10
        Me.ascent.HeaderText = "Vertical Ascent (ft)"
        Me.ascent.Name = "ascent"
        Me.ascent.ReadOnly = True
        Me.ascent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.ascent.ToolTipText = "Vertical ascent"
        '
        'descent
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N1"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.descent.DefaultCellStyle = DataGridViewCellStyle11
        Me.descent.HeaderText = "Vertical Descent (ft)"
        Me.descent.Name = "descent"
        Me.descent.ReadOnly = True
        Me.descent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.descent.ToolTipText = "Vertical Descent"
        '
        'tDist
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N3"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.tDist.DefaultCellStyle = DataGridViewCellStyle12
        Me.tDist.HeaderText = "Total Distance (Miles)"
        Me.tDist.Name = "tDist"
        Me.tDist.ReadOnly = True
        Me.tDist.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.tDist.ToolTipText = "Total distance traveled overall"
        '
        'uDist
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.uDist.DefaultCellStyle = DataGridViewCellStyle13
        Me.uDist.HeaderText = "Up Distance (Miles)"
        Me.uDist.Name = "uDist"
        Me.uDist.ReadOnly = True
        Me.uDist.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.uDist.ToolTipText = "Distance traveled Up"
        '
        'dDist
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.dDist.DefaultCellStyle = DataGridViewCellStyle14
        Me.dDist.HeaderText = "Down Distance (Miles)"
        Me.dDist.Name = "dDist"
        Me.dDist.ReadOnly = True
        Me.dDist.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.dDist.ToolTipText = "Distance traveled down"
        '
        'fDist
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.fDist.DefaultCellStyle = DataGridViewCellStyle15
        Me.fDist.HeaderText = "Level Distance (Miles)"
        Me.fDist.Name = "fDist"
        Me.fDist.ReadOnly = True
        Me.fDist.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.fDist.ToolTipText = "Distance traveled on level"
        '
        'aSpeed
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N1"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.aSpeed.DefaultCellStyle = DataGridViewCellStyle16
        Me.aSpeed.HeaderText = "Average Speed (mph)"
        Me.aSpeed.Name = "aSpeed"
        Me.aSpeed.ReadOnly = True
        Me.aSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.aSpeed.ToolTipText = "Overall average speed"
        '
        'sSpeed
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N1"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.sSpeed.DefaultCellStyle = DataGridViewCellStyle17
        Me.sSpeed.HeaderText = "Average Ski Speed (mph)"
        Me.sSpeed.Name = "sSpeed"
        Me.sSpeed.ReadOnly = True
        Me.sSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.sSpeed.ToolTipText = "Average ski speed"
        '
        'mSpeed
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N1"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.mSpeed.DefaultCellStyle = DataGridViewCellStyle18
        Me.mSpeed.HeaderText = "Maximum Speed (mph)"
        Me.mSpeed.Name = "mSpeed"
        Me.mSpeed.ReadOnly = True
        Me.mSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.mSpeed.ToolTipText = "Maximum Speed"
        '
        'duration
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.NullValue = Nothing
        Me.duration.DefaultCellStyle = DataGridViewCellStyle19
        Me.duration.HeaderText = "Duration"
        Me.duration.Name = "duration"
        Me.duration.ReadOnly = True
        Me.duration.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.duration.ToolTipText = "Total Trip Duration"
        '
        'downTime
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.NullValue = Nothing
        Me.downTime.DefaultCellStyle = DataGridViewCellStyle20
        Me.downTime.HeaderText = "Down Time"
        Me.downTime.Name = "downTime"
        Me.downTime.ReadOnly = True
        Me.downTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.downTime.ToolTipText = "Time recorded decending"
        '
        'upTime
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.NullValue = Nothing
        Me.upTime.DefaultCellStyle = DataGridViewCellStyle21
        Me.upTime.HeaderText = "Up Time"
        Me.upTime.Name = "upTime"
        Me.upTime.ReadOnly = True
        Me.upTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.upTime.ToolTipText = "Time recorded ascending"
        '
        'flatTime
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.NullValue = Nothing
        Me.flatTime.DefaultCellStyle = DataGridViewCellStyle22
        Me.flatTime.HeaderText = "Flat Time"
        Me.flatTime.Name = "flatTime"
        Me.flatTime.ReadOnly = True
        Me.flatTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.flatTime.ToolTipText = "Time recorded on flat or stationary"
        '
        'lifts
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N0"
        DataGridViewCellStyle23.NullValue = Nothing
        Me.lifts.DefaultCellStyle = DataGridViewCellStyle23
        Me.lifts.HeaderText = "Lifts"
        Me.lifts.Name = "lifts"
        Me.lifts.ReadOnly = True
        Me.lifts.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.lifts.ToolTipText = "Number of lifts"
        '
        'maxLatGforce
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N2"
        DataGridViewCellStyle24.NullValue = Nothing
        Me.maxLatGforce.DefaultCellStyle = DataGridViewCellStyle24
        Me.maxLatGforce.HeaderText = "Max. Lateral G"
        Me.maxLatGforce.Name = "maxLatGforce"
        Me.maxLatGforce.ReadOnly = True
        Me.maxLatGforce.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.maxLatGforce.ToolTipText = "Maximum Lateral G force"
        '
        'maxAccellGforce
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.maxAccellGforce.DefaultCellStyle = DataGridViewCellStyle25
        Me.maxAccellGforce.HeaderText = "Max. Accell G"
        Me.maxAccellGforce.Name = "maxAccellGforce"
        Me.maxAccellGforce.ReadOnly = True
        Me.maxAccellGforce.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.maxAccellGforce.ToolTipText = "Maximum Accelleration G Force"
        '
        'maxDeccellGforce
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "N2"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.maxDeccellGforce.DefaultCellStyle = DataGridViewCellStyle26
        Me.maxDeccellGforce.HeaderText = "Max. Decell G"
        Me.maxDeccellGforce.Name = "maxDeccellGforce"
        Me.maxDeccellGforce.ReadOnly = True
        Me.maxDeccellGforce.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.maxDeccellGforce.ToolTipText = "Maximum Decelleration G Force"
        '
        'serial
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.serial.DefaultCellStyle = DataGridViewCellStyle31
        Me.serial.HeaderText = "Serial Number"
        Me.serial.MaxInputLength = 20
        Me.serial.Name = "serial"
        Me.serial.ReadOnly = True
        Me.serial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.serial.ToolTipText = "The ValreRa serial number of the source data"
        '
        'user1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.user1.DefaultCellStyle = DataGridViewCellStyle3
        Me.user1.HeaderText = "User 1"
        Me.user1.Name = "user1"
        Me.user1.ReadOnly = True
        Me.user1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.user1.ToolTipText = "User defined column 1"
        '
        'user2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.user2.DefaultCellStyle = DataGridViewCellStyle5
        Me.user2.HeaderText = "User 2"
        Me.user2.Name = "user2"
        Me.user2.ReadOnly = True
        Me.user2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.user2.ToolTipText = "User defined column 2"
        '
        'user3
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.user3.DefaultCellStyle = DataGridViewCellStyle27
        Me.user3.HeaderText = "User 3"
        Me.user3.Name = "user3"
        Me.user3.ReadOnly = True
        Me.user3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.user3.ToolTipText = "User defined column 3"
        '
        'user4
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.user4.DefaultCellStyle = DataGridViewCellStyle28
        Me.user4.HeaderText = "User 4"
        Me.user4.Name = "user4"
        Me.user4.ReadOnly = True
        Me.user4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.user4.ToolTipText = "User defined column 4"
        '
        'FilePath
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FilePath.DefaultCellStyle = DataGridViewCellStyle29
        Me.FilePath.HeaderText = "File Path"
        Me.FilePath.Name = "FilePath"
        Me.FilePath.ReadOnly = True
        Me.FilePath.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.FilePath.ToolTipText = "Path to source file"
        '
        'lastModDate
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "F"
        DataGridViewCellStyle32.NullValue = "1 January 2000"
        Me.lastModDate.DefaultCellStyle = DataGridViewCellStyle32
        Me.lastModDate.HeaderText = "Last Mod Date"
        Me.lastModDate.Name = "lastModDate"
        Me.lastModDate.ReadOnly = True
        '
        'index
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.index.DefaultCellStyle = DataGridViewCellStyle33
        Me.index.HeaderText = "index"
        Me.index.Name = "index"
        Me.index.ReadOnly = True
        Me.index.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.index.ToolTipText = "Index reference to it's position"
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsDeleteRow})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(134, 26)
        '
        'cmsDeleteRow
        '
        Me.cmsDeleteRow.Name = "cmsDeleteRow"
        Me.cmsDeleteRow.Size = New System.Drawing.Size(133, 22)
        Me.cmsDeleteRow.Text = "Delete Row"
        '
        'ofd
        '
        Me.ofd.DefaultExt = "gbf"
        Me.ofd.Filter = "ValreRa files|*.gbf"
        Me.ofd.Multiselect = True
        Me.ofd.SupportMultiDottedExtensions = True
        Me.ofd.Title = "Select list of files to be opened"
        '
        'sfd
        '
        Me.sfd.DefaultExt = "gsf"
        Me.sfd.Filter = "Stats.files|*.gsf"
        Me.sfd.SupportMultiDottedExtensions = True
        Me.sfd.Title = "Save Quick Statistics Data Files"
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'frmDataView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 295)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.dgvStats)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmDataView"
        Me.Text = "Quick Statistics"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
