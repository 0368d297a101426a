<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGEapi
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGEapi))
        Me.wbGEapi = New System.Windows.Forms.WebBrowser
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbHistory = New System.Windows.Forms.CheckBox
        Me.cbNavControls = New System.Windows.Forms.CheckBox
        Me.cbAtmosphere = New System.Windows.Forms.CheckBox
        Me.cbOverview = New System.Windows.Forms.CheckBox
        Me.cbStatus = New System.Windows.Forms.CheckBox
        Me.cbMouse = New System.Windows.Forms.CheckBox
        Me.cbScale = New System.Windows.Forms.CheckBox
        Me.cbGrid = New System.Windows.Forms.CheckBox
        Me.cbFixedView = New System.Windows.Forms.CheckBox
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cbModels = New System.Windows.Forms.ComboBox
        Me.lblProgressBox = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.nudAltitude = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudRange = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.nudTilt = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.nudRotation = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudSpeed = New System.Windows.Forms.NumericUpDown
        Me.pbInfo = New System.Windows.Forms.PictureBox
        Me.rbSpeed = New System.Windows.Forms.RadioButton
        Me.rbAltitude = New System.Windows.Forms.RadioButton
        Me.rbG = New System.Windows.Forms.RadioButton
        Me.cbFaster = New System.Windows.Forms.CheckBox
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.cmsSummary = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsSummaryCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsSummaryClear = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHeight = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.nudScale = New System.Windows.Forms.NumericUpDown
        Me.lblScale = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblAltitude = New System.Windows.Forms.Label
        Me.cmdTakePicture = New System.Windows.Forms.Button
        Me.sfdb = New System.Windows.Forms.SaveFileDialog
        Me.nudProgress = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.gbVideo = New System.Windows.Forms.GroupBox
        Me.cmdDuplicates = New System.Windows.Forms.Button
        Me.lblSize = New System.Windows.Forms.Label
        Me.rb169 = New System.Windows.Forms.RadioButton
        Me.rb43 = New System.Windows.Forms.RadioButton
        Me.cbMakeVideo = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nudPan = New System.Windows.Forms.NumericUpDown
        Me.cbTerrain = New System.Windows.Forms.CheckBox
        Me.cbRoads = New System.Windows.Forms.CheckBox
        Me.cbBorders = New System.Windows.Forms.CheckBox
        Me.cbPath = New System.Windows.Forms.CheckBox
        Me.cbLaCam = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbAcrobatics = New System.Windows.Forms.CheckBox
        Me.cbTrees = New System.Windows.Forms.CheckBox
        Me.cbBuildings = New System.Windows.Forms.CheckBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblPan = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTilt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSummary.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbVideo.SuspendLayout()
        CType(Me.nudPan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbGEapi
        '
        Me.wbGEapi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wbGEapi.Location = New System.Drawing.Point(2, 2)
        Me.wbGEapi.Margin = New System.Windows.Forms.Padding(0)
        Me.wbGEapi.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbGEapi.Name = "wbGEapi"
        Me.wbGEapi.ScrollBarsEnabled = False
        Me.wbGEapi.Size = New System.Drawing.Size(763, 449)
        Me.wbGEapi.TabIndex = 0
        Me.wbGEapi.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbHistory)
        Me.GroupBox1.Controls.Add(Me.cbNavControls)
        Me.GroupBox1.Controls.Add(Me.cbAtmosphere)
        Me.GroupBox1.Controls.Add(Me.cbOverview)
        Me.GroupBox1.Controls.Add(Me.cbStatus)
        Me.GroupBox1.Controls.Add(Me.cbMouse)
        Me.GroupBox1.Controls.Add(Me.cbScale)
        Me.GroupBox1.Controls.Add(Me.cbGrid)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 454)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 50)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Options:- Viewing options")
        '
        'cbHistory
        '
        Me.cbHistory.AutoSize = True
        Me.cbHistory.Location = New System.Drawing.Point(278, 30)
        Me.cbHistory.Name = "cbHistory"
        Me.cbHistory.Size = New System.Drawing.Size(95, 17)
        Me.cbHistory.TabIndex = 15
        Me.cbHistory.Text = "Historical Data"
        Me.ToolTip1.SetToolTip(Me.cbHistory, "This will toggle the Navigation Controls")
        Me.cbHistory.UseVisualStyleBackColor = True
        '
        'cbNavControls
        '
        Me.cbNavControls.AutoSize = True
        Me.cbNavControls.Location = New System.Drawing.Point(278, 14)
        Me.cbNavControls.Name = "cbNavControls"
        Me.cbNavControls.Size = New System.Drawing.Size(118, 17)
        Me.cbNavControls.TabIndex = 14
        Me.cbNavControls.Text = "Navigation Controls"
        Me.ToolTip1.SetToolTip(Me.cbNavControls, "This will toggle the Navigation Controls")
        Me.cbNavControls.UseVisualStyleBackColor = True
        '
        'cbAtmosphere
        '
        Me.cbAtmosphere.AutoSize = True
        Me.cbAtmosphere.Checked = True
        Me.cbAtmosphere.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAtmosphere.Location = New System.Drawing.Point(168, 14)
        Me.cbAtmosphere.Name = "cbAtmosphere"
        Me.cbAtmosphere.Size = New System.Drawing.Size(82, 17)
        Me.cbAtmosphere.TabIndex = 12
        Me.cbAtmosphere.Text = "Atmosphere"
        Me.ToolTip1.SetToolTip(Me.cbAtmosphere, "This will toggle the atmosphere visibility")
        Me.cbAtmosphere.UseVisualStyleBackColor = True
        '
        'cbOverview
        '
        Me.cbOverview.AutoSize = True
        Me.cbOverview.Location = New System.Drawing.Point(91, 14)
        Me.cbOverview.Name = "cbOverview"
        Me.cbOverview.Size = New System.Drawing.Size(71, 17)
        Me.cbOverview.TabIndex = 10
        Me.cbOverview.Text = "Overview"
        Me.ToolTip1.SetToolTip(Me.cbOverview, "This will toggle the world overview visibility")
        Me.cbOverview.UseVisualStyleBackColor = True
        '
        'cbStatus
        '
        Me.cbStatus.AutoSize = True
        Me.cbStatus.Checked = True
        Me.cbStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbStatus.Location = New System.Drawing.Point(10, 14)
        Me.cbStatus.Name = "cbStatus"
        Me.cbStatus.Size = New System.Drawing.Size(75, 17)
        Me.cbStatus.TabIndex = 8
        Me.cbStatus.Text = "Status Bar"
        Me.ToolTip1.SetToolTip(Me.cbStatus, "This will toggle the status bar visiblity")
        Me.cbStatus.UseVisualStyleBackColor = True
        '
        'cbMouse
        '
        Me.cbMouse.AutoSize = True
        Me.cbMouse.Checked = True
        Me.cbMouse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbMouse.Location = New System.Drawing.Point(168, 30)
        Me.cbMouse.Name = "cbMouse"
        Me.cbMouse.Size = New System.Drawing.Size(112, 17)
        Me.cbMouse.TabIndex = 13
        Me.cbMouse.Text = "Mouse Navigation"
        Me.ToolTip1.SetToolTip(Me.cbMouse, "Enables mouse navigation functionality")
        Me.cbMouse.UseVisualStyleBackColor = True
        '
        'cbScale
        '
        Me.cbScale.AutoSize = True
        Me.cbScale.Location = New System.Drawing.Point(91, 30)
        Me.cbScale.Name = "cbScale"
        Me.cbScale.Size = New System.Drawing.Size(53, 17)
        Me.cbScale.TabIndex = 11
        Me.cbScale.Text = "Scale"
        Me.ToolTip1.SetToolTip(Me.cbScale, "This will toggle the Scale bar visibility")
        Me.cbScale.UseVisualStyleBackColor = True
        '
        'cbGrid
        '
        Me.cbGrid.AutoSize = True
        Me.cbGrid.Location = New System.Drawing.Point(10, 30)
        Me.cbGrid.Name = "cbGrid"
        Me.cbGrid.Size = New System.Drawing.Size(45, 17)
        Me.cbGrid.TabIndex = 9
        Me.cbGrid.Text = "Grid"
        Me.ToolTip1.SetToolTip(Me.cbGrid, "This will toggle the ground overlay grid lines")
        Me.cbGrid.UseVisualStyleBackColor = True
        '
        'cbFixedView
        '
        Me.cbFixedView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFixedView.AutoSize = True
        Me.cbFixedView.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbFixedView.Location = New System.Drawing.Point(865, 365)
        Me.cbFixedView.Name = "cbFixedView"
        Me.cbFixedView.Size = New System.Drawing.Size(77, 17)
        Me.cbFixedView.TabIndex = 14
        Me.cbFixedView.Text = "Fixed View"
        Me.cbFixedView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cbFixedView, "Normally when running a tour the normal view" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is to follow the dire" & _
                "ction of the avitar. Setting this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will cause the viewing directio" & _
                "n to fixed ie. from a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fixed compass angle.")
        Me.cbFixedView.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.Enabled = False
        Me.cmdStop.Location = New System.Drawing.Point(634, 532)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(114, 23)
        Me.cmdStop.TabIndex = 2
        Me.cmdStop.Text = "Stop Tour"
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stop the tour")
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Enabled = False
        Me.cmdStart.Location = New System.Drawing.Point(634, 503)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(114, 23)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.Text = "Start Tour"
        Me.ToolTip1.SetToolTip(Me.cmdStart, "Start the tour")
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdReset.Enabled = False
        Me.cmdReset.Location = New System.Drawing.Point(634, 474)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(114, 23)
        Me.cmdReset.TabIndex = 0
        Me.cmdReset.Text = "Reset Tour"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Reset the tour and make ready to start")
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cbModels
        '
        Me.cbModels.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbModels.FormattingEnabled = True
        Me.cbModels.Location = New System.Drawing.Point(866, 219)
        Me.cbModels.Name = "cbModels"
        Me.cbModels.Size = New System.Drawing.Size(77, 21)
        Me.cbModels.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbModels, "Model selection")
        '
        'lblProgressBox
        '
        Me.lblProgressBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressBox.BackColor = System.Drawing.SystemColors.HotTrack
        Me.lblProgressBox.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblProgressBox.ForeColor = System.Drawing.Color.White
        Me.lblProgressBox.Location = New System.Drawing.Point(867, 98)
        Me.lblProgressBox.Name = "lblProgressBox"
        Me.lblProgressBox.Size = New System.Drawing.Size(1, 19)
        Me.lblProgressBox.TabIndex = 4
        Me.lblProgressBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.BackColor = System.Drawing.Color.White
        Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProgress.Location = New System.Drawing.Point(866, 97)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(60, 21)
        Me.lblProgress.TabIndex = 3
        Me.lblProgress.Text = "0"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblProgress, "Tour progress, can be manually moved forward " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or backward when the tour is paus" & _
                "ed by clicking" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the UP or DOWN buttons.")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(793, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Select Model"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(814, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Progress"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(815, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 46)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "1) Select desired model" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2) press Reset Tour" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3) Press Start Tour"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(798, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 27)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "To Start:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(514, 532)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(114, 23)
        Me.cmdClose.TabIndex = 18
        Me.cmdClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Close this window")
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(824, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Speed"
        '
        'lblSpeed
        '
        Me.lblSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpeed.BackColor = System.Drawing.Color.White
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Location = New System.Drawing.Point(866, 122)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(77, 21)
        Me.lblSpeed.TabIndex = 5
        Me.lblSpeed.Text = "0"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSpeed, "Displays current speed")
        '
        'nudAltitude
        '
        Me.nudAltitude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudAltitude.Location = New System.Drawing.Point(866, 245)
        Me.nudAltitude.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudAltitude.Name = "nudAltitude"
        Me.nudAltitude.Size = New System.Drawing.Size(77, 20)
        Me.nudAltitude.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.nudAltitude, "The point at which the view of the model is taken is normally" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a fixed point" & _
                " but the vertical location can be manually adjust" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "here to move the viewed point" & _
                " above or below the model.")
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(820, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Altitude"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(823, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Range"
        '
        'nudRange
        '
        Me.nudRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudRange.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudRange.Location = New System.Drawing.Point(866, 269)
        Me.nudRange.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudRange.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.nudRange.Name = "nudRange"
        Me.nudRange.Size = New System.Drawing.Size(77, 20)
        Me.nudRange.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.nudRange, "The distance or range from the model can be altered here")
        Me.nudRange.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(841, 296)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Tilt"
        '
        'nudTilt
        '
        Me.nudTilt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudTilt.Location = New System.Drawing.Point(866, 293)
        Me.nudTilt.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudTilt.Name = "nudTilt"
        Me.nudTilt.Size = New System.Drawing.Size(77, 20)
        Me.nudTilt.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.nudTilt, resources.GetString("nudTilt.ToolTip"))
        Me.nudTilt.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(815, 320)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Rotation"
        '
        'nudRotation
        '
        Me.nudRotation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudRotation.Location = New System.Drawing.Point(866, 317)
        Me.nudRotation.Maximum = New Decimal(New Integer() {181, 0, 0, 0})
        Me.nudRotation.Minimum = New Decimal(New Integer() {181, 0, 0, -2147483648})
        Me.nudRotation.Name = "nudRotation"
        Me.nudRotation.Size = New System.Drawing.Size(77, 20)
        Me.nudRotation.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.nudRotation, "The angle of view is normally in the direction of travel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "but can be adjusted he" & _
                "re from -180 to +180 degrees.")
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(791, 344)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Speed Factor"
        '
        'nudSpeed
        '
        Me.nudSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudSpeed.DecimalPlaces = 1
        Me.nudSpeed.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudSpeed.Location = New System.Drawing.Point(866, 341)
        Me.nudSpeed.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudSpeed.Name = "nudSpeed"
        Me.nudSpeed.Size = New System.Drawing.Size(77, 20)
        Me.nudSpeed.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.nudSpeed, resources.GetString("nudSpeed.ToolTip"))
        Me.nudSpeed.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'pbInfo
        '
        Me.pbInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbInfo.Location = New System.Drawing.Point(754, 455)
        Me.pbInfo.Name = "pbInfo"
        Me.pbInfo.Size = New System.Drawing.Size(204, 100)
        Me.pbInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbInfo.TabIndex = 36
        Me.pbInfo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbInfo, "An overview of the Speed, Altitude or G force graph is displayed here")
        '
        'rbSpeed
        '
        Me.rbSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbSpeed.AutoSize = True
        Me.rbSpeed.Location = New System.Drawing.Point(769, 435)
        Me.rbSpeed.Name = "rbSpeed"
        Me.rbSpeed.Size = New System.Drawing.Size(56, 17)
        Me.rbSpeed.TabIndex = 37
        Me.rbSpeed.Text = "Speed"
        Me.ToolTip1.SetToolTip(Me.rbSpeed, "Show Speed graph")
        Me.rbSpeed.UseVisualStyleBackColor = True
        '
        'rbAltitude
        '
        Me.rbAltitude.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbAltitude.AutoSize = True
        Me.rbAltitude.Location = New System.Drawing.Point(828, 435)
        Me.rbAltitude.Name = "rbAltitude"
        Me.rbAltitude.Size = New System.Drawing.Size(60, 17)
        Me.rbAltitude.TabIndex = 38
        Me.rbAltitude.Text = "Altitude"
        Me.ToolTip1.SetToolTip(Me.rbAltitude, "Show Altitude Graph")
        Me.rbAltitude.UseVisualStyleBackColor = True
        '
        'rbG
        '
        Me.rbG.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbG.AutoSize = True
        Me.rbG.Location = New System.Drawing.Point(889, 435)
        Me.rbG.Name = "rbG"
        Me.rbG.Size = New System.Drawing.Size(63, 17)
        Me.rbG.TabIndex = 39
        Me.rbG.Text = "G Force"
        Me.ToolTip1.SetToolTip(Me.rbG, "Show lateral G Force Graph")
        Me.rbG.UseVisualStyleBackColor = True
        '
        'cbFaster
        '
        Me.cbFaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFaster.AutoSize = True
        Me.cbFaster.Location = New System.Drawing.Point(776, 365)
        Me.cbFaster.Name = "cbFaster"
        Me.cbFaster.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbFaster.Size = New System.Drawing.Size(89, 17)
        Me.cbFaster.TabIndex = 13
        Me.cbFaster.Text = "Faster Up Hill"
        Me.ToolTip1.SetToolTip(Me.cbFaster, "If the activity is skiing the travelling uphill is of less" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "importance (unless you're walking" & _
                "), if this box is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ticked then uphill parts of the tour will be 10 " & _
                "times " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "faster than normal.")
        Me.cbFaster.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.ContextMenuStrip = Me.cmsSummary
        Me.txtLog.Location = New System.Drawing.Point(767, 433)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.Size = New System.Drawing.Size(187, 75)
        Me.txtLog.TabIndex = 41
        Me.txtLog.Visible = False
        '
        'cmsSummary
        '
        Me.cmsSummary.AllowMerge = False
        Me.cmsSummary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsSummaryCopy, Me.cmsSummaryClear})
        Me.cmsSummary.Name = "cmsSummary"
        Me.cmsSummary.Size = New System.Drawing.Size(103, 48)
        '
        'cmsSummaryCopy
        '
        Me.cmsSummaryCopy.Name = "cmsSummaryCopy"
        Me.cmsSummaryCopy.Size = New System.Drawing.Size(102, 22)
        Me.cmsSummaryCopy.Text = "Copy"
        Me.cmsSummaryCopy.ToolTipText = "Copy contents to ClipBoard"
        '
        'cmsSummaryClear
        '
        Me.cmsSummaryClear.Name = "cmsSummaryClear"
        Me.cmsSummaryClear.Size = New System.Drawing.Size(102, 22)
        Me.cmsSummaryClear.Text = "Clear"
        '
        'lblHeight
        '
        Me.lblHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(465, 508)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(36, 13)
        Me.lblHeight.TabIndex = 43
        Me.lblHeight.Text = "height"
        Me.lblHeight.Visible = False
        '
        'nudHeight
        '
        Me.nudHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudHeight.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudHeight.Location = New System.Drawing.Point(515, 506)
        Me.nudHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(113, 20)
        Me.nudHeight.TabIndex = 42
        Me.nudHeight.Visible = False
        '
        'nudScale
        '
        Me.nudScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudScale.DecimalPlaces = 1
        Me.nudScale.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudScale.Location = New System.Drawing.Point(866, 384)
        Me.nudScale.Minimum = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.nudScale.Name = "nudScale"
        Me.nudScale.Size = New System.Drawing.Size(77, 20)
        Me.nudScale.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.nudScale, "Adjust the scale of the model, useful when the range" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is increased it ge" & _
                "t a little too small to see.")
        Me.nudScale.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblScale
        '
        Me.lblScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScale.AutoSize = True
        Me.lblScale.Location = New System.Drawing.Point(828, 387)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(34, 13)
        Me.lblScale.TabIndex = 45
        Me.lblScale.Text = "Scale"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(820, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Altitude"
        '
        'lblAltitude
        '
        Me.lblAltitude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAltitude.BackColor = System.Drawing.Color.White
        Me.lblAltitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAltitude.Location = New System.Drawing.Point(866, 147)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(77, 21)
        Me.lblAltitude.TabIndex = 6
        Me.lblAltitude.Text = "0"
        Me.lblAltitude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAltitude, "Displays current altitude")
        '
        'cmdTakePicture
        '
        Me.cmdTakePicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTakePicture.Enabled = False
        Me.cmdTakePicture.Location = New System.Drawing.Point(514, 474)
        Me.cmdTakePicture.Name = "cmdTakePicture"
        Me.cmdTakePicture.Size = New System.Drawing.Size(114, 23)
        Me.cmdTakePicture.TabIndex = 17
        Me.cmdTakePicture.Text = "Take Picture"
        Me.ToolTip1.SetToolTip(Me.cmdTakePicture, "Take a picture of the current sceen, not available " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when the tour is runnin" & _
                "g")
        Me.cmdTakePicture.UseVisualStyleBackColor = True
        '
        'sfdb
        '
        Me.sfdb.DefaultExt = "JPG"
        Me.sfdb.Filter = "JPG files|*.jpg|BMP files|*.bmp|GIF files|*.gif|PNG files|*.png|TIFF files|*.TIF" & _
            "F|All files|*.*"
        Me.sfdb.Title = "Save Picture Image"
        '
        'nudProgress
        '
        Me.nudProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudProgress.Enabled = False
        Me.nudProgress.Location = New System.Drawing.Point(925, 98)
        Me.nudProgress.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudProgress.Name = "nudProgress"
        Me.nudProgress.Size = New System.Drawing.Size(18, 20)
        Me.nudProgress.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(825, 202)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 16)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Viewing controls"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(839, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 16)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Tour Status"
        '
        'gbVideo
        '
        Me.gbVideo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbVideo.Controls.Add(Me.cmdDuplicates)
        Me.gbVideo.Controls.Add(Me.lblSize)
        Me.gbVideo.Controls.Add(Me.rb169)
        Me.gbVideo.Controls.Add(Me.rb43)
        Me.gbVideo.Controls.Add(Me.cbMakeVideo)
        Me.gbVideo.Location = New System.Drawing.Point(329, 504)
        Me.gbVideo.Name = "gbVideo"
        Me.gbVideo.Size = New System.Drawing.Size(178, 53)
        Me.gbVideo.TabIndex = 52
        Me.gbVideo.TabStop = False
        Me.gbVideo.Text = "Video"
        Me.gbVideo.Visible = False
        '
        'cmdDuplicates
        '
        Me.cmdDuplicates.Location = New System.Drawing.Point(103, 31)
        Me.cmdDuplicates.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDuplicates.Name = "cmdDuplicates"
        Me.cmdDuplicates.Size = New System.Drawing.Size(67, 20)
        Me.cmdDuplicates.TabIndex = 0
        Me.cmdDuplicates.Text = "Duplicates"
        Me.ToolTip1.SetToolTip(Me.cmdDuplicates, "Remove duplicate pictures")
        Me.cmdDuplicates.UseVisualStyleBackColor = True
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(99, 16)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(24, 13)
        Me.lblSize.TabIndex = 20
        Me.lblSize.Text = "0/0"
        '
        'rb169
        '
        Me.rb169.AutoSize = True
        Me.rb169.Location = New System.Drawing.Point(53, 32)
        Me.rb169.Name = "rb169"
        Me.rb169.Size = New System.Drawing.Size(46, 17)
        Me.rb169.TabIndex = 19
        Me.rb169.Text = "16:9"
        Me.rb169.UseVisualStyleBackColor = True
        '
        'rb43
        '
        Me.rb43.AutoSize = True
        Me.rb43.Checked = True
        Me.rb43.Location = New System.Drawing.Point(10, 32)
        Me.rb43.Name = "rb43"
        Me.rb43.Size = New System.Drawing.Size(40, 17)
        Me.rb43.TabIndex = 18
        Me.rb43.TabStop = True
        Me.rb43.Text = "4:3"
        Me.rb43.UseVisualStyleBackColor = True
        '
        'cbMakeVideo
        '
        Me.cbMakeVideo.AutoSize = True
        Me.cbMakeVideo.Location = New System.Drawing.Point(10, 15)
        Me.cbMakeVideo.Name = "cbMakeVideo"
        Me.cbMakeVideo.Size = New System.Drawing.Size(83, 17)
        Me.cbMakeVideo.TabIndex = 17
        Me.cbMakeVideo.Text = "Make Video"
        Me.cbMakeVideo.UseVisualStyleBackColor = True
        '
        'nudPan
        '
        Me.nudPan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudPan.Location = New System.Drawing.Point(866, 408)
        Me.nudPan.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudPan.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.nudPan.Name = "nudPan"
        Me.nudPan.Size = New System.Drawing.Size(77, 20)
        Me.nudPan.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.nudPan, "When in Camera mode the camera angle can be panned left or right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from -180 to +18" & _
                "0 degrees. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Only available wh" & _
                "en the Camera object is selected (see Look At or Camera).")
        Me.nudPan.Visible = False
        '
        'cbTerrain
        '
        Me.cbTerrain.AutoSize = True
        Me.cbTerrain.Checked = True
        Me.cbTerrain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbTerrain.Location = New System.Drawing.Point(10, 15)
        Me.cbTerrain.Name = "cbTerrain"
        Me.cbTerrain.Size = New System.Drawing.Size(59, 17)
        Me.cbTerrain.TabIndex = 8
        Me.cbTerrain.Text = "Terrain"
        Me.ToolTip1.SetToolTip(Me.cbTerrain, "Controls the terrain or 3D view of the ground")
        Me.cbTerrain.UseVisualStyleBackColor = True
        '
        'cbRoads
        '
        Me.cbRoads.AutoSize = True
        Me.cbRoads.Location = New System.Drawing.Point(10, 32)
        Me.cbRoads.Name = "cbRoads"
        Me.cbRoads.Size = New System.Drawing.Size(57, 17)
        Me.cbRoads.TabIndex = 9
        Me.cbRoads.Text = "Roads"
        Me.ToolTip1.SetToolTip(Me.cbRoads, "Toggles the Roads layer visibility")
        Me.cbRoads.UseVisualStyleBackColor = True
        '
        'cbBorders
        '
        Me.cbBorders.AutoSize = True
        Me.cbBorders.Location = New System.Drawing.Point(69, 32)
        Me.cbBorders.Name = "cbBorders"
        Me.cbBorders.Size = New System.Drawing.Size(62, 17)
        Me.cbBorders.TabIndex = 11
        Me.cbBorders.Text = "Borders"
        Me.ToolTip1.SetToolTip(Me.cbBorders, "Toggles the Border and Town names layer visibility")
        Me.cbBorders.UseVisualStyleBackColor = True
        '
        'cbPath
        '
        Me.cbPath.AutoSize = True
        Me.cbPath.Checked = True
        Me.cbPath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbPath.Location = New System.Drawing.Point(194, 15)
        Me.cbPath.Name = "cbPath"
        Me.cbPath.Size = New System.Drawing.Size(78, 17)
        Me.cbPath.TabIndex = 12
        Me.cbPath.Text = "Show Path"
        Me.ToolTip1.SetToolTip(Me.cbPath, "Toggles the path visibility")
        Me.cbPath.UseVisualStyleBackColor = True
        '
        'cbLaCam
        '
        Me.cbLaCam.AutoSize = True
        Me.cbLaCam.Checked = True
        Me.cbLaCam.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbLaCam.Location = New System.Drawing.Point(137, 32)
        Me.cbLaCam.Name = "cbLaCam"
        Me.cbLaCam.Size = New System.Drawing.Size(114, 17)
        Me.cbLaCam.TabIndex = 13
        Me.cbLaCam.Text = "Look At or Camera"
        Me.ToolTip1.SetToolTip(Me.cbLaCam, resources.GetString("cbLaCam.ToolTip"))
        Me.cbLaCam.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cbAcrobatics)
        Me.GroupBox2.Controls.Add(Me.cbTrees)
        Me.GroupBox2.Controls.Add(Me.cbLaCam)
        Me.GroupBox2.Controls.Add(Me.cbPath)
        Me.GroupBox2.Controls.Add(Me.cbBorders)
        Me.GroupBox2.Controls.Add(Me.cbBuildings)
        Me.GroupBox2.Controls.Add(Me.cbRoads)
        Me.GroupBox2.Controls.Add(Me.cbTerrain)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 504)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(324, 53)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Views"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Layer:- Controls the visible layers")
        '
        'cbAcrobatics
        '
        Me.cbAcrobatics.AutoSize = True
        Me.cbAcrobatics.Location = New System.Drawing.Point(250, 32)
        Me.cbAcrobatics.Name = "cbAcrobatics"
        Me.cbAcrobatics.Size = New System.Drawing.Size(76, 17)
        Me.cbAcrobatics.TabIndex = 15
        Me.cbAcrobatics.Text = "Acrobatics"
        Me.ToolTip1.SetToolTip(Me.cbAcrobatics, "Toggles the Border and Town names layer visibility")
        Me.cbAcrobatics.UseVisualStyleBackColor = True
        Me.cbAcrobatics.Visible = False
        '
        'cbTrees
        '
        Me.cbTrees.AutoSize = True
        Me.cbTrees.Location = New System.Drawing.Point(137, 15)
        Me.cbTrees.Name = "cbTrees"
        Me.cbTrees.Size = New System.Drawing.Size(53, 17)
        Me.cbTrees.TabIndex = 14
        Me.cbTrees.Text = "Trees"
        Me.ToolTip1.SetToolTip(Me.cbTrees, "Controls the 3D buildings layer")
        Me.cbTrees.UseVisualStyleBackColor = True
        '
        'cbBuildings
        '
        Me.cbBuildings.AutoSize = True
        Me.cbBuildings.Checked = True
        Me.cbBuildings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbBuildings.Location = New System.Drawing.Point(69, 15)
        Me.cbBuildings.Name = "cbBuildings"
        Me.cbBuildings.Size = New System.Drawing.Size(68, 17)
        Me.cbBuildings.TabIndex = 10
        Me.cbBuildings.Text = "Buildings"
        Me.ToolTip1.SetToolTip(Me.cbBuildings, "Controls the 3D buildings layer")
        Me.cbBuildings.UseVisualStyleBackColor = True
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(836, 173)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(107, 21)
        Me.lblDate.TabIndex = 55
        Me.lblDate.Text = "1/1/1 00:00:00"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDate, "Displays current altitude")
        '
        'lblPan
        '
        Me.lblPan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPan.AutoSize = True
        Me.lblPan.Location = New System.Drawing.Point(815, 411)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(26, 13)
        Me.lblPan.TabIndex = 54
        Me.lblPan.Text = "Pan"
        Me.lblPan.Visible = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(778, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "Date/Time"
        '
        'frmGEapi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 562)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cbModels)
        Me.Controls.Add(Me.lblPan)
        Me.Controls.Add(Me.nudPan)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.wbGEapi)
        Me.Controls.Add(Me.gbVideo)
        Me.Controls.Add(Me.nudProgress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdTakePicture)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblAltitude)
        Me.Controls.Add(Me.lblScale)
        Me.Controls.Add(Me.nudScale)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.rbG)
        Me.Controls.Add(Me.cbFaster)
        Me.Controls.Add(Me.rbAltitude)
        Me.Controls.Add(Me.rbSpeed)
        Me.Controls.Add(Me.pbInfo)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.nudSpeed)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.nudRotation)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudTilt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nudRange)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudAltitude)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblProgressBox)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cbFixedView)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(975, 600)
        Me.Name = "frmGEapi"
        Me.Text = "Google Earth - Real Time Tours"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTilt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSummary.ResumeLayout(False)
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbVideo.ResumeLayout(False)
        Me.gbVideo.PerformLayout()
        CType(Me.nudPan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents wbGEapi As System.Windows.Forms.WebBrowser
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents cbNavControls As System.Windows.Forms.CheckBox
    Private WithEvents cbMouse As System.Windows.Forms.CheckBox
    Private WithEvents cbAtmosphere As System.Windows.Forms.CheckBox
    Private WithEvents cbScale As System.Windows.Forms.CheckBox
    Private WithEvents cbOverview As System.Windows.Forms.CheckBox
    Private WithEvents cbGrid As System.Windows.Forms.CheckBox
    Private WithEvents cbStatus As System.Windows.Forms.CheckBox
    Private WithEvents cmdStop As System.Windows.Forms.Button
    Private WithEvents cmdStart As System.Windows.Forms.Button
    Private WithEvents cmdReset As System.Windows.Forms.Button
    Private WithEvents cbModels As System.Windows.Forms.ComboBox
    Private WithEvents lblProgressBox As System.Windows.Forms.Label
    Private WithEvents lblProgress As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblSpeed As System.Windows.Forms.Label
    Private WithEvents nudAltitude As System.Windows.Forms.NumericUpDown
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents nudRange As System.Windows.Forms.NumericUpDown
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents nudTilt As System.Windows.Forms.NumericUpDown
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents nudRotation As System.Windows.Forms.NumericUpDown
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents nudSpeed As System.Windows.Forms.NumericUpDown
    Private WithEvents pbInfo As System.Windows.Forms.PictureBox
    Private WithEvents rbSpeed As System.Windows.Forms.RadioButton
    Private WithEvents rbAltitude As System.Windows.Forms.RadioButton
    Private WithEvents rbG As System.Windows.Forms.RadioButton
    Private WithEvents cbFaster As System.Windows.Forms.CheckBox
    Private WithEvents txtLog As System.Windows.Forms.TextBox
    Private WithEvents cmsSummary As System.Windows.Forms.ContextMenuStrip
    Private WithEvents cmsSummaryCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents lblHeight As System.Windows.Forms.Label
    Private WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Private WithEvents nudScale As System.Windows.Forms.NumericUpDown
    Private WithEvents lblScale As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents lblAltitude As System.Windows.Forms.Label
    Private WithEvents cmdTakePicture As System.Windows.Forms.Button
    Private WithEvents sfdb As System.Windows.Forms.SaveFileDialog
    Private WithEvents cbFixedView As System.Windows.Forms.CheckBox
    Private WithEvents nudProgress As System.Windows.Forms.NumericUpDown
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents gbVideo As System.Windows.Forms.GroupBox
    Private WithEvents lblSize As System.Windows.Forms.Label
    Private WithEvents rb169 As System.Windows.Forms.RadioButton
    Private WithEvents rb43 As System.Windows.Forms.RadioButton
    Private WithEvents cbMakeVideo As System.Windows.Forms.CheckBox
    Private WithEvents cmdDuplicates As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents lblPan As System.Windows.Forms.Label
    Private WithEvents nudPan As System.Windows.Forms.NumericUpDown
    Private WithEvents cbTerrain As System.Windows.Forms.CheckBox
    Private WithEvents cbRoads As System.Windows.Forms.CheckBox
    Private WithEvents cbBorders As System.Windows.Forms.CheckBox
    Private WithEvents cbPath As System.Windows.Forms.CheckBox
    Private WithEvents cbLaCam As System.Windows.Forms.CheckBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents cbTrees As System.Windows.Forms.CheckBox
    Private WithEvents cbBuildings As System.Windows.Forms.CheckBox
    Private WithEvents cbHistory As System.Windows.Forms.CheckBox
    Private WithEvents cbAcrobatics As System.Windows.Forms.CheckBox
    Private WithEvents cmsSummaryClear As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents lblDate As System.Windows.Forms.Label
End Class
