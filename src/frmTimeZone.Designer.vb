<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeZone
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudHours = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPC = New System.Windows.Forms.Label
        Me.cmdPC = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Times are logged in GMT. Enter the hours to add to show them in local time."
        '
        'nudHours
        '
        Me.nudHours.DecimalPlaces = 2
        Me.nudHours.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudHours.Location = New System.Drawing.Point(15, 45)
        Me.nudHours.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nudHours.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nudHours.Name = "nudHours"
        Me.nudHours.Size = New System.Drawing.Size(60, 20)
        Me.nudHours.TabIndex = 1
        Me.nudHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "hours"
        '
        'lblPC
        '
        Me.lblPC.AutoSize = True
        Me.lblPC.Location = New System.Drawing.Point(12, 78)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.Size = New System.Drawing.Size(100, 13)
        Me.lblPC.TabIndex = 3
        Me.lblPC.Text = "This computer"
        '
        'cmdPC
        '
        Me.cmdPC.Location = New System.Drawing.Point(172, 73)
        Me.cmdPC.Name = "cmdPC"
        Me.cmdPC.Size = New System.Drawing.Size(100, 23)
        Me.cmdPC.TabIndex = 4
        Me.cmdPC.Text = "Use this zone"
        Me.cmdPC.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(116, 110)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(197, 110)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmTimeZone
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(284, 145)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdPC)
        Me.Controls.Add(Me.lblPC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudHours)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeZone"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Time Zone"
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents lblPC As System.Windows.Forms.Label
    Private WithEvents cmdPC As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
