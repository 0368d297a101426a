<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHedCamSync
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHedCamSync))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdFindSyncBack = New System.Windows.Forms.Button()
        Me.rbTwo = New System.Windows.Forms.RadioButton()
        Me.rbOne = New System.Windows.Forms.RadioButton()
        Me.cmdFindSyncForward = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.tbRecord = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbSTFP = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.tbRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(24, 239)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(98, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(159, 239)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(98, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(24, 53)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(109, 23)
        Me.lblDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(65, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(191, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Time"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime.Location = New System.Drawing.Point(156, 53)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(101, 23)
        Me.lblTime.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbSTFP)
        Me.GroupBox1.Controls.Add(Me.cmdFindSyncBack)
        Me.GroupBox1.Controls.Add(Me.rbTwo)
        Me.GroupBox1.Controls.Add(Me.rbOne)
        Me.GroupBox1.Controls.Add(Me.cmdFindSyncForward)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 76)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Sync Search"
        '
        'cmdFindSyncBack
        '
        Me.cmdFindSyncBack.Location = New System.Drawing.Point(75, 19)
        Me.cmdFindSyncBack.Name = "cmdFindSyncBack"
        Me.cmdFindSyncBack.Size = New System.Drawing.Size(55, 24)
        Me.cmdFindSyncBack.TabIndex = 1
        Me.cmdFindSyncBack.Text = "Back"
        Me.ToolTip1.SetToolTip(Me.cmdFindSyncBack, "Search back from the current location through the data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the Syncronisation " & _
                "marks")
        Me.cmdFindSyncBack.UseVisualStyleBackColor = True
        '
        'rbTwo
        '
        Me.rbTwo.AutoSize = True
        Me.rbTwo.Checked = True
        Me.rbTwo.Location = New System.Drawing.Point(147, 14)
        Me.rbTwo.Name = "rbTwo"
        Me.rbTwo.Size = New System.Drawing.Size(81, 17)
        Me.rbTwo.TabIndex = 2
        Me.rbTwo.TabStop = True
        Me.rbTwo.Text = "Double Tag"
        Me.ToolTip1.SetToolTip(Me.rbTwo, "Specifies that two POI marks are required" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be less than 5 records apart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ie. the button need" & _
                "s to have been pressed twice")
        Me.rbTwo.UseVisualStyleBackColor = True
        '
        'rbOne
        '
        Me.rbOne.AutoSize = True
        Me.rbOne.Location = New System.Drawing.Point(147, 33)
        Me.rbOne.Name = "rbOne"
        Me.rbOne.Size = New System.Drawing.Size(76, 17)
        Me.rbOne.TabIndex = 3
        Me.rbOne.Text = "Single Tag"
        Me.ToolTip1.SetToolTip(Me.rbOne, "Specifies that only one POI mark is required." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ie. the button needs to have b" & _
                "een pressed only once")
        Me.rbOne.UseVisualStyleBackColor = True
        '
        'cmdFindSyncForward
        '
        Me.cmdFindSyncForward.Location = New System.Drawing.Point(4, 19)
        Me.cmdFindSyncForward.Name = "cmdFindSyncForward"
        Me.cmdFindSyncForward.Size = New System.Drawing.Size(55, 24)
        Me.cmdFindSyncForward.TabIndex = 0
        Me.cmdFindSyncForward.Text = "Forward"
        Me.ToolTip1.SetToolTip(Me.cmdFindSyncForward, "Search forward from the current location through " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the data for the Syncron" & _
                "isation marks")
        Me.cmdFindSyncForward.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbRecord)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(227, 68)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Manual Sync"
        '
        'tbRecord
        '
        Me.tbRecord.Location = New System.Drawing.Point(6, 16)
        Me.tbRecord.Name = "tbRecord"
        Me.tbRecord.Size = New System.Drawing.Size(216, 45)
        Me.tbRecord.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbRecord, "Manually select the syncronising position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "using the Date and Time data " & _
                "from the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GPS data file.")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(233, 26)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Route Syncronisation"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbSTFP
        '
        Me.cbSTFP.AutoSize = True
        Me.cbSTFP.Location = New System.Drawing.Point(37, 53)
        Me.cbSTFP.Name = "cbSTFP"
        Me.cbSTFP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbSTFP.Size = New System.Drawing.Size(119, 17)
        Me.cbSTFP.TabIndex = 4
        Me.cbSTFP.Text = "Sync to film position"
        Me.cbSTFP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cbSTFP, resources.GetString("cbSTFP.ToolTip"))
        Me.cbSTFP.UseVisualStyleBackColor = True
        '
        'frmHedCamSync
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(284, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmHedCamSync"
        Me.Text = "frmHedCamSync"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.tbRecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents lblDate As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents lblTime As System.Windows.Forms.Label
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents rbTwo As System.Windows.Forms.RadioButton
    Private WithEvents rbOne As System.Windows.Forms.RadioButton
    Private WithEvents cmdFindSyncForward As System.Windows.Forms.Button
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents tbRecord As System.Windows.Forms.TrackBar
    Private WithEvents cmdFindSyncBack As System.Windows.Forms.Button
    Private WithEvents cbSTFP As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
