<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDAT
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblFiles = New System.Windows.Forms.Label
        Me.lblRecs = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdFiles = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.ofdb = New System.Windows.Forms.OpenFileDialog
        Me.lblDate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Import NASA DAT Files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "UTC Date"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime.Location = New System.Drawing.Point(175, 65)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(84, 20)
        Me.lblTime.TabIndex = 5
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFiles
        '
        Me.lblFiles.BackColor = System.Drawing.Color.White
        Me.lblFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFiles.Location = New System.Drawing.Point(200, 99)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(59, 20)
        Me.lblFiles.TabIndex = 8
        Me.lblFiles.Text = "0"
        Me.lblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRecs
        '
        Me.lblRecs.BackColor = System.Drawing.Color.White
        Me.lblRecs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRecs.Location = New System.Drawing.Point(72, 99)
        Me.lblRecs.Name = "lblRecs"
        Me.lblRecs.Size = New System.Drawing.Size(63, 20)
        Me.lblRecs.TabIndex = 7
        Me.lblRecs.Text = "0"
        Me.lblRecs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Record"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(170, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "File"
        '
        'cmdFiles
        '
        Me.cmdFiles.Location = New System.Drawing.Point(30, 149)
        Me.cmdFiles.Name = "cmdFiles"
        Me.cmdFiles.Size = New System.Drawing.Size(104, 23)
        Me.cmdFiles.TabIndex = 10
        Me.cmdFiles.Text = "Select Files"
        Me.cmdFiles.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Enabled = False
        Me.cmdImport.Location = New System.Drawing.Point(155, 149)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(104, 23)
        Me.cmdImport.TabIndex = 11
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'ofdb
        '
        Me.ofdb.DefaultExt = "DAT"
        Me.ofdb.Filter = """CSV files|*.csv|All files|*.*"""
        Me.ofdb.Multiselect = True
        Me.ofdb.ReadOnlyChecked = True
        Me.ofdb.SupportMultiDottedExtensions = True
        Me.ofdb.Title = "Select all applicable .DAT files"
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(72, 66)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(84, 20)
        Me.lblDate.TabIndex = 12
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmImportDAT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 189)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdFiles)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblFiles)
        Me.Controls.Add(Me.lblRecs)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportDAT"
        Me.Text = "frmImportDAT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblTime As System.Windows.Forms.Label
    Private WithEvents lblFiles As System.Windows.Forms.Label
    Private WithEvents lblRecs As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents cmdFiles As System.Windows.Forms.Button
    Private WithEvents cmdImport As System.Windows.Forms.Button
    Private WithEvents ofdb As System.Windows.Forms.OpenFileDialog
    Private WithEvents lblDate As System.Windows.Forms.Label
End Class
