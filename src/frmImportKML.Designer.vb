<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportKML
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportKML))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbRate = New System.Windows.Forms.ComboBox
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.lblInRecCnt = New System.Windows.Forms.Label
        Me.lblInRecLbl = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 37)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select update rate (1,2 seconds etc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click ""Import"" to select file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Import KML File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select Update Rate"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbRate
        '
        Me.cbRate.FormattingEnabled = True
        Me.cbRate.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cbRate.Location = New System.Drawing.Point(128, 75)
        Me.cbRate.Name = "cbRate"
        Me.cbRate.Size = New System.Drawing.Size(108, 21)
        Me.cbRate.TabIndex = 0
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(19, 196)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(87, 26)
        Me.cmdImport.TabIndex = 2
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(170, 196)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(87, 26)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "Close"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTime)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 49)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Start Time/Date"
        '
        'dtpTime
        '
        Me.dtpTime.CustomFormat = "HH:mm"
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTime.Location = New System.Drawing.Point(126, 19)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(87, 20)
        Me.dtpTime.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(12, 19)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(87, 20)
        Me.dtpDate.TabIndex = 0
        '
        'ofd
        '
        Me.ofd.Filter = "KML Files|*.kml|All Files|*.*"
        Me.ofd.SupportMultiDottedExtensions = True
        Me.ofd.Title = "Select KML File to Impoort"
        '
        'lblInRecCnt
        '
        Me.lblInRecCnt.BackColor = System.Drawing.Color.White
        Me.lblInRecCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInRecCnt.Enabled = False
        Me.lblInRecCnt.Location = New System.Drawing.Point(149, 165)
        Me.lblInRecCnt.Name = "lblInRecCnt"
        Me.lblInRecCnt.Size = New System.Drawing.Size(87, 15)
        Me.lblInRecCnt.TabIndex = 23
        Me.lblInRecCnt.Text = "0"
        Me.lblInRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInRecLbl
        '
        Me.lblInRecLbl.AutoSize = True
        Me.lblInRecLbl.Enabled = False
        Me.lblInRecLbl.Location = New System.Drawing.Point(32, 166)
        Me.lblInRecLbl.Name = "lblInRecLbl"
        Me.lblInRecLbl.Size = New System.Drawing.Size(105, 13)
        Me.lblInRecLbl.TabIndex = 22
        Me.lblInRecLbl.Text = "Record/Block Count"
        Me.lblInRecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmImportKML
        '
        Me.AcceptButton = Me.cmdImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(292, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInRecCnt)
        Me.Controls.Add(Me.lblInRecLbl)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cbRate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportKML"
        Me.Text = "Import KML File"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbRate As System.Windows.Forms.ComboBox
    Private WithEvents cmdExit As System.Windows.Forms.Button
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Private WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Private WithEvents lblInRecCnt As System.Windows.Forms.Label
    Private WithEvents lblInRecLbl As System.Windows.Forms.Label
    Private WithEvents cmdImport As System.Windows.Forms.Button
End Class
