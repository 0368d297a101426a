<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPosition))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLatitude = New System.Windows.Forms.Label
        Me.lblLongditude = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblCourse = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblAltitude = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblFix = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.pbGlobe = New System.Windows.Forms.PictureBox
        Me.lblPDOP = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblHDOP = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblVDOP = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.hpPosition = New System.Windows.Forms.HelpProvider
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CmdCold = New System.Windows.Forms.Button
        Me.cmdWarm = New System.Windows.Forms.Button
        Me.cmdHot = New System.Windows.Forms.Button
        Me.cbShowSats = New System.Windows.Forms.CheckBox
        Me.cbShowTrails = New System.Windows.Forms.CheckBox
        Me.cbShowGlobe = New System.Windows.Forms.CheckBox
        Me.pc3Dview = New System.Windows.Forms.PictureBox
        Me.lblMSL = New System.Windows.Forms.Label
        Me.cbMSL = New System.Windows.Forms.CheckBox
        CType(Me.pbGlobe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pc3Dview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Latitude"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLatitude
        '
        Me.lblLatitude.BackColor = System.Drawing.Color.White
        Me.lblLatitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpPosition.SetHelpKeyword(Me.lblLatitude, "Latitude")
        Me.hpPosition.SetHelpNavigator(Me.lblLatitude, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.lblLatitude.Location = New System.Drawing.Point(77, 15)
        Me.lblLatitude.Name = "lblLatitude"
        Me.hpPosition.SetShowHelp(Me.lblLatitude, True)
        Me.lblLatitude.Size = New System.Drawing.Size(84, 15)
        Me.lblLatitude.TabIndex = 1
        Me.lblLatitude.Text = "Not Set"
        Me.lblLatitude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLongditude
        '
        Me.lblLongditude.BackColor = System.Drawing.Color.White
        Me.lblLongditude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpPosition.SetHelpKeyword(Me.lblLongditude, "Longitude")
        Me.hpPosition.SetHelpNavigator(Me.lblLongditude, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.lblLongditude.Location = New System.Drawing.Point(77, 40)
        Me.lblLongditude.Name = "lblLongditude"
        Me.hpPosition.SetShowHelp(Me.lblLongditude, True)
        Me.lblLongditude.Size = New System.Drawing.Size(84, 15)
        Me.lblLongditude.TabIndex = 3
        Me.lblLongditude.Text = "Not Set"
        Me.lblLongditude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Longditude"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(77, 65)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(84, 15)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "Not Set"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "UTC Date"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime.Location = New System.Drawing.Point(77, 90)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(84, 15)
        Me.lblTime.TabIndex = 7
        Me.lblTime.Text = "Not Set"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "UTC Time"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.White
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Location = New System.Drawing.Point(77, 135)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(53, 15)
        Me.lblSpeed.TabIndex = 9
        Me.lblSpeed.Text = "Not Set"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Speed"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCourse
        '
        Me.lblCourse.BackColor = System.Drawing.Color.White
        Me.lblCourse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCourse.Location = New System.Drawing.Point(77, 156)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(53, 15)
        Me.lblCourse.TabIndex = 11
        Me.lblCourse.Text = "Not Set"
        Me.lblCourse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 157)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Course"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltitude
        '
        Me.lblAltitude.BackColor = System.Drawing.Color.White
        Me.lblAltitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAltitude.Location = New System.Drawing.Point(77, 177)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(53, 15)
        Me.lblAltitude.TabIndex = 13
        Me.lblAltitude.Text = "Not Set"
        Me.lblAltitude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(22, 178)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Altitude"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFix
        '
        Me.lblFix.BackColor = System.Drawing.Color.White
        Me.lblFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFix.Location = New System.Drawing.Point(77, 218)
        Me.lblFix.Name = "lblFix"
        Me.lblFix.Size = New System.Drawing.Size(53, 15)
        Me.lblFix.TabIndex = 15
        Me.lblFix.Text = "Not Set"
        Me.lblFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(44, 219)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Fix"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 326)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 21)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'pbGlobe
        '
        Me.pbGlobe.BackColor = System.Drawing.Color.White
        Me.pbGlobe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hpPosition.SetHelpKeyword(Me.pbGlobe, "Position")
        Me.hpPosition.SetHelpNavigator(Me.pbGlobe, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.pbGlobe.Image = My.Resources.Resources.World
        Me.pbGlobe.Location = New System.Drawing.Point(182, 15)
        Me.pbGlobe.Name = "pbGlobe"
        Me.hpPosition.SetShowHelp(Me.pbGlobe, True)
        Me.pbGlobe.Size = New System.Drawing.Size(230, 230)
        Me.pbGlobe.TabIndex = 17
        Me.pbGlobe.TabStop = False
        '
        'lblPDOP
        '
        Me.lblPDOP.BackColor = System.Drawing.Color.White
        Me.lblPDOP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpPosition.SetHelpNavigator(Me.lblPDOP, System.Windows.Forms.HelpNavigator.TopicId)
        Me.lblPDOP.Location = New System.Drawing.Point(31, 278)
        Me.lblPDOP.Name = "lblPDOP"
        Me.hpPosition.SetShowHelp(Me.lblPDOP, True)
        Me.lblPDOP.Size = New System.Drawing.Size(44, 15)
        Me.lblPDOP.TabIndex = 19
        Me.lblPDOP.Text = "0.0"
        Me.lblPDOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "PDOP"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHDOP
        '
        Me.lblHDOP.BackColor = System.Drawing.Color.White
        Me.lblHDOP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHDOP.Location = New System.Drawing.Point(82, 278)
        Me.lblHDOP.Name = "lblHDOP"
        Me.lblHDOP.Size = New System.Drawing.Size(44, 15)
        Me.lblHDOP.TabIndex = 21
        Me.lblHDOP.Text = "0.0"
        Me.lblHDOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(86, 262)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "HDOP"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVDOP
        '
        Me.lblVDOP.BackColor = System.Drawing.Color.White
        Me.lblVDOP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVDOP.Location = New System.Drawing.Point(132, 278)
        Me.lblVDOP.Name = "lblVDOP"
        Me.lblVDOP.Size = New System.Drawing.Size(44, 15)
        Me.lblVDOP.TabIndex = 23
        Me.lblVDOP.Text = "0.0"
        Me.lblVDOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(134, 262)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "VDOP"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(102, 326)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(70, 21)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'hpPosition
        '
        Me.hpPosition.HelpNamespace = "N:\user01\SkiLog\user01\Helps\skilog.chm"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdCold)
        Me.GroupBox1.Controls.Add(Me.cmdWarm)
        Me.GroupBox1.Controls.Add(Me.cmdHot)
        Me.GroupBox1.Location = New System.Drawing.Point(424, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(119, 130)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Restart   ValreRa"
        '
        'CmdCold
        '
        Me.CmdCold.Location = New System.Drawing.Point(10, 93)
        Me.CmdCold.Name = "CmdCold"
        Me.CmdCold.Size = New System.Drawing.Size(96, 26)
        Me.CmdCold.TabIndex = 2
        Me.CmdCold.Text = "Cold"
        Me.CmdCold.UseVisualStyleBackColor = True
        '
        'cmdWarm
        '
        Me.cmdWarm.Location = New System.Drawing.Point(10, 57)
        Me.cmdWarm.Name = "cmdWarm"
        Me.cmdWarm.Size = New System.Drawing.Size(96, 26)
        Me.cmdWarm.TabIndex = 1
        Me.cmdWarm.Text = "Warm"
        Me.cmdWarm.UseVisualStyleBackColor = True
        '
        'cmdHot
        '
        Me.cmdHot.Location = New System.Drawing.Point(10, 21)
        Me.cmdHot.Name = "cmdHot"
        Me.cmdHot.Size = New System.Drawing.Size(96, 26)
        Me.cmdHot.TabIndex = 0
        Me.cmdHot.Text = "Hot"
        Me.cmdHot.UseVisualStyleBackColor = True
        '
        'cbShowSats
        '
        Me.cbShowSats.AutoSize = True
        Me.cbShowSats.Checked = True
        Me.cbShowSats.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowSats.Location = New System.Drawing.Point(434, 203)
        Me.cbShowSats.Name = "cbShowSats"
        Me.cbShowSats.Size = New System.Drawing.Size(98, 17)
        Me.cbShowSats.TabIndex = 25
        Me.cbShowSats.Text = "Show Satellites"
        Me.cbShowSats.UseVisualStyleBackColor = True
        '
        'cbShowTrails
        '
        Me.cbShowTrails.AutoSize = True
        Me.cbShowTrails.Location = New System.Drawing.Point(434, 226)
        Me.cbShowTrails.Name = "cbShowTrails"
        Me.cbShowTrails.Size = New System.Drawing.Size(81, 17)
        Me.cbShowTrails.TabIndex = 26
        Me.cbShowTrails.Text = "Show Trails"
        Me.cbShowTrails.UseVisualStyleBackColor = True
        '
        'cbShowGlobe
        '
        Me.cbShowGlobe.AutoSize = True
        Me.cbShowGlobe.Checked = True
        Me.cbShowGlobe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowGlobe.Location = New System.Drawing.Point(434, 180)
        Me.cbShowGlobe.Name = "cbShowGlobe"
        Me.cbShowGlobe.Size = New System.Drawing.Size(84, 17)
        Me.cbShowGlobe.TabIndex = 27
        Me.cbShowGlobe.Text = "Show Globe"
        Me.cbShowGlobe.UseVisualStyleBackColor = True
        '
        'pc3Dview
        '
        Me.pc3Dview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pc3Dview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pc3Dview.Location = New System.Drawing.Point(182, 251)
        Me.pc3Dview.Name = "pc3Dview"
        Me.pc3Dview.Size = New System.Drawing.Size(361, 96)
        Me.pc3Dview.TabIndex = 28
        Me.pc3Dview.TabStop = False
        '
        'lblMSL
        '
        Me.lblMSL.Location = New System.Drawing.Point(9, 199)
        Me.lblMSL.Name = "lblMSL"
        Me.lblMSL.Size = New System.Drawing.Size(136, 14)
        Me.lblMSL.TabIndex = 29
        Me.lblMSL.Text = "Altitude Mode = MSL"
        Me.lblMSL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbMSL
        '
        Me.cbMSL.AutoSize = True
        Me.cbMSL.Checked = True
        Me.cbMSL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbMSL.Location = New System.Drawing.Point(155, 199)
        Me.cbMSL.Name = "cbMSL"
        Me.cbMSL.Size = New System.Drawing.Size(15, 14)
        Me.cbMSL.TabIndex = 30
        Me.cbMSL.UseVisualStyleBackColor = True
        '
        'frmPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(554, 357)
        Me.Controls.Add(Me.cbMSL)
        Me.Controls.Add(Me.pc3Dview)
        Me.Controls.Add(Me.cbShowGlobe)
        Me.Controls.Add(Me.cbShowTrails)
        Me.Controls.Add(Me.cbShowSats)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblVDOP)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblHDOP)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblPDOP)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbGlobe)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblFix)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblAltitude)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblCourse)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblLongditude)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblLatitude)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMSL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.hpPosition.SetHelpKeyword(Me, "Position")
        Me.hpPosition.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPosition"
        Me.hpPosition.SetShowHelp(Me, True)
        Me.Text = "GPS Status and Positional Data"
        CType(Me.pbGlobe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pc3Dview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblLatitude As System.Windows.Forms.Label
    Private WithEvents lblLongditude As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblTime As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblSpeed As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents lblCourse As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents lblAltitude As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents lblFix As System.Windows.Forms.Label
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents pbGlobe As System.Windows.Forms.PictureBox
    Private WithEvents lblPDOP As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblHDOP As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents lblVDOP As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents cmdHelp As System.Windows.Forms.Button
    Private WithEvents hpPosition As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents CmdCold As System.Windows.Forms.Button
    Private WithEvents cmdWarm As System.Windows.Forms.Button
    Private WithEvents cmdHot As System.Windows.Forms.Button
    Private WithEvents cbShowSats As System.Windows.Forms.CheckBox
    Private WithEvents cbShowTrails As System.Windows.Forms.CheckBox
    Private WithEvents cbShowGlobe As System.Windows.Forms.CheckBox
    Private WithEvents pc3Dview As System.Windows.Forms.PictureBox
    Private WithEvents lblMSL As System.Windows.Forms.Label
    Private WithEvents cbMSL As System.Windows.Forms.CheckBox
End Class
