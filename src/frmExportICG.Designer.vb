<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportICG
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
        Me.lblPilot = New System.Windows.Forms.Label
        Me.txtPilot = New System.Windows.Forms.TextBox
        Me.lblGliderType = New System.Windows.Forms.Label
        Me.txtGliderType = New System.Windows.Forms.TextBox
        Me.lblGliderID = New System.Windows.Forms.Label
        Me.txtGliderID = New System.Windows.Forms.TextBox
        Me.lblCompID = New System.Windows.Forms.Label
        Me.txtCompID = New System.Windows.Forms.TextBox
        Me.lblCompClass = New System.Windows.Forms.Label
        Me.txtCompClass = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPilot
        '
        Me.lblPilot.AutoSize = True
        Me.lblPilot.Location = New System.Drawing.Point(12, 18)
        Me.lblPilot.Name = "lblPilot"
        Me.lblPilot.Size = New System.Drawing.Size(100, 13)
        Me.lblPilot.TabIndex = 0
        Me.lblPilot.Text = "Pilot"
        '
        'txtPilot
        '
        Me.txtPilot.Location = New System.Drawing.Point(120, 15)
        Me.txtPilot.Name = "txtPilot"
        Me.txtPilot.Size = New System.Drawing.Size(180, 20)
        Me.txtPilot.TabIndex = 1
        '
        'lblGliderType
        '
        Me.lblGliderType.AutoSize = True
        Me.lblGliderType.Location = New System.Drawing.Point(12, 44)
        Me.lblGliderType.Name = "lblGliderType"
        Me.lblGliderType.Size = New System.Drawing.Size(100, 13)
        Me.lblGliderType.TabIndex = 2
        Me.lblGliderType.Text = "Glider type"
        '
        'txtGliderType
        '
        Me.txtGliderType.Location = New System.Drawing.Point(120, 41)
        Me.txtGliderType.Name = "txtGliderType"
        Me.txtGliderType.Size = New System.Drawing.Size(180, 20)
        Me.txtGliderType.TabIndex = 3
        '
        'lblGliderID
        '
        Me.lblGliderID.AutoSize = True
        Me.lblGliderID.Location = New System.Drawing.Point(12, 70)
        Me.lblGliderID.Name = "lblGliderID"
        Me.lblGliderID.Size = New System.Drawing.Size(100, 13)
        Me.lblGliderID.TabIndex = 4
        Me.lblGliderID.Text = "Glider ID"
        '
        'txtGliderID
        '
        Me.txtGliderID.Location = New System.Drawing.Point(120, 67)
        Me.txtGliderID.Name = "txtGliderID"
        Me.txtGliderID.Size = New System.Drawing.Size(180, 20)
        Me.txtGliderID.TabIndex = 5
        '
        'lblCompID
        '
        Me.lblCompID.AutoSize = True
        Me.lblCompID.Location = New System.Drawing.Point(12, 96)
        Me.lblCompID.Name = "lblCompID"
        Me.lblCompID.Size = New System.Drawing.Size(100, 13)
        Me.lblCompID.TabIndex = 6
        Me.lblCompID.Text = "Competition ID"
        '
        'txtCompID
        '
        Me.txtCompID.Location = New System.Drawing.Point(120, 93)
        Me.txtCompID.Name = "txtCompID"
        Me.txtCompID.Size = New System.Drawing.Size(180, 20)
        Me.txtCompID.TabIndex = 7
        '
        'lblCompClass
        '
        Me.lblCompClass.AutoSize = True
        Me.lblCompClass.Location = New System.Drawing.Point(12, 122)
        Me.lblCompClass.Name = "lblCompClass"
        Me.lblCompClass.Size = New System.Drawing.Size(100, 13)
        Me.lblCompClass.TabIndex = 8
        Me.lblCompClass.Text = "Competition class"
        '
        'txtCompClass
        '
        Me.txtCompClass.Location = New System.Drawing.Point(120, 119)
        Me.txtCompClass.Name = "txtCompClass"
        Me.txtCompClass.Size = New System.Drawing.Size(180, 20)
        Me.txtCompClass.TabIndex = 9
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(144, 148)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save..."
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(225, 148)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmExportICG
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(314, 183)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtPilot)
        Me.Controls.Add(Me.lblPilot)
        Me.Controls.Add(Me.txtGliderType)
        Me.Controls.Add(Me.lblGliderType)
        Me.Controls.Add(Me.txtGliderID)
        Me.Controls.Add(Me.lblGliderID)
        Me.Controls.Add(Me.txtCompID)
        Me.Controls.Add(Me.lblCompID)
        Me.Controls.Add(Me.txtCompClass)
        Me.Controls.Add(Me.lblCompClass)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportICG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export IGC file"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblPilot As System.Windows.Forms.Label
    Friend WithEvents txtPilot As System.Windows.Forms.TextBox
    Private WithEvents lblGliderType As System.Windows.Forms.Label
    Friend WithEvents txtGliderType As System.Windows.Forms.TextBox
    Private WithEvents lblGliderID As System.Windows.Forms.Label
    Friend WithEvents txtGliderID As System.Windows.Forms.TextBox
    Private WithEvents lblCompID As System.Windows.Forms.Label
    Friend WithEvents txtCompID As System.Windows.Forms.TextBox
    Private WithEvents lblCompClass As System.Windows.Forms.Label
    Friend WithEvents txtCompClass As System.Windows.Forms.TextBox
    Private WithEvents cmdSave As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
