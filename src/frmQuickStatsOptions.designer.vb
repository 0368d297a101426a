<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickStatsOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuickStatsOptions))
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.nudDecimals = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(349, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select from the list below items to be displayed"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(22, 44)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Tag = "1"
        Me.CheckBox1.Text = "Name"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(22, 67)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(71, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Tag = "2"
        Me.CheckBox2.Text = "File name"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(22, 113)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Tag = "4"
        Me.CheckBox3.Text = "Location"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(22, 136)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(49, 17)
        Me.CheckBox4.TabIndex = 4
        Me.CheckBox4.Tag = "8"
        Me.CheckBox4.Text = "Date"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(22, 159)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox5.TabIndex = 5
        Me.CheckBox5.Tag = "16"
        Me.CheckBox5.Text = "Weather"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(22, 182)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(97, 17)
        Me.CheckBox6.TabIndex = 6
        Me.CheckBox6.Tag = "32"
        Me.CheckBox6.Text = "Vertical Ascent"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(22, 205)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(104, 17)
        Me.CheckBox7.TabIndex = 7
        Me.CheckBox7.Tag = "64"
        Me.CheckBox7.Text = "Vertical Descent"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(22, 228)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox8.TabIndex = 8
        Me.CheckBox8.Tag = "128"
        Me.CheckBox8.Text = "Total Distance"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(200, 44)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox9.TabIndex = 14
        Me.CheckBox9.Tag = "256"
        Me.CheckBox9.Text = "Up Distance"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(200, 67)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox10.TabIndex = 15
        Me.CheckBox10.Tag = "512"
        Me.CheckBox10.Text = "Down Distance"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(200, 90)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(97, 17)
        Me.CheckBox11.TabIndex = 16
        Me.CheckBox11.Tag = "1024"
        Me.CheckBox11.Text = "Level Distance"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(200, 113)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox12.TabIndex = 17
        Me.CheckBox12.Tag = "2048"
        Me.CheckBox12.Text = "Average Speed"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(200, 134)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox13.TabIndex = 18
        Me.CheckBox13.Tag = "4096"
        Me.CheckBox13.Text = "Downhill ski speed"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(200, 157)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox14.TabIndex = 19
        Me.CheckBox14.Tag = "8192"
        Me.CheckBox14.Text = "Maximum speed"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(200, 180)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox15.TabIndex = 20
        Me.CheckBox15.Tag = "16384"
        Me.CheckBox15.Text = "Duration"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(22, 251)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(45, 17)
        Me.CheckBox16.TabIndex = 9
        Me.CheckBox16.Tag = "32768"
        Me.CheckBox16.Text = "Lifts"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(40, 390)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 21)
        Me.cmdOK.TabIndex = 28
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(218, 390)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 21)
        Me.cmdCancel.TabIndex = 29
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(22, 321)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox17.TabIndex = 24
        Me.CheckBox17.Tag = "65536"
        Me.CheckBox17.Text = "Lateral G Force"
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(200, 321)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(128, 17)
        Me.CheckBox18.TabIndex = 25
        Me.CheckBox18.Tag = "131072"
        Me.CheckBox18.Text = "Accelleration G Force"
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(22, 346)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(135, 17)
        Me.CheckBox19.TabIndex = 26
        Me.CheckBox19.Tag = "262144"
        Me.CheckBox19.Text = "Deccelleration G Force"
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'nudDecimals
        '
        Me.nudDecimals.Location = New System.Drawing.Point(200, 344)
        Me.nudDecimals.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudDecimals.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDecimals.Name = "nudDecimals"
        Me.nudDecimals.Size = New System.Drawing.Size(33, 20)
        Me.nudDecimals.TabIndex = 27
        Me.nudDecimals.Tag = "0"
        Me.nudDecimals.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Distance resolution"
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(22, 90)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox20.TabIndex = 2
        Me.CheckBox20.Tag = "&H80000"
        Me.CheckBox20.Text = "Serial Number"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(200, 205)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox21.TabIndex = 21
        Me.CheckBox21.Tag = "&H100000"
        Me.CheckBox21.Text = "Down Time"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(200, 228)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox22.TabIndex = 22
        Me.CheckBox22.Tag = "&H200000"
        Me.CheckBox22.Text = "Up Time"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(200, 251)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox23.TabIndex = 23
        Me.CheckBox23.Tag = "&H400000"
        Me.CheckBox23.Text = "Flat Time"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(22, 274)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox24.TabIndex = 10
        Me.CheckBox24.Tag = "&H800000"
        Me.CheckBox24.Text = "User defined column 1"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Location = New System.Drawing.Point(200, 274)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox25.TabIndex = 11
        Me.CheckBox25.Tag = "&H1000000"
        Me.CheckBox25.Text = "User defined column 2"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Location = New System.Drawing.Point(22, 297)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox26.TabIndex = 12
        Me.CheckBox26.Tag = "&H2000000"
        Me.CheckBox26.Text = "User defined column 3"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Location = New System.Drawing.Point(200, 297)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox27.TabIndex = 13
        Me.CheckBox27.Tag = "&H4000000"
        Me.CheckBox27.Text = "User defined column 4"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'frmQuickStatsOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(374, 426)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudDecimals)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuickStatsOptions"
        Me.Text = "Quick Stats Options"
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Private WithEvents nudDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Private WithEvents CheckBox27 As System.Windows.Forms.CheckBox
End Class
