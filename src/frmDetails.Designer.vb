<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetails))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbUser = New System.Windows.Forms.TextBox
        Me.tbOtherInfo = New System.Windows.Forms.TextBox
        Me.tbBackDrop = New System.Windows.Forms.TextBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.tbWeather = New System.Windows.Forms.TextBox
        Me.tbResort = New System.Windows.Forms.TextBox
        Me.lblFilename = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblSN = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDesc4 = New System.Windows.Forms.TextBox
        Me.txtTitle4 = New System.Windows.Forms.TextBox
        Me.cbEnable4 = New System.Windows.Forms.CheckBox
        Me.txtDesc3 = New System.Windows.Forms.TextBox
        Me.txtTitle3 = New System.Windows.Forms.TextBox
        Me.cbEnable3 = New System.Windows.Forms.CheckBox
        Me.txtDesc2 = New System.Windows.Forms.TextBox
        Me.txtTitle2 = New System.Windows.Forms.TextBox
        Me.cbEnable2 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDesc1 = New System.Windows.Forms.TextBox
        Me.txtTitle1 = New System.Windows.Forms.TextBox
        Me.cbEnable1 = New System.Windows.Forms.CheckBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(109, 430)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(116, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK Save"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "Click OK Save to save data entered" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Above data will be save to the .GBF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "file is saved" & _
                " from the analysis screen")
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(274, 430)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(116, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Click Cancel to igore all changes made")
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'tbUser
        '
        Me.tbUser.Location = New System.Drawing.Point(114, 75)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(152, 20)
        Me.tbUser.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.tbUser, "Name of user (optional)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter the user name, this information" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is usef" & _
                "ul on the Quick Statistics page" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is comparing data from more t" & _
                "han one " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "person.")
        '
        'tbOtherInfo
        '
        Me.tbOtherInfo.Location = New System.Drawing.Point(114, 126)
        Me.tbOtherInfo.Name = "tbOtherInfo"
        Me.tbOtherInfo.Size = New System.Drawing.Size(281, 20)
        Me.tbOtherInfo.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.tbOtherInfo, "Other Information (optional)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter other usfull information.")
        '
        'tbBackDrop
        '
        Me.tbBackDrop.Location = New System.Drawing.Point(114, 151)
        Me.tbBackDrop.Name = "tbBackDrop"
        Me.tbBackDrop.Size = New System.Drawing.Size(203, 20)
        Me.tbBackDrop.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.tbBackDrop, resources.GetString("tbBackDrop.ToolTip"))
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(114, 49)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(281, 20)
        Me.dtpDate.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpDate, "Enter tour date")
        '
        'tbWeather
        '
        Me.tbWeather.Location = New System.Drawing.Point(114, 101)
        Me.tbWeather.Name = "tbWeather"
        Me.tbWeather.Size = New System.Drawing.Size(281, 20)
        Me.tbWeather.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.tbWeather, "Weather (optional)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter the weather conditions or other usfull" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "information.")
        '
        'tbResort
        '
        Me.tbResort.Location = New System.Drawing.Point(114, 24)
        Me.tbResort.Name = "tbResort"
        Me.tbResort.Size = New System.Drawing.Size(281, 20)
        Me.tbResort.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbResort, "Location (optional)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter the Location or holiday resort name." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This information is printed on the " & _
                "Profile page")
        '
        'lblFilename
        '
        Me.lblFilename.BackColor = System.Drawing.Color.White
        Me.lblFilename.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilename.Location = New System.Drawing.Point(114, 201)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(281, 17)
        Me.lblFilename.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.lblFilename, "File name is entered automatically if available.")
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.Color.White
        Me.lblDuration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuration.Location = New System.Drawing.Point(114, 176)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(281, 17)
        Me.lblDuration.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.lblDuration, "Trip duration is entered automatically")
        '
        'lblSN
        '
        Me.lblSN.BackColor = System.Drawing.Color.White
        Me.lblSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSN.Location = New System.Drawing.Point(343, 75)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(52, 19)
        Me.lblSN.TabIndex = 37
        Me.lblSN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSN, "File name is entered automatically if available.")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSN)
        Me.GroupBox1.Controls.Add(Me.tbUser)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmdBrowse)
        Me.GroupBox1.Controls.Add(Me.tbOtherInfo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.tbBackDrop)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.tbWeather)
        Me.GroupBox1.Controls.Add(Me.tbResort)
        Me.GroupBox1.Controls.Add(Me.lblFilename)
        Me.GroupBox1.Controls.Add(Me.lblDuration)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 228)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default data"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(13, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 15)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Name"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(326, 151)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(69, 22)
        Me.cmdBrowse.TabIndex = 6
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(13, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Other Information"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 15)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Profile Picture"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(13, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "File Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 15)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Duration"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Weather"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Location"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(262, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 15)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Serial Number"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDesc4)
        Me.GroupBox2.Controls.Add(Me.txtTitle4)
        Me.GroupBox2.Controls.Add(Me.cbEnable4)
        Me.GroupBox2.Controls.Add(Me.txtDesc3)
        Me.GroupBox2.Controls.Add(Me.txtTitle3)
        Me.GroupBox2.Controls.Add(Me.cbEnable3)
        Me.GroupBox2.Controls.Add(Me.txtDesc2)
        Me.GroupBox2.Controls.Add(Me.txtTitle2)
        Me.GroupBox2.Controls.Add(Me.cbEnable2)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtDesc1)
        Me.GroupBox2.Controls.Add(Me.txtTitle1)
        Me.GroupBox2.Controls.Add(Me.cbEnable1)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 271)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(409, 143)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Optional Extended data"
        '
        'txtDesc4
        '
        Me.txtDesc4.Enabled = False
        Me.txtDesc4.Location = New System.Drawing.Point(159, 112)
        Me.txtDesc4.Name = "txtDesc4"
        Me.txtDesc4.Size = New System.Drawing.Size(236, 20)
        Me.txtDesc4.TabIndex = 6
        '
        'txtTitle4
        '
        Me.txtTitle4.Enabled = False
        Me.txtTitle4.Location = New System.Drawing.Point(37, 112)
        Me.txtTitle4.Name = "txtTitle4"
        Me.txtTitle4.Size = New System.Drawing.Size(116, 20)
        Me.txtTitle4.TabIndex = 13
        '
        'cbEnable4
        '
        Me.cbEnable4.AutoSize = True
        Me.cbEnable4.Location = New System.Drawing.Point(16, 115)
        Me.cbEnable4.Name = "cbEnable4"
        Me.cbEnable4.Size = New System.Drawing.Size(15, 14)
        Me.cbEnable4.TabIndex = 12
        Me.cbEnable4.UseVisualStyleBackColor = True
        '
        'txtDesc3
        '
        Me.txtDesc3.Enabled = False
        Me.txtDesc3.Location = New System.Drawing.Point(159, 86)
        Me.txtDesc3.Name = "txtDesc3"
        Me.txtDesc3.Size = New System.Drawing.Size(236, 20)
        Me.txtDesc3.TabIndex = 5
        '
        'txtTitle3
        '
        Me.txtTitle3.Enabled = False
        Me.txtTitle3.Location = New System.Drawing.Point(37, 86)
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.Size = New System.Drawing.Size(116, 20)
        Me.txtTitle3.TabIndex = 4
        '
        'cbEnable3
        '
        Me.cbEnable3.AutoSize = True
        Me.cbEnable3.Location = New System.Drawing.Point(16, 89)
        Me.cbEnable3.Name = "cbEnable3"
        Me.cbEnable3.Size = New System.Drawing.Size(15, 14)
        Me.cbEnable3.TabIndex = 9
        Me.cbEnable3.UseVisualStyleBackColor = True
        '
        'txtDesc2
        '
        Me.txtDesc2.Enabled = False
        Me.txtDesc2.Location = New System.Drawing.Point(159, 60)
        Me.txtDesc2.Name = "txtDesc2"
        Me.txtDesc2.Size = New System.Drawing.Size(236, 20)
        Me.txtDesc2.TabIndex = 3
        '
        'txtTitle2
        '
        Me.txtTitle2.Enabled = False
        Me.txtTitle2.Location = New System.Drawing.Point(37, 60)
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Size = New System.Drawing.Size(116, 20)
        Me.txtTitle2.TabIndex = 2
        '
        'cbEnable2
        '
        Me.cbEnable2.AutoSize = True
        Me.cbEnable2.Location = New System.Drawing.Point(16, 63)
        Me.cbEnable2.Name = "cbEnable2"
        Me.cbEnable2.Size = New System.Drawing.Size(15, 14)
        Me.cbEnable2.TabIndex = 6
        Me.cbEnable2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(249, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Description"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(68, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Title"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Enable"
        '
        'txtDesc1
        '
        Me.txtDesc1.Enabled = False
        Me.txtDesc1.Location = New System.Drawing.Point(159, 34)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.Size = New System.Drawing.Size(236, 20)
        Me.txtDesc1.TabIndex = 1
        '
        'txtTitle1
        '
        Me.txtTitle1.Enabled = False
        Me.txtTitle1.Location = New System.Drawing.Point(37, 34)
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.Size = New System.Drawing.Size(116, 20)
        Me.txtTitle1.TabIndex = 0
        '
        'cbEnable1
        '
        Me.cbEnable1.AutoSize = True
        Me.cbEnable1.Location = New System.Drawing.Point(16, 37)
        Me.cbEnable1.Name = "cbEnable1"
        Me.cbEnable1.Size = New System.Drawing.Size(15, 14)
        Me.cbEnable1.TabIndex = 0
        Me.cbEnable1.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(443, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSave, Me.mnuFileRestore, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(150, 22)
        Me.mnuFileSave.Text = "Save Profile"
        '
        'mnuFileRestore
        '
        Me.mnuFileRestore.Name = "mnuFileRestore"
        Me.mnuFileRestore.Size = New System.Drawing.Size(150, 22)
        Me.mnuFileRestore.Text = "Restore Profile"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(147, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(150, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'frmDetails
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(443, 465)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmDetails"
        Me.Text = "Trip Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents tbUser As System.Windows.Forms.TextBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents cmdBrowse As System.Windows.Forms.Button
    Private WithEvents tbOtherInfo As System.Windows.Forms.TextBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents tbBackDrop As System.Windows.Forms.TextBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Private WithEvents tbWeather As System.Windows.Forms.TextBox
    Private WithEvents tbResort As System.Windows.Forms.TextBox
    Private WithEvents lblFilename As System.Windows.Forms.Label
    Private WithEvents lblDuration As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents txtDesc3 As System.Windows.Forms.TextBox
    Private WithEvents txtTitle3 As System.Windows.Forms.TextBox
    Private WithEvents txtDesc2 As System.Windows.Forms.TextBox
    Private WithEvents txtTitle2 As System.Windows.Forms.TextBox
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Private WithEvents txtTitle1 As System.Windows.Forms.TextBox
    Private WithEvents txtDesc4 As System.Windows.Forms.TextBox
    Private WithEvents txtTitle4 As System.Windows.Forms.TextBox
    Private WithEvents cbEnable2 As System.Windows.Forms.CheckBox
    Private WithEvents cbEnable1 As System.Windows.Forms.CheckBox
    Private WithEvents cbEnable3 As System.Windows.Forms.CheckBox
    Private WithEvents cbEnable4 As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents lblSN As System.Windows.Forms.Label
End Class
