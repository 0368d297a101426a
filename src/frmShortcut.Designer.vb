<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShortcut))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbHotKey = New System.Windows.Forms.CheckBox
        Me.lblChar = New System.Windows.Forms.Label
        Me.tbChar = New System.Windows.Forms.TextBox
        Me.rbAlt = New System.Windows.Forms.RadioButton
        Me.rbCtrl = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbNoIcon = New System.Windows.Forms.CheckBox
        Me.cbTrack = New System.Windows.Forms.CheckBox
        Me.cbBike = New System.Windows.Forms.CheckBox
        Me.cbSki = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cbViewer = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(323, 129)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(351, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Your ValreRa installation is almost finished"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbHotKey)
        Me.GroupBox1.Controls.Add(Me.lblChar)
        Me.GroupBox1.Controls.Add(Me.tbChar)
        Me.GroupBox1.Controls.Add(Me.rbAlt)
        Me.GroupBox1.Controls.Add(Me.rbCtrl)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 223)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(339, 95)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Now select an optional Hot-Key key sequence"
        '
        'cbHotKey
        '
        Me.cbHotKey.AutoSize = True
        Me.cbHotKey.Location = New System.Drawing.Point(26, 24)
        Me.cbHotKey.Name = "cbHotKey"
        Me.cbHotKey.Size = New System.Drawing.Size(100, 17)
        Me.cbHotKey.TabIndex = 15
        Me.cbHotKey.Text = "Enable Hot-Key"
        Me.cbHotKey.UseVisualStyleBackColor = True
        '
        'lblChar
        '
        Me.lblChar.AutoSize = True
        Me.lblChar.Enabled = False
        Me.lblChar.Location = New System.Drawing.Point(103, 47)
        Me.lblChar.Name = "lblChar"
        Me.lblChar.Size = New System.Drawing.Size(86, 13)
        Me.lblChar.TabIndex = 14
        Me.lblChar.Text = "Select Character"
        '
        'tbChar
        '
        Me.tbChar.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbChar.Enabled = False
        Me.tbChar.Location = New System.Drawing.Point(195, 42)
        Me.tbChar.MaxLength = 1
        Me.tbChar.Name = "tbChar"
        Me.tbChar.ShortcutsEnabled = False
        Me.tbChar.Size = New System.Drawing.Size(29, 20)
        Me.tbChar.TabIndex = 13
        Me.tbChar.Text = "G"
        Me.tbChar.WordWrap = False
        '
        'rbAlt
        '
        Me.rbAlt.AutoSize = True
        Me.rbAlt.Enabled = False
        Me.rbAlt.Location = New System.Drawing.Point(26, 68)
        Me.rbAlt.Name = "rbAlt"
        Me.rbAlt.Size = New System.Drawing.Size(37, 17)
        Me.rbAlt.TabIndex = 12
        Me.rbAlt.Text = "Alt"
        Me.rbAlt.UseVisualStyleBackColor = True
        '
        'rbCtrl
        '
        Me.rbCtrl.AutoSize = True
        Me.rbCtrl.Checked = True
        Me.rbCtrl.Enabled = False
        Me.rbCtrl.Location = New System.Drawing.Point(26, 45)
        Me.rbCtrl.Name = "rbCtrl"
        Me.rbCtrl.Size = New System.Drawing.Size(40, 17)
        Me.rbCtrl.TabIndex = 11
        Me.rbCtrl.TabStop = True
        Me.rbCtrl.Text = "Ctrl"
        Me.rbCtrl.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cbNoIcon)
        Me.GroupBox2.Controls.Add(Me.cbTrack)
        Me.GroupBox2.Controls.Add(Me.cbBike)
        Me.GroupBox2.Controls.Add(Me.cbSki)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 165)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(339, 46)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Icon"
        '
        'cbNoIcon
        '
        Me.cbNoIcon.AutoSize = True
        Me.cbNoIcon.Location = New System.Drawing.Point(264, 19)
        Me.cbNoIcon.Name = "cbNoIcon"
        Me.cbNoIcon.Size = New System.Drawing.Size(64, 17)
        Me.cbNoIcon.TabIndex = 6
        Me.cbNoIcon.Text = "No Icon"
        Me.cbNoIcon.UseVisualStyleBackColor = True
        '
        'cbTrack
        '
        Me.cbTrack.AutoSize = True
        Me.cbTrack.Location = New System.Drawing.Point(174, 19)
        Me.cbTrack.Name = "cbTrack"
        Me.cbTrack.Size = New System.Drawing.Size(87, 17)
        Me.cbTrack.TabIndex = 5
        Me.cbTrack.Text = "ValreRa-Track"
        Me.cbTrack.UseVisualStyleBackColor = True
        '
        'cbBike
        '
        Me.cbBike.AutoSize = True
        Me.cbBike.Location = New System.Drawing.Point(89, 19)
        Me.cbBike.Name = "cbBike"
        Me.cbBike.Size = New System.Drawing.Size(80, 17)
        Me.cbBike.TabIndex = 4
        Me.cbBike.Text = "ValreRa-Bike"
        Me.cbBike.UseVisualStyleBackColor = True
        '
        'cbSki
        '
        Me.cbSki.AutoSize = True
        Me.cbSki.Checked = True
        Me.cbSki.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSki.Location = New System.Drawing.Point(10, 19)
        Me.cbSki.Name = "cbSki"
        Me.cbSki.Size = New System.Drawing.Size(74, 17)
        Me.cbSki.TabIndex = 3
        Me.cbSki.Text = "ValreRa-Ski"
        Me.cbSki.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(16, 452)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(94, 26)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cbViewer)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 327)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(340, 115)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ValreRa Image Viewer"
        '
        'cbViewer
        '
        Me.cbViewer.AutoSize = True
        Me.cbViewer.Location = New System.Drawing.Point(26, 86)
        Me.cbViewer.Name = "cbViewer"
        Me.cbViewer.Size = New System.Drawing.Size(121, 17)
        Me.cbViewer.TabIndex = 0
        Me.cbViewer.Text = "Create desktop icon"
        Me.cbViewer.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(14, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(315, 65)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "A desktop icon can also be created to allow easy access to the ValreRa-GeoTagger. T" & _
            "ick the check box here. The program can also be accessed through the start menu"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(143, 452)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(82, 26)
        Me.cmdHelp.TabIndex = 15
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(257, 452)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(94, 26)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmShortcut
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmShortcut"
        Me.Text = "Create Desktop Shortcut"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cbHotKey As System.Windows.Forms.CheckBox
    Friend WithEvents lblChar As System.Windows.Forms.Label
    Private WithEvents tbChar As System.Windows.Forms.TextBox
    Private WithEvents rbAlt As System.Windows.Forms.RadioButton
    Private WithEvents rbCtrl As System.Windows.Forms.RadioButton
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents cbViewer As System.Windows.Forms.CheckBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents cmdHelp As System.Windows.Forms.Button
    Private WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Private WithEvents cbSki As System.Windows.Forms.CheckBox
    Private WithEvents cbNoIcon As System.Windows.Forms.CheckBox
    Private WithEvents cbTrack As System.Windows.Forms.CheckBox
    Private WithEvents cbBike As System.Windows.Forms.CheckBox
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
