<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportBinFile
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
        Me.lblAborting = New System.Windows.Forms.Label
        Me.cbTimeZone = New System.Windows.Forms.ComboBox
        Me.lblRunTime = New System.Windows.Forms.Label
        Me.lblRT = New System.Windows.Forms.Label
        Me.lblInRecCnt = New System.Windows.Forms.Label
        Me.lblInRecLbl = New System.Windows.Forms.Label
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ogdBinImport = New System.Windows.Forms.OpenFileDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblAborting
        '
        Me.lblAborting.Location = New System.Drawing.Point(224, 49)
        Me.lblAborting.Name = "lblAborting"
        Me.lblAborting.Size = New System.Drawing.Size(88, 31)
        Me.lblAborting.TabIndex = 23
        Me.lblAborting.Text = "Aborting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please wait"
        Me.lblAborting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAborting.Visible = False
        '
        'cbTimeZone
        '
        Me.cbTimeZone.Items.AddRange(New Object() {"GMT -12 Hrs", "GMT -11 Hrs", "GMT -10 Hrs", "GMT -9 Hrs", "GMT -8 Hrs", "GMT -7 Hrs", "GMT -6 Hrs", "GMT -5 Hrs", "GMT -4 Hrs", "GMT -3 Hrs", "GMT -2 Hrs", "GMT -1 Hrs", "GMT", "GMT +1 Hrs", "GMT +2 Hrs", "GMT +3 Hrs", "GMT +4 Hrs", "GMT +5 Hrs", "GMT +6 Hrs", "GMT +7 Hrs", "GMT +8 Hrs", "GMT +9 Hrs", "GMT +10 Hrs", "GMT +11 Hrs", "GMT +12 Hrs"})
        Me.cbTimeZone.Location = New System.Drawing.Point(123, 12)
        Me.cbTimeZone.Name = "cbTimeZone"
        Me.cbTimeZone.Size = New System.Drawing.Size(87, 21)
        Me.cbTimeZone.TabIndex = 15
        '
        'lblRunTime
        '
        Me.lblRunTime.BackColor = System.Drawing.Color.White
        Me.lblRunTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRunTime.Location = New System.Drawing.Point(123, 66)
        Me.lblRunTime.Name = "lblRunTime"
        Me.lblRunTime.Size = New System.Drawing.Size(87, 15)
        Me.lblRunTime.TabIndex = 22
        Me.lblRunTime.Text = "3.6 Secs"
        Me.lblRunTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRunTime.Visible = False
        '
        'lblRT
        '
        Me.lblRT.AutoSize = True
        Me.lblRT.Location = New System.Drawing.Point(67, 67)
        Me.lblRT.Name = "lblRT"
        Me.lblRT.Size = New System.Drawing.Size(50, 13)
        Me.lblRT.TabIndex = 20
        Me.lblRT.Text = "RunTime"
        Me.lblRT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRT.Visible = False
        '
        'lblInRecCnt
        '
        Me.lblInRecCnt.BackColor = System.Drawing.Color.White
        Me.lblInRecCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInRecCnt.Location = New System.Drawing.Point(123, 42)
        Me.lblInRecCnt.Name = "lblInRecCnt"
        Me.lblInRecCnt.Size = New System.Drawing.Size(87, 15)
        Me.lblInRecCnt.TabIndex = 21
        Me.lblInRecCnt.Text = "498"
        Me.lblInRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblInRecCnt.Visible = False
        '
        'lblInRecLbl
        '
        Me.lblInRecLbl.AutoSize = True
        Me.lblInRecLbl.Location = New System.Drawing.Point(12, 43)
        Me.lblInRecLbl.Name = "lblInRecLbl"
        Me.lblInRecLbl.Size = New System.Drawing.Size(105, 13)
        Me.lblInRecLbl.TabIndex = 19
        Me.lblInRecLbl.Text = "Record/Block Count"
        Me.lblInRecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblInRecLbl.Visible = False
        '
        'cmdImport
        '
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdImport.Location = New System.Drawing.Point(11, 91)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(140, 26)
        Me.cmdImport.TabIndex = 16
        Me.cmdImport.Text = "Start Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.Location = New System.Drawing.Point(172, 91)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(140, 26)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'ogdBinImport
        '
        Me.ogdBinImport.AddExtension = False
        Me.ogdBinImport.DefaultExt = "hex"
        Me.ogdBinImport.FileName = "binary_dump.hex"
        Me.ogdBinImport.Filter = "HEX files|*.hex|All files|*.*"
        Me.ogdBinImport.Title = "Select Binary Dump HEX File"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Set Time Zone"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmImportBinFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(319, 132)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAborting)
        Me.Controls.Add(Me.cbTimeZone)
        Me.Controls.Add(Me.lblRunTime)
        Me.Controls.Add(Me.lblRT)
        Me.Controls.Add(Me.lblInRecCnt)
        Me.Controls.Add(Me.lblInRecLbl)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImportBinFile"
        Me.Text = "Import Binary Dump File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblAborting As System.Windows.Forms.Label
    Private WithEvents cbTimeZone As System.Windows.Forms.ComboBox
    Private WithEvents lblRunTime As System.Windows.Forms.Label
    Private WithEvents lblRT As System.Windows.Forms.Label
    Private WithEvents lblInRecCnt As System.Windows.Forms.Label
    Private WithEvents lblInRecLbl As System.Windows.Forms.Label
    Private WithEvents cmdImport As System.Windows.Forms.Button
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents ogdBinImport As System.Windows.Forms.OpenFileDialog
    Private WithEvents Label2 As System.Windows.Forms.Label
End Class
