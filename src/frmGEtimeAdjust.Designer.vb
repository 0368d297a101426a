<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGEtimeAdjust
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
        Me.lblCamera = New System.Windows.Forms.Label
        Me.lblGPS = New System.Windows.Forms.Label
        Me.lblSeconds = New System.Windows.Forms.Label
        Me.dtpCamera = New System.Windows.Forms.DateTimePicker
        Me.dtpGPS = New System.Windows.Forms.DateTimePicker
        Me.nudSeconds = New System.Windows.Forms.NumericUpDown
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.nudSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCamera
        '
        Me.lblCamera.Location = New System.Drawing.Point(6, 16)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Size = New System.Drawing.Size(130, 16)
        Me.lblCamera.TabIndex = 0
        Me.lblCamera.Text = "Camera time"
        Me.lblCamera.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpCamera
        '
        Me.dtpCamera.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.dtpCamera.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCamera.Location = New System.Drawing.Point(142, 13)
        Me.dtpCamera.Name = "dtpCamera"
        Me.dtpCamera.ShowUpDown = True
        Me.dtpCamera.Size = New System.Drawing.Size(140, 20)
        Me.dtpCamera.TabIndex = 1
        '
        'lblGPS
        '
        Me.lblGPS.Location = New System.Drawing.Point(6, 44)
        Me.lblGPS.Name = "lblGPS"
        Me.lblGPS.Size = New System.Drawing.Size(130, 16)
        Me.lblGPS.TabIndex = 2
        Me.lblGPS.Text = "GPS time"
        Me.lblGPS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpGPS
        '
        Me.dtpGPS.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.dtpGPS.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGPS.Location = New System.Drawing.Point(142, 41)
        Me.dtpGPS.Name = "dtpGPS"
        Me.dtpGPS.ShowUpDown = True
        Me.dtpGPS.Size = New System.Drawing.Size(140, 20)
        Me.dtpGPS.TabIndex = 3
        '
        'lblSeconds
        '
        Me.lblSeconds.Location = New System.Drawing.Point(6, 72)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(130, 16)
        Me.lblSeconds.TabIndex = 4
        Me.lblSeconds.Text = "Camera - GPS (seconds)"
        Me.lblSeconds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudSeconds
        '
        Me.nudSeconds.Location = New System.Drawing.Point(142, 69)
        Me.nudSeconds.Maximum = New Decimal(New Integer() {31622400, 0, 0, 0})
        Me.nudSeconds.Minimum = New Decimal(New Integer() {31622400, 0, 0, -2147483648})
        Me.nudSeconds.Name = "nudSeconds"
        Me.nudSeconds.Size = New System.Drawing.Size(90, 20)
        Me.nudSeconds.TabIndex = 5
        Me.nudSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(48, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(168, 104)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'frmGEtimeAdjust
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(294, 139)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.nudSeconds)
        Me.Controls.Add(Me.lblSeconds)
        Me.Controls.Add(Me.dtpGPS)
        Me.Controls.Add(Me.lblGPS)
        Me.Controls.Add(Me.dtpCamera)
        Me.Controls.Add(Me.lblCamera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGEtimeAdjust"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Adjust camera time"
        CType(Me.nudSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblCamera As System.Windows.Forms.Label
    Private WithEvents lblGPS As System.Windows.Forms.Label
    Private WithEvents lblSeconds As System.Windows.Forms.Label
    Private WithEvents dtpCamera As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpGPS As System.Windows.Forms.DateTimePicker
    Private WithEvents nudSeconds As System.Windows.Forms.NumericUpDown
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
