<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSaveLoc = New System.Windows.Forms.Label()
        Me.cmdBrowse_1 = New System.Windows.Forms.Button()
        Me.fbdSaveLocation = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboxGEsmoothing = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pcGe6 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pcGE5 = New System.Windows.Forms.PictureBox()
        Me.pcGE4 = New System.Windows.Forms.PictureBox()
        Me.pcGE3 = New System.Windows.Forms.PictureBox()
        Me.pcGE2 = New System.Windows.Forms.PictureBox()
        Me.pcGE1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboxGMsmoothing = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pcGM6 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pcGM5 = New System.Windows.Forms.PictureBox()
        Me.pcGM4 = New System.Windows.Forms.PictureBox()
        Me.pcGM3 = New System.Windows.Forms.PictureBox()
        Me.pcGM2 = New System.Windows.Forms.PictureBox()
        Me.pcGM1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pcGe6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGE5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGE4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGE3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGE2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGE1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pcGM6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGM5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGM4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGM3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcGM1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Default File Save location"
        '
        'lblSaveLoc
        '
        Me.lblSaveLoc.AllowDrop = True
        Me.lblSaveLoc.BackColor = System.Drawing.Color.White
        Me.lblSaveLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSaveLoc.Location = New System.Drawing.Point(12, 35)
        Me.lblSaveLoc.Name = "lblSaveLoc"
        Me.lblSaveLoc.Size = New System.Drawing.Size(203, 20)
        Me.lblSaveLoc.TabIndex = 1
        Me.lblSaveLoc.Text = "Default"
        Me.lblSaveLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdBrowse_1
        '
        Me.cmdBrowse_1.Location = New System.Drawing.Point(221, 36)
        Me.cmdBrowse_1.Name = "cmdBrowse_1"
        Me.cmdBrowse_1.Size = New System.Drawing.Size(71, 22)
        Me.cmdBrowse_1.TabIndex = 2
        Me.cmdBrowse_1.Text = "Browse"
        Me.cmdBrowse_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBrowse_1.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 375)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(116, 26)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Exit"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboxGEsmoothing)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.pcGe6)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.pcGE5)
        Me.GroupBox1.Controls.Add(Me.pcGE4)
        Me.GroupBox1.Controls.Add(Me.pcGE3)
        Me.GroupBox1.Controls.Add(Me.pcGE2)
        Me.GroupBox1.Controls.Add(Me.pcGE1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 138)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Google Earth Icons"
        '
        'cboxGEsmoothing
        '
        Me.cboxGEsmoothing.FormattingEnabled = True
        Me.cboxGEsmoothing.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboxGEsmoothing.Location = New System.Drawing.Point(89, 110)
        Me.cboxGEsmoothing.Name = "cboxGEsmoothing"
        Me.cboxGEsmoothing.Size = New System.Drawing.Size(59, 21)
        Me.cboxGEsmoothing.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 113)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "GE Smoothing"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(66, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(154, 13)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "(Double click image to change)"
        '
        'pcGe6
        '
        Me.pcGe6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGe6.Image = My.Resources.Resources.pink_pushpin
        Me.pcGe6.Location = New System.Drawing.Point(232, 53)
        Me.pcGe6.Name = "pcGe6"
        Me.pcGe6.Size = New System.Drawing.Size(32, 32)
        Me.pcGe6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGe6.TabIndex = 24
        Me.pcGe6.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(220, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "My Places"
        '
        'pcGE5
        '
        Me.pcGE5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGE5.Image = My.Resources.Resources.ltblu_pushpin
        Me.pcGE5.Location = New System.Drawing.Point(176, 53)
        Me.pcGE5.Name = "pcGE5"
        Me.pcGE5.Size = New System.Drawing.Size(32, 32)
        Me.pcGE5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGE5.TabIndex = 22
        Me.pcGE5.TabStop = False
        '
        'pcGE4
        '
        Me.pcGE4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGE4.Image = My.Resources.Resources.blue_pushpin
        Me.pcGE4.Location = New System.Drawing.Point(136, 53)
        Me.pcGE4.Name = "pcGE4"
        Me.pcGE4.Size = New System.Drawing.Size(32, 32)
        Me.pcGE4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGE4.TabIndex = 21
        Me.pcGE4.TabStop = False
        '
        'pcGE3
        '
        Me.pcGE3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGE3.Image = My.Resources.Resources.grn_pushpin
        Me.pcGE3.Location = New System.Drawing.Point(94, 53)
        Me.pcGE3.Name = "pcGE3"
        Me.pcGE3.Size = New System.Drawing.Size(32, 32)
        Me.pcGE3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGE3.TabIndex = 20
        Me.pcGE3.TabStop = False
        '
        'pcGE2
        '
        Me.pcGE2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGE2.Image = My.Resources.Resources.ylw_pushpin
        Me.pcGE2.Location = New System.Drawing.Point(52, 53)
        Me.pcGE2.Name = "pcGE2"
        Me.pcGE2.Size = New System.Drawing.Size(32, 32)
        Me.pcGE2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGE2.TabIndex = 19
        Me.pcGE2.TabStop = False
        '
        'pcGE1
        '
        Me.pcGE1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGE1.Image = My.Resources.Resources.skilog
        Me.pcGE1.Location = New System.Drawing.Point(10, 53)
        Me.pcGE1.Name = "pcGE1"
        Me.pcGE1.Size = New System.Drawing.Size(32, 32)
        Me.pcGE1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGE1.TabIndex = 18
        Me.pcGE1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(184, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "5"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(145, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(102, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(60, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(51, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Point Of Interest Group"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboxGMsmoothing)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.pcGM6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.pcGM5)
        Me.GroupBox2.Controls.Add(Me.pcGM4)
        Me.GroupBox2.Controls.Add(Me.pcGM3)
        Me.GroupBox2.Controls.Add(Me.pcGM2)
        Me.GroupBox2.Controls.Add(Me.pcGM1)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 211)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 138)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Google Maps Icons"
        '
        'cboxGMsmoothing
        '
        Me.cboxGMsmoothing.FormattingEnabled = True
        Me.cboxGMsmoothing.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboxGMsmoothing.Location = New System.Drawing.Point(89, 110)
        Me.cboxGMsmoothing.Name = "cboxGMsmoothing"
        Me.cboxGMsmoothing.Size = New System.Drawing.Size(59, 21)
        Me.cboxGMsmoothing.TabIndex = 29
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 113)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "GM Smoothing"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(66, 90)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 13)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "(Double click image to change)"
        '
        'pcGM6
        '
        Me.pcGM6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM6.Image = My.Resources.Resources.pink_pushpin
        Me.pcGM6.Location = New System.Drawing.Point(232, 53)
        Me.pcGM6.Name = "pcGM6"
        Me.pcGM6.Size = New System.Drawing.Size(32, 32)
        Me.pcGM6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM6.TabIndex = 24
        Me.pcGM6.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "My Places"
        '
        'pcGM5
        '
        Me.pcGM5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM5.Image = My.Resources.Resources.ltblu_pushpin
        Me.pcGM5.Location = New System.Drawing.Point(176, 53)
        Me.pcGM5.Name = "pcGM5"
        Me.pcGM5.Size = New System.Drawing.Size(32, 32)
        Me.pcGM5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM5.TabIndex = 22
        Me.pcGM5.TabStop = False
        '
        'pcGM4
        '
        Me.pcGM4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM4.Image = My.Resources.Resources.blue_pushpin
        Me.pcGM4.Location = New System.Drawing.Point(136, 53)
        Me.pcGM4.Name = "pcGM4"
        Me.pcGM4.Size = New System.Drawing.Size(32, 32)
        Me.pcGM4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM4.TabIndex = 21
        Me.pcGM4.TabStop = False
        '
        'pcGM3
        '
        Me.pcGM3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM3.Image = My.Resources.Resources.grn_pushpin
        Me.pcGM3.Location = New System.Drawing.Point(94, 53)
        Me.pcGM3.Name = "pcGM3"
        Me.pcGM3.Size = New System.Drawing.Size(32, 32)
        Me.pcGM3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM3.TabIndex = 20
        Me.pcGM3.TabStop = False
        '
        'pcGM2
        '
        Me.pcGM2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM2.Image = My.Resources.Resources.ylw_pushpin
        Me.pcGM2.Location = New System.Drawing.Point(52, 53)
        Me.pcGM2.Name = "pcGM2"
        Me.pcGM2.Size = New System.Drawing.Size(32, 32)
        Me.pcGM2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM2.TabIndex = 19
        Me.pcGM2.TabStop = False
        '
        'pcGM1
        '
        Me.pcGM1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pcGM1.Image = My.Resources.Resources.skilog
        Me.pcGM1.Location = New System.Drawing.Point(10, 53)
        Me.pcGM1.Name = "pcGM1"
        Me.pcGM1.Size = New System.Drawing.Size(32, 32)
        Me.pcGM1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pcGM1.TabIndex = 18
        Me.pcGM1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(184, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "5"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(145, 34)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "4"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(102, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "3"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(60, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(51, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Point Of Interest Group"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(176, 375)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(116, 26)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(302, 411)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdBrowse_1)
        Me.Controls.Add(Me.lblSaveLoc)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmOptions"
        Me.Text = "Program Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pcGe6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGE5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGE4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGE3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGE2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGE1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pcGM6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGM5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGM4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGM3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcGM1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblSaveLoc As System.Windows.Forms.Label
    Private WithEvents cmdBrowse_1 As System.Windows.Forms.Button
    Private WithEvents fbdSaveLocation As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents pcGE5 As System.Windows.Forms.PictureBox
    Private WithEvents pcGE4 As System.Windows.Forms.PictureBox
    Private WithEvents pcGE3 As System.Windows.Forms.PictureBox
    Private WithEvents pcGE2 As System.Windows.Forms.PictureBox
    Private WithEvents pcGE1 As System.Windows.Forms.PictureBox
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents pcGe6 As System.Windows.Forms.PictureBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents pcGM6 As System.Windows.Forms.PictureBox
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents pcGM5 As System.Windows.Forms.PictureBox
    Private WithEvents pcGM4 As System.Windows.Forms.PictureBox
    Private WithEvents pcGM3 As System.Windows.Forms.PictureBox
    Private WithEvents pcGM2 As System.Windows.Forms.PictureBox
    Private WithEvents pcGM1 As System.Windows.Forms.PictureBox
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboxGEsmoothing As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboxGMsmoothing As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
