<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnimation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnimation))
        Me.tbDate = New System.Windows.Forms.TrackBar
        Me.tbSpeed = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblRec = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAlt = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdRun = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.cmdPOI = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdMP = New System.Windows.Forms.Button
        Me.cmdShowDistance = New System.Windows.Forms.Button
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbDate
        '
        Me.tbDate.Location = New System.Drawing.Point(6, 43)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(279, 45)
        Me.tbDate.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbDate, resources.GetString("tbDate.ToolTip"))
        '
        'tbSpeed
        '
        Me.tbSpeed.LargeChange = 20
        Me.tbSpeed.Location = New System.Drawing.Point(291, 23)
        Me.tbSpeed.Maximum = 150
        Me.tbSpeed.Minimum = 5
        Me.tbSpeed.Name = "tbSpeed"
        Me.tbSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbSpeed.Size = New System.Drawing.Size(45, 88)
        Me.tbSpeed.TabIndex = 1
        Me.tbSpeed.TickFrequency = 20
        Me.tbSpeed.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ToolTip1.SetToolTip(Me.tbSpeed, "Select the speed for the animated display." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Up for slower, down for faster")
        Me.tbSpeed.Value = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(113, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Point in Time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(287, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Speed"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(276, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Record"
        '
        'lblRec
        '
        Me.lblRec.BackColor = System.Drawing.Color.White
        Me.lblRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRec.Location = New System.Drawing.Point(272, 131)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(50, 22)
        Me.lblRec.TabIndex = 20
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRec, "Record number")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(145, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Altitude"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(44, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Date/Time"
        '
        'lblAlt
        '
        Me.lblAlt.BackColor = System.Drawing.Color.White
        Me.lblAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlt.Location = New System.Drawing.Point(136, 131)
        Me.lblAlt.Name = "lblAlt"
        Me.lblAlt.Size = New System.Drawing.Size(62, 22)
        Me.lblAlt.TabIndex = 17
        Me.lblAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAlt, "Altitude of displayed record")
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(12, 131)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(119, 22)
        Me.lblDate.TabIndex = 16
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDate, "Date and time of displayed record")
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 201)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 26)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Close utility")
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(116, 201)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(104, 26)
        Me.cmdRun.TabIndex = 3
        Me.cmdRun.Text = "Run Animation"
        Me.ToolTip1.SetToolTip(Me.cmdRun, "Run the automated animation")
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(217, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Speed"
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.White
        Me.lblSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeed.Location = New System.Drawing.Point(203, 131)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblSpeed.TabIndex = 24
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSpeed, "Speed of displayed record")
        '
        'cmdPOI
        '
        Me.cmdPOI.Location = New System.Drawing.Point(232, 169)
        Me.cmdPOI.Name = "cmdPOI"
        Me.cmdPOI.Size = New System.Drawing.Size(90, 26)
        Me.cmdPOI.TabIndex = 5
        Me.cmdPOI.Text = "Save POI"
        Me.ToolTip1.SetToolTip(Me.cmdPOI, resources.GetString("cmdPOI.ToolTip"))
        Me.cmdPOI.UseVisualStyleBackColor = True
        '
        'cmdMP
        '
        Me.cmdMP.Enabled = False
        Me.cmdMP.Location = New System.Drawing.Point(232, 201)
        Me.cmdMP.Name = "cmdMP"
        Me.cmdMP.Size = New System.Drawing.Size(90, 26)
        Me.cmdMP.TabIndex = 4
        Me.cmdMP.Text = "Hide MP"
        Me.ToolTip1.SetToolTip(Me.cmdMP, resources.GetString("cmdMP.ToolTip"))
        Me.cmdMP.UseVisualStyleBackColor = True
        '
        'cmdShowDistance
        '
        Me.cmdShowDistance.Location = New System.Drawing.Point(116, 169)
        Me.cmdShowDistance.Name = "cmdShowDistance"
        Me.cmdShowDistance.Size = New System.Drawing.Size(104, 26)
        Me.cmdShowDistance.TabIndex = 6
        Me.cmdShowDistance.Text = "Show Distances"
        Me.ToolTip1.SetToolTip(Me.cmdShowDistance, "Run the automated animation")
        Me.cmdShowDistance.UseVisualStyleBackColor = True
        Me.cmdShowDistance.Visible = False
        '
        'frmAnimation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(336, 235)
        Me.Controls.Add(Me.cmdShowDistance)
        Me.Controls.Add(Me.cmdMP)
        Me.Controls.Add(Me.cmdPOI)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblRec)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblAlt)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbSpeed)
        Me.Controls.Add(Me.tbDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnimation"
        Me.Text = "ValreRa Path Animation"
        CType(Me.tbDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblRec As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblAlt As System.Windows.Forms.Label
    Private WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents cmdRun As System.Windows.Forms.Button
    Private WithEvents tbDate As System.Windows.Forms.TrackBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents tbSpeed As System.Windows.Forms.TrackBar
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblSpeed As System.Windows.Forms.Label
    Private WithEvents cmdPOI As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents cmdMP As System.Windows.Forms.Button
    Private WithEvents cmdShowDistance As System.Windows.Forms.Button
End Class
