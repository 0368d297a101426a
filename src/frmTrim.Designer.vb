<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrim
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrim))
        Me.tbStart = New System.Windows.Forms.TrackBar
        Me.tbEnd = New System.Windows.Forms.TrackBar
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblEndAlt = New System.Windows.Forms.Label
        Me.lblStartAlt = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblEndRec = New System.Windows.Forms.Label
        Me.lblStartRec = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEndSpeed = New System.Windows.Forms.Label
        Me.lblStartSpeed = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblEndFix = New System.Windows.Forms.Label
        Me.lblStartFix = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.cbUpdate = New System.Windows.Forms.CheckBox
        Me.rbFrom = New System.Windows.Forms.RadioButton
        Me.rbTo = New System.Windows.Forms.RadioButton
        CType(Me.tbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(26, 30)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(193, 45)
        Me.tbStart.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbStart, resources.GetString("tbStart.ToolTip"))
        '
        'tbEnd
        '
        Me.tbEnd.Location = New System.Drawing.Point(26, 54)
        Me.tbEnd.Name = "tbEnd"
        Me.tbEnd.Size = New System.Drawing.Size(193, 45)
        Me.tbEnd.TabIndex = 1
        Me.tbEnd.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ToolTip1.SetToolTip(Me.tbEnd, resources.GetString("tbEnd.ToolTip"))
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 102)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(95, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Accept"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Click to accept the current selection")
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.White
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartDate.Location = New System.Drawing.Point(230, 29)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(132, 22)
        Me.lblStartDate.TabIndex = 3
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblStartDate, "Date and time of first visible record")
        '
        'lblEndDate
        '
        Me.lblEndDate.BackColor = System.Drawing.Color.White
        Me.lblEndDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndDate.Location = New System.Drawing.Point(230, 62)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(132, 22)
        Me.lblEndDate.TabIndex = 4
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEndDate, "Date and time of last visible record")
        '
        'lblEndAlt
        '
        Me.lblEndAlt.BackColor = System.Drawing.Color.White
        Me.lblEndAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndAlt.Location = New System.Drawing.Point(368, 62)
        Me.lblEndAlt.Name = "lblEndAlt"
        Me.lblEndAlt.Size = New System.Drawing.Size(64, 22)
        Me.lblEndAlt.TabIndex = 6
        Me.lblEndAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartAlt
        '
        Me.lblStartAlt.BackColor = System.Drawing.Color.White
        Me.lblStartAlt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartAlt.Location = New System.Drawing.Point(368, 29)
        Me.lblStartAlt.Name = "lblStartAlt"
        Me.lblStartAlt.Size = New System.Drawing.Size(64, 22)
        Me.lblStartAlt.TabIndex = 5
        Me.lblStartAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(273, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Date/Time"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(376, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Altitude"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(81, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Trim From Start"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Trim From End"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(236, 102)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(130, 27)
        Me.cmdReset.TabIndex = 4
        Me.cmdReset.Text = "Reset to Defaults"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Restore the view to the extents of the data available.")
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(124, 102)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(95, 27)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Click to cancel any changes")
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(591, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Record"
        '
        'lblEndRec
        '
        Me.lblEndRec.BackColor = System.Drawing.Color.White
        Me.lblEndRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndRec.Location = New System.Drawing.Point(586, 62)
        Me.lblEndRec.Name = "lblEndRec"
        Me.lblEndRec.Size = New System.Drawing.Size(50, 22)
        Me.lblEndRec.TabIndex = 14
        Me.lblEndRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEndRec, "Last visible record number")
        '
        'lblStartRec
        '
        Me.lblStartRec.BackColor = System.Drawing.Color.White
        Me.lblStartRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartRec.Location = New System.Drawing.Point(586, 29)
        Me.lblStartRec.Name = "lblStartRec"
        Me.lblStartRec.Size = New System.Drawing.Size(50, 22)
        Me.lblStartRec.TabIndex = 13
        Me.lblStartRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblStartRec, "First visible record number")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(450, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Speed"
        '
        'lblEndSpeed
        '
        Me.lblEndSpeed.BackColor = System.Drawing.Color.White
        Me.lblEndSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndSpeed.Location = New System.Drawing.Point(438, 62)
        Me.lblEndSpeed.Name = "lblEndSpeed"
        Me.lblEndSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblEndSpeed.TabIndex = 17
        Me.lblEndSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartSpeed
        '
        Me.lblStartSpeed.BackColor = System.Drawing.Color.White
        Me.lblStartSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartSpeed.Location = New System.Drawing.Point(438, 29)
        Me.lblStartSpeed.Name = "lblStartSpeed"
        Me.lblStartSpeed.Size = New System.Drawing.Size(64, 22)
        Me.lblStartSpeed.TabIndex = 16
        Me.lblStartSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(534, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Fix"
        '
        'lblEndFix
        '
        Me.lblEndFix.BackColor = System.Drawing.Color.White
        Me.lblEndFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndFix.Location = New System.Drawing.Point(508, 62)
        Me.lblEndFix.Name = "lblEndFix"
        Me.lblEndFix.Size = New System.Drawing.Size(73, 22)
        Me.lblEndFix.TabIndex = 20
        Me.lblEndFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEndFix, "Fix type")
        '
        'lblStartFix
        '
        Me.lblStartFix.BackColor = System.Drawing.Color.White
        Me.lblStartFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartFix.Location = New System.Drawing.Point(508, 29)
        Me.lblStartFix.Name = "lblStartFix"
        Me.lblStartFix.Size = New System.Drawing.Size(73, 22)
        Me.lblStartFix.TabIndex = 19
        Me.lblStartFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblStartFix, "Fix type")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 5000
        Me.ToolTip1.ShowAlways = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Enabled = False
        Me.cmdUpdate.Location = New System.Drawing.Point(383, 102)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(130, 27)
        Me.cmdUpdate.TabIndex = 24
        Me.cmdUpdate.Text = "Update display"
        Me.ToolTip1.SetToolTip(Me.cmdUpdate, "Update Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To speed up the Trim" & _
                " function the display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is only updated when the mouse button is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "releas" & _
                "ed or manually if the sliders are adjusted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by keyboard keys.")
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cbUpdate
        '
        Me.cbUpdate.AutoSize = True
        Me.cbUpdate.Location = New System.Drawing.Point(527, 108)
        Me.cbUpdate.Name = "cbUpdate"
        Me.cbUpdate.Size = New System.Drawing.Size(86, 17)
        Me.cbUpdate.TabIndex = 25
        Me.cbUpdate.Text = "Auto Update"
        Me.ToolTip1.SetToolTip(Me.cbUpdate, "If checked the display will auto update")
        Me.cbUpdate.UseVisualStyleBackColor = True
        '
        'rbFrom
        '
        Me.rbFrom.AutoSize = True
        Me.rbFrom.Location = New System.Drawing.Point(11, 36)
        Me.rbFrom.Name = "rbFrom"
        Me.rbFrom.Size = New System.Drawing.Size(14, 13)
        Me.rbFrom.TabIndex = 22
        Me.rbFrom.TabStop = True
        Me.rbFrom.UseVisualStyleBackColor = True
        '
        'rbTo
        '
        Me.rbTo.AutoSize = True
        Me.rbTo.Location = New System.Drawing.Point(11, 67)
        Me.rbTo.Name = "rbTo"
        Me.rbTo.Size = New System.Drawing.Size(14, 13)
        Me.rbTo.TabIndex = 23
        Me.rbTo.TabStop = True
        Me.rbTo.UseVisualStyleBackColor = True
        '
        'frmTrim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(644, 141)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbUpdate)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.rbTo)
        Me.Controls.Add(Me.rbFrom)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblEndFix)
        Me.Controls.Add(Me.lblStartFix)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblEndSpeed)
        Me.Controls.Add(Me.lblStartSpeed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblEndRec)
        Me.Controls.Add(Me.lblStartRec)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblEndAlt)
        Me.Controls.Add(Me.lblStartAlt)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.tbEnd)
        Me.Controls.Add(Me.tbStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTrim"
        Me.Text = "Trim from Start and End of Data Stream"
        CType(Me.tbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbStart As System.Windows.Forms.TrackBar
    Private WithEvents tbEnd As System.Windows.Forms.TrackBar
    Private WithEvents lblStartDate As System.Windows.Forms.Label
    Private WithEvents lblEndDate As System.Windows.Forms.Label
    Private WithEvents lblEndAlt As System.Windows.Forms.Label
    Private WithEvents lblStartAlt As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents cmdReset As System.Windows.Forms.Button
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblEndRec As System.Windows.Forms.Label
    Private WithEvents lblStartRec As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblEndSpeed As System.Windows.Forms.Label
    Private WithEvents lblStartSpeed As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblEndFix As System.Windows.Forms.Label
    Private WithEvents lblStartFix As System.Windows.Forms.Label
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents rbFrom As System.Windows.Forms.RadioButton
    Private WithEvents rbTo As System.Windows.Forms.RadioButton
    Private WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents cbUpdate As System.Windows.Forms.CheckBox
End Class
