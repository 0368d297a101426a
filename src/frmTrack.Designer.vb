<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrack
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrack))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRec = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblAlt = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbDate = New System.Windows.Forms.TrackBar()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbStart = New System.Windows.Forms.ToolStripButton()
        Me.tsbStop = New System.Windows.Forms.ToolStripButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdExtract = New System.Windows.Forms.Button()
        Me.nudLineLength = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbStart = New System.Windows.Forms.RadioButton()
        Me.rbStop = New System.Windows.Forms.RadioButton()
        Me.pbRotate = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAngle = New System.Windows.Forms.Label()
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.nudLineLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(215, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Speed"
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.White
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Location = New System.Drawing.Point(201, 107)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblSpeed.TabIndex = 32
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(274, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Record"
        '
        'lblRec
        '
        Me.lblRec.BackColor = System.Drawing.Color.White
        Me.lblRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRec.Location = New System.Drawing.Point(270, 107)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(50, 22)
        Me.lblRec.TabIndex = 30
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(143, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Altitude"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Date/Time"
        '
        'lblAlt
        '
        Me.lblAlt.BackColor = System.Drawing.Color.White
        Me.lblAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlt.Location = New System.Drawing.Point(134, 107)
        Me.lblAlt.Name = "lblAlt"
        Me.lblAlt.Size = New System.Drawing.Size(62, 22)
        Me.lblAlt.TabIndex = 27
        Me.lblAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(10, 107)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(119, 22)
        Me.lblDate.TabIndex = 26
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(123, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Set point on track"
        '
        'tbDate
        '
        Me.tbDate.Enabled = False
        Me.tbDate.Location = New System.Drawing.Point(14, 52)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(310, 45)
        Me.tbDate.TabIndex = 34
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbStart, Me.tsbStop})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(331, 25)
        Me.ToolStrip1.TabIndex = 36
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbStart
        '
        Me.tsbStart.CheckOnClick = True
        Me.tsbStart.Image = My.Resources.Resources.OK_2
        Me.tsbStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStart.Name = "tsbStart"
        Me.tsbStart.Size = New System.Drawing.Size(99, 22)
        Me.tsbStart.Text = "Set Start/Stop"
        Me.tsbStart.ToolTipText = resources.GetString("tsbStart.ToolTipText")
        '
        'tsbStop
        '
        Me.tsbStop.CheckOnClick = True
        Me.tsbStop.Enabled = False
        Me.tsbStop.Image = My.Resources.Resources.Error_2
        Me.tsbStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStop.Name = "tsbStop"
        Me.tsbStop.Size = New System.Drawing.Size(116, 22)
        Me.tsbStop.Text = "Set Stop Position"
        Me.tsbStop.ToolTipText = "Set Stop location" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T" & _
            "his button will set the stop location"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(10, 190)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 26)
        Me.cmdClose.TabIndex = 37
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdExtract
        '
        Me.cmdExtract.Enabled = False
        Me.cmdExtract.Location = New System.Drawing.Point(114, 190)
        Me.cmdExtract.Name = "cmdExtract"
        Me.cmdExtract.Size = New System.Drawing.Size(90, 26)
        Me.cmdExtract.TabIndex = 38
        Me.cmdExtract.Text = "Extract Data"
        Me.cmdExtract.UseVisualStyleBackColor = True
        '
        'nudLineLength
        '
        Me.nudLineLength.DecimalPlaces = 1
        Me.nudLineLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLineLength.Location = New System.Drawing.Point(10, 156)
        Me.nudLineLength.Maximum = New Decimal(New Integer() {200, 0, 0, 65536})
        Me.nudLineLength.Minimum = New Decimal(New Integer() {20, 0, 0, 65536})
        Me.nudLineLength.Name = "nudLineLength"
        Me.nudLineLength.Size = New System.Drawing.Size(84, 20)
        Me.nudLineLength.TabIndex = 39
        Me.nudLineLength.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Set Line Length"
        '
        'rbStart
        '
        Me.rbStart.AutoSize = True
        Me.rbStart.Checked = True
        Me.rbStart.Location = New System.Drawing.Point(114, 143)
        Me.rbStart.Name = "rbStart"
        Me.rbStart.Size = New System.Drawing.Size(98, 17)
        Me.rbStart.TabIndex = 41
        Me.rbStart.TabStop = True
        Me.rbStart.Text = "Set start criteria"
        Me.rbStart.UseVisualStyleBackColor = True
        '
        'rbStop
        '
        Me.rbStop.AutoSize = True
        Me.rbStop.Enabled = False
        Me.rbStop.Location = New System.Drawing.Point(114, 161)
        Me.rbStop.Name = "rbStop"
        Me.rbStop.Size = New System.Drawing.Size(96, 17)
        Me.rbStop.TabIndex = 42
        Me.rbStop.Text = "Set end criteria"
        Me.rbStop.UseVisualStyleBackColor = True
        '
        'pbRotate
        '
        Me.pbRotate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbRotate.Location = New System.Drawing.Point(256, 156)
        Me.pbRotate.Name = "pbRotate"
        Me.pbRotate.Size = New System.Drawing.Size(60, 60)
        Me.pbRotate.TabIndex = 43
        Me.pbRotate.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(255, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Rotate"
        '
        'lblAngle
        '
        Me.lblAngle.AutoSize = True
        Me.lblAngle.Location = New System.Drawing.Point(295, 140)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(13, 13)
        Me.lblAngle.TabIndex = 45
        Me.lblAngle.Text = "0"
        '
        'frmTrack
        '
        Me.AcceptButton = Me.cmdExtract
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(331, 228)
        Me.Controls.Add(Me.lblAngle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbRotate)
        Me.Controls.Add(Me.rbStop)
        Me.Controls.Add(Me.rbStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudLineLength)
        Me.Controls.Add(Me.cmdExtract)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblRec)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblAlt)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.tbDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrack"
        Me.Text = "ValreRa-Track"
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.nudLineLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRotate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblSpeed As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblRec As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblAlt As System.Windows.Forms.Label
    Private WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents tbDate As System.Windows.Forms.TrackBar
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents tsbStart As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbStop As System.Windows.Forms.ToolStripButton
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents cmdExtract As System.Windows.Forms.Button
    Private WithEvents nudLineLength As System.Windows.Forms.NumericUpDown
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents rbStart As System.Windows.Forms.RadioButton
    Private WithEvents rbStop As System.Windows.Forms.RadioButton
    Private WithEvents pbRotate As System.Windows.Forms.PictureBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblAngle As System.Windows.Forms.Label
End Class
