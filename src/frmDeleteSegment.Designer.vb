<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteSegment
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeleteSegment))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblEndFix = New System.Windows.Forms.Label()
        Me.lblStartFix = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblEndSpeed = New System.Windows.Forms.Label()
        Me.lblStartSpeed = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEndRec = New System.Windows.Forms.Label()
        Me.lblStartRec = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblEndAlt = New System.Windows.Forms.Label()
        Me.lblStartAlt = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.tbEnd = New System.Windows.Forms.TrackBar()
        Me.tbStart = New System.Windows.Forms.TrackBar()
        Me.cmsClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbUpdate = New System.Windows.Forms.CheckBox()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.rbFrom = New System.Windows.Forms.RadioButton()
        Me.rbTo = New System.Windows.Forms.RadioButton()
        CType(Me.tbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(520, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Fix"
        '
        'lblEndFix
        '
        Me.lblEndFix.BackColor = System.Drawing.Color.White
        Me.lblEndFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndFix.Location = New System.Drawing.Point(506, 63)
        Me.lblEndFix.Name = "lblEndFix"
        Me.lblEndFix.Size = New System.Drawing.Size(50, 22)
        Me.lblEndFix.TabIndex = 42
        Me.lblEndFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEndFix, "Fix Type")
        '
        'lblStartFix
        '
        Me.lblStartFix.BackColor = System.Drawing.Color.White
        Me.lblStartFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartFix.Location = New System.Drawing.Point(506, 30)
        Me.lblStartFix.Name = "lblStartFix"
        Me.lblStartFix.Size = New System.Drawing.Size(50, 22)
        Me.lblStartFix.TabIndex = 41
        Me.lblStartFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblStartFix, "Fix Type")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(448, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Speed"
        '
        'lblEndSpeed
        '
        Me.lblEndSpeed.BackColor = System.Drawing.Color.White
        Me.lblEndSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndSpeed.Location = New System.Drawing.Point(436, 63)
        Me.lblEndSpeed.Name = "lblEndSpeed"
        Me.lblEndSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblEndSpeed.TabIndex = 39
        Me.lblEndSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartSpeed
        '
        Me.lblStartSpeed.BackColor = System.Drawing.Color.White
        Me.lblStartSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartSpeed.Location = New System.Drawing.Point(436, 30)
        Me.lblStartSpeed.Name = "lblStartSpeed"
        Me.lblStartSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblStartSpeed.TabIndex = 38
        Me.lblStartSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(567, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Record"
        '
        'lblEndRec
        '
        Me.lblEndRec.BackColor = System.Drawing.Color.White
        Me.lblEndRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndRec.Location = New System.Drawing.Point(562, 63)
        Me.lblEndRec.Name = "lblEndRec"
        Me.lblEndRec.Size = New System.Drawing.Size(50, 22)
        Me.lblEndRec.TabIndex = 36
        Me.lblEndRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartRec
        '
        Me.lblStartRec.BackColor = System.Drawing.Color.White
        Me.lblStartRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartRec.Location = New System.Drawing.Point(562, 30)
        Me.lblStartRec.Name = "lblStartRec"
        Me.lblStartRec.Size = New System.Drawing.Size(50, 22)
        Me.lblStartRec.TabIndex = 35
        Me.lblStartRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Delete To here"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(79, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Delete From Here"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(374, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Altitude"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Date/Time"
        '
        'lblEndAlt
        '
        Me.lblEndAlt.BackColor = System.Drawing.Color.White
        Me.lblEndAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndAlt.Location = New System.Drawing.Point(366, 63)
        Me.lblEndAlt.Name = "lblEndAlt"
        Me.lblEndAlt.Size = New System.Drawing.Size(64, 22)
        Me.lblEndAlt.TabIndex = 30
        Me.lblEndAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartAlt
        '
        Me.lblStartAlt.BackColor = System.Drawing.Color.White
        Me.lblStartAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartAlt.Location = New System.Drawing.Point(366, 30)
        Me.lblStartAlt.Name = "lblStartAlt"
        Me.lblStartAlt.Size = New System.Drawing.Size(64, 22)
        Me.lblStartAlt.TabIndex = 29
        Me.lblStartAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEndDate
        '
        Me.lblEndDate.BackColor = System.Drawing.Color.White
        Me.lblEndDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndDate.Location = New System.Drawing.Point(228, 63)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(132, 22)
        Me.lblEndDate.TabIndex = 27
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEndDate, "Date and time of last visible record")
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.White
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartDate.Location = New System.Drawing.Point(228, 30)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(132, 22)
        Me.lblStartDate.TabIndex = 26
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblStartDate, "Date and time of first visible record")
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(10, 103)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(95, 27)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "Delete Segment"
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Click to Delete selected segment." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please note - Records removed i this w" & _
                "ay" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "are permenantly deleted and once saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can not be res" & _
                "tored.")
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'tbEnd
        '
        Me.tbEnd.Location = New System.Drawing.Point(23, 55)
        Me.tbEnd.Name = "tbEnd"
        Me.tbEnd.Size = New System.Drawing.Size(194, 45)
        Me.tbEnd.TabIndex = 1
        Me.tbEnd.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ToolTip1.SetToolTip(Me.tbEnd, resources.GetString("tbEnd.ToolTip"))
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(23, 31)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(194, 45)
        Me.tbStart.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbStart, resources.GetString("tbStart.ToolTip"))
        '
        'cmsClose
        '
        Me.cmsClose.Location = New System.Drawing.Point(122, 103)
        Me.cmsClose.Name = "cmsClose"
        Me.cmsClose.Size = New System.Drawing.Size(95, 27)
        Me.cmsClose.TabIndex = 3
        Me.cmsClose.Text = "Close"
        Me.cmsClose.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 1000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        '
        'cbUpdate
        '
        Me.cbUpdate.AutoSize = True
        Me.cbUpdate.Location = New System.Drawing.Point(523, 110)
        Me.cbUpdate.Name = "cbUpdate"
        Me.cbUpdate.Size = New System.Drawing.Size(86, 17)
        Me.cbUpdate.TabIndex = 47
        Me.cbUpdate.Text = "Auto Update"
        Me.ToolTip1.SetToolTip(Me.cbUpdate, "If checked the display will auto update")
        Me.cbUpdate.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Enabled = False
        Me.cmdUpdate.Location = New System.Drawing.Point(405, 104)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(95, 27)
        Me.cmdUpdate.TabIndex = 46
        Me.cmdUpdate.Text = "Update display"
        Me.ToolTip1.SetToolTip(Me.cmdUpdate, "Update Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To speed up the Trim function th" & _
                "e display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is only updated when the mouse button is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "rele" & _
                "ased or manually if the sliders are adjusted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by keyboard keys.")
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'rbFrom
        '
        Me.rbFrom.AutoSize = True
        Me.rbFrom.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFrom.Location = New System.Drawing.Point(10, 37)
        Me.rbFrom.Name = "rbFrom"
        Me.rbFrom.Size = New System.Drawing.Size(14, 13)
        Me.rbFrom.TabIndex = 44
        Me.rbFrom.UseVisualStyleBackColor = True
        '
        'rbTo
        '
        Me.rbTo.AutoSize = True
        Me.rbTo.Location = New System.Drawing.Point(10, 69)
        Me.rbTo.Name = "rbTo"
        Me.rbTo.Size = New System.Drawing.Size(14, 13)
        Me.rbTo.TabIndex = 45
        Me.rbTo.UseVisualStyleBackColor = True
        '
        'frmDeleteSegment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(622, 143)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbUpdate)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.rbTo)
        Me.Controls.Add(Me.rbFrom)
        Me.Controls.Add(Me.cmsClose)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblEndFix)
        Me.Controls.Add(Me.lblStartFix)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblEndSpeed)
        Me.Controls.Add(Me.lblStartSpeed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblEndRec)
        Me.Controls.Add(Me.lblStartRec)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblEndAlt)
        Me.Controls.Add(Me.lblStartAlt)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.tbEnd)
        Me.Controls.Add(Me.tbStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDeleteSegment"
        Me.Text = "Delete Route Segments"
        CType(Me.tbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblEndFix As System.Windows.Forms.Label
    Private WithEvents lblStartFix As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblEndSpeed As System.Windows.Forms.Label
    Private WithEvents lblStartSpeed As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblEndRec As System.Windows.Forms.Label
    Private WithEvents lblStartRec As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblEndAlt As System.Windows.Forms.Label
    Private WithEvents lblStartAlt As System.Windows.Forms.Label
    Private WithEvents lblEndDate As System.Windows.Forms.Label
    Private WithEvents lblStartDate As System.Windows.Forms.Label
    Private WithEvents cmdDelete As System.Windows.Forms.Button
    Private WithEvents tbEnd As System.Windows.Forms.TrackBar
    Private WithEvents tbStart As System.Windows.Forms.TrackBar
    Private WithEvents cmsClose As System.Windows.Forms.Button
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents rbFrom As System.Windows.Forms.RadioButton
    Private WithEvents rbTo As System.Windows.Forms.RadioButton
    Friend WithEvents cbUpdate As System.Windows.Forms.CheckBox
    Private WithEvents cmdUpdate As System.Windows.Forms.Button
End Class
