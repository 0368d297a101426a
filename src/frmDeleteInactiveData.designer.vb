<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteInactiveData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeleteInactiveData))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.lblConSeg = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbConSeg = New System.Windows.Forms.TrackBar
        Me.lblSens = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbSensitivity = New System.Windows.Forms.TrackBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblOrphCnt = New System.Windows.Forms.Label
        Me.cmdDeleteOrphans = New System.Windows.Forms.Button
        Me.lblOrphans = New System.Windows.Forms.Label
        Me.tbOrphans = New System.Windows.Forms.TrackBar
        Me.cmdUndo = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.tbConSeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.tbOrphans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(147, 305)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdDelete)
        Me.GroupBox1.Controls.Add(Me.lblConSeg)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.tbConSeg)
        Me.GroupBox1.Controls.Add(Me.lblSens)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tbSensitivity)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(235, 158)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Inactive Data"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(6, 120)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(121, 23)
        Me.cmdDelete.TabIndex = 14
        Me.cmdDelete.Text = "Delete Inactive Data"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'lblConSeg
        '
        Me.lblConSeg.BackColor = System.Drawing.Color.White
        Me.lblConSeg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConSeg.Location = New System.Drawing.Point(175, 83)
        Me.lblConSeg.Name = "lblConSeg"
        Me.lblConSeg.Size = New System.Drawing.Size(40, 20)
        Me.lblConSeg.TabIndex = 13
        Me.lblConSeg.Text = "15"
        Me.lblConSeg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Consecutive Segments"
        '
        'tbConSeg
        '
        Me.tbConSeg.LargeChange = 10
        Me.tbConSeg.Location = New System.Drawing.Point(5, 82)
        Me.tbConSeg.Maximum = 30
        Me.tbConSeg.Minimum = 1
        Me.tbConSeg.Name = "tbConSeg"
        Me.tbConSeg.Size = New System.Drawing.Size(164, 45)
        Me.tbConSeg.TabIndex = 1
        Me.tbConSeg.TickFrequency = 3
        Me.tbConSeg.Value = 15
        '
        'lblSens
        '
        Me.lblSens.BackColor = System.Drawing.Color.White
        Me.lblSens.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSens.Location = New System.Drawing.Point(175, 32)
        Me.lblSens.Name = "lblSens"
        Me.lblSens.Size = New System.Drawing.Size(40, 20)
        Me.lblSens.TabIndex = 10
        Me.lblSens.Text = "3.0"
        Me.lblSens.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Sensitivity"
        '
        'tbSensitivity
        '
        Me.tbSensitivity.LargeChange = 10
        Me.tbSensitivity.Location = New System.Drawing.Point(5, 31)
        Me.tbSensitivity.Maximum = 100
        Me.tbSensitivity.Minimum = 1
        Me.tbSensitivity.Name = "tbSensitivity"
        Me.tbSensitivity.Size = New System.Drawing.Size(164, 45)
        Me.tbSensitivity.TabIndex = 0
        Me.tbSensitivity.TickFrequency = 10
        Me.tbSensitivity.Value = 30
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblOrphCnt)
        Me.GroupBox2.Controls.Add(Me.cmdDeleteOrphans)
        Me.GroupBox2.Controls.Add(Me.lblOrphans)
        Me.GroupBox2.Controls.Add(Me.tbOrphans)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(235, 118)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Orphaned Data"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(58, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Orphan Size"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(172, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Orphans"
        '
        'lblOrphCnt
        '
        Me.lblOrphCnt.BackColor = System.Drawing.Color.White
        Me.lblOrphCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrphCnt.Location = New System.Drawing.Point(175, 81)
        Me.lblOrphCnt.Name = "lblOrphCnt"
        Me.lblOrphCnt.Size = New System.Drawing.Size(40, 20)
        Me.lblOrphCnt.TabIndex = 16
        Me.lblOrphCnt.Text = "1"
        Me.lblOrphCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdDeleteOrphans
        '
        Me.cmdDeleteOrphans.Location = New System.Drawing.Point(6, 78)
        Me.cmdDeleteOrphans.Name = "cmdDeleteOrphans"
        Me.cmdDeleteOrphans.Size = New System.Drawing.Size(119, 23)
        Me.cmdDeleteOrphans.TabIndex = 1
        Me.cmdDeleteOrphans.Text = "Delete Orphans"
        Me.cmdDeleteOrphans.UseVisualStyleBackColor = True
        '
        'lblOrphans
        '
        Me.lblOrphans.BackColor = System.Drawing.Color.White
        Me.lblOrphans.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrphans.Location = New System.Drawing.Point(175, 33)
        Me.lblOrphans.Name = "lblOrphans"
        Me.lblOrphans.Size = New System.Drawing.Size(40, 20)
        Me.lblOrphans.TabIndex = 11
        Me.lblOrphans.Text = "1"
        Me.lblOrphans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbOrphans
        '
        Me.tbOrphans.LargeChange = 10
        Me.tbOrphans.Location = New System.Drawing.Point(5, 32)
        Me.tbOrphans.Maximum = 250
        Me.tbOrphans.Minimum = 1
        Me.tbOrphans.Name = "tbOrphans"
        Me.tbOrphans.Size = New System.Drawing.Size(164, 45)
        Me.tbOrphans.TabIndex = 0
        Me.tbOrphans.TickFrequency = 10
        Me.tbOrphans.Value = 1
        '
        'cmdUndo
        '
        Me.cmdUndo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdUndo.Enabled = False
        Me.cmdUndo.Location = New System.Drawing.Point(17, 305)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(100, 23)
        Me.cmdUndo.TabIndex = 0
        Me.cmdUndo.Text = "Undo changes"
        Me.cmdUndo.UseVisualStyleBackColor = True
        '
        'frmDeleteInactiveData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(263, 351)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdUndo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDeleteInactiveData"
        Me.Text = "Delete Inactive Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.tbConSeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.tbOrphans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents lblConSeg As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents tbConSeg As System.Windows.Forms.TrackBar
    Private WithEvents lblSens As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents tbSensitivity As System.Windows.Forms.TrackBar
    Private WithEvents cmdDelete As System.Windows.Forms.Button
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents lblOrphans As System.Windows.Forms.Label
    Private WithEvents tbOrphans As System.Windows.Forms.TrackBar
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents cmdDeleteOrphans As System.Windows.Forms.Button
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents lblOrphCnt As System.Windows.Forms.Label
    Private WithEvents cmdUndo As System.Windows.Forms.Button
End Class
