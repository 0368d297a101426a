<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColourPicker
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
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblUpDirect = New System.Windows.Forms.Label
        Me.lblDownDirect = New System.Windows.Forms.Label
        Me.lblFlatDirect = New System.Windows.Forms.Label
        Me.lblFlatGoogle = New System.Windows.Forms.Label
        Me.lblDownGoogle = New System.Windows.Forms.Label
        Me.lblUpGoogle = New System.Windows.Forms.Label
        Me.cdPicker = New System.Windows.Forms.ColorDialog
        Me.cmdReset = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudDirect = New System.Windows.Forms.NumericUpDown
        Me.nudGoogle = New System.Windows.Forms.NumericUpDown
        CType(Me.nudDirect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGoogle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(21, 213)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 22)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(239, 213)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(87, 22)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Trace"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Direct Draw"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(223, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Google Draw"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Up"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Down"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Flat"
        '
        'lblUpDirect
        '
        Me.lblUpDirect.BackColor = System.Drawing.Color.Red
        Me.lblUpDirect.Location = New System.Drawing.Point(124, 71)
        Me.lblUpDirect.Name = "lblUpDirect"
        Me.lblUpDirect.Size = New System.Drawing.Size(57, 16)
        Me.lblUpDirect.TabIndex = 8
        '
        'lblDownDirect
        '
        Me.lblDownDirect.BackColor = System.Drawing.Color.Lime
        Me.lblDownDirect.Location = New System.Drawing.Point(124, 100)
        Me.lblDownDirect.Name = "lblDownDirect"
        Me.lblDownDirect.Size = New System.Drawing.Size(57, 16)
        Me.lblDownDirect.TabIndex = 9
        '
        'lblFlatDirect
        '
        Me.lblFlatDirect.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFlatDirect.Location = New System.Drawing.Point(124, 129)
        Me.lblFlatDirect.Name = "lblFlatDirect"
        Me.lblFlatDirect.Size = New System.Drawing.Size(57, 16)
        Me.lblFlatDirect.TabIndex = 10
        '
        'lblFlatGoogle
        '
        Me.lblFlatGoogle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFlatGoogle.Location = New System.Drawing.Point(223, 129)
        Me.lblFlatGoogle.Name = "lblFlatGoogle"
        Me.lblFlatGoogle.Size = New System.Drawing.Size(57, 16)
        Me.lblFlatGoogle.TabIndex = 13
        '
        'lblDownGoogle
        '
        Me.lblDownGoogle.BackColor = System.Drawing.Color.Lime
        Me.lblDownGoogle.Location = New System.Drawing.Point(223, 100)
        Me.lblDownGoogle.Name = "lblDownGoogle"
        Me.lblDownGoogle.Size = New System.Drawing.Size(57, 16)
        Me.lblDownGoogle.TabIndex = 12
        '
        'lblUpGoogle
        '
        Me.lblUpGoogle.BackColor = System.Drawing.Color.Red
        Me.lblUpGoogle.Location = New System.Drawing.Point(223, 71)
        Me.lblUpGoogle.Name = "lblUpGoogle"
        Me.lblUpGoogle.Size = New System.Drawing.Size(57, 16)
        Me.lblUpGoogle.TabIndex = 11
        '
        'cdPicker
        '
        Me.cdPicker.SolidColorOnly = True
        '
        'cmdReset
        '
        Me.cmdReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReset.Location = New System.Drawing.Point(129, 213)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(87, 22)
        Me.cmdReset.TabIndex = 14
        Me.cmdReset.Text = "Reset Defaults"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(36, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Line Width"
        '
        'nudDirect
        '
        Me.nudDirect.Location = New System.Drawing.Point(125, 163)
        Me.nudDirect.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudDirect.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDirect.Name = "nudDirect"
        Me.nudDirect.Size = New System.Drawing.Size(55, 20)
        Me.nudDirect.TabIndex = 16
        Me.nudDirect.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudGoogle
        '
        Me.nudGoogle.Location = New System.Drawing.Point(225, 163)
        Me.nudGoogle.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudGoogle.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGoogle.Name = "nudGoogle"
        Me.nudGoogle.Size = New System.Drawing.Size(55, 20)
        Me.nudGoogle.TabIndex = 17
        Me.nudGoogle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmColourPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(342, 257)
        Me.ControlBox = False
        Me.Controls.Add(Me.nudGoogle)
        Me.Controls.Add(Me.nudDirect)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblFlatGoogle)
        Me.Controls.Add(Me.lblDownGoogle)
        Me.Controls.Add(Me.lblUpGoogle)
        Me.Controls.Add(Me.lblFlatDirect)
        Me.Controls.Add(Me.lblDownDirect)
        Me.Controls.Add(Me.lblUpDirect)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmColourPicker"
        Me.Text = "Trace Colour Picker"
        CType(Me.nudDirect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGoogle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblUpDirect As System.Windows.Forms.Label
    Private WithEvents lblDownDirect As System.Windows.Forms.Label
    Private WithEvents lblFlatDirect As System.Windows.Forms.Label
    Private WithEvents lblFlatGoogle As System.Windows.Forms.Label
    Private WithEvents lblDownGoogle As System.Windows.Forms.Label
    Private WithEvents lblUpGoogle As System.Windows.Forms.Label
    Private WithEvents cdPicker As System.Windows.Forms.ColorDialog
    Private WithEvents cmdReset As System.Windows.Forms.Button
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents nudDirect As System.Windows.Forms.NumericUpDown
    Private WithEvents nudGoogle As System.Windows.Forms.NumericUpDown
End Class
