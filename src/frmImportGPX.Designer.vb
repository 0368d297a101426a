<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportGPX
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
        Me.lblInRecCnt = New System.Windows.Forms.Label
        Me.lblInRecLbl = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ofdGPX = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'lblInRecCnt
        '
        Me.lblInRecCnt.BackColor = System.Drawing.Color.White
        Me.lblInRecCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInRecCnt.Enabled = False
        Me.lblInRecCnt.Location = New System.Drawing.Point(151, 48)
        Me.lblInRecCnt.Name = "lblInRecCnt"
        Me.lblInRecCnt.Size = New System.Drawing.Size(87, 15)
        Me.lblInRecCnt.TabIndex = 37
        Me.lblInRecCnt.Text = "0"
        Me.lblInRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInRecLbl
        '
        Me.lblInRecLbl.AutoSize = True
        Me.lblInRecLbl.Enabled = False
        Me.lblInRecLbl.Location = New System.Drawing.Point(34, 49)
        Me.lblInRecLbl.Name = "lblInRecLbl"
        Me.lblInRecLbl.Size = New System.Drawing.Size(105, 13)
        Me.lblInRecLbl.TabIndex = 36
        Me.lblInRecLbl.Text = "Record/Block Count"
        Me.lblInRecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(172, 79)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(87, 26)
        Me.cmdExit.TabIndex = 35
        Me.cmdExit.Text = "Close"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(21, 79)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(87, 26)
        Me.cmdImport.TabIndex = 34
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 21)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Import GPX File"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ofdGPX
        '
        Me.ofdGPX.DefaultExt = "gpx"
        Me.ofdGPX.Filter = "GPX Files|*.gpx|All Files|*.*"
        '
        'frmImportGPX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(278, 119)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInRecCnt)
        Me.Controls.Add(Me.lblInRecLbl)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmImportGPX"
        Me.Text = "frmImportGPX"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblInRecCnt As System.Windows.Forms.Label
    Private WithEvents lblInRecLbl As System.Windows.Forms.Label
    Private WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents ofdGPX As System.Windows.Forms.OpenFileDialog
End Class
