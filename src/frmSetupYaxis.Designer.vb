<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupYaxis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupYaxis))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYaxisTop = New System.Windows.Forms.TextBox
        Me.cbYaxis = New System.Windows.Forms.CheckBox
        Me.txtYaxisBottom = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblTopUnits = New System.Windows.Forms.Label
        Me.lblBottomUnits = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Y axis top"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYaxisTop
        '
        Me.txtYaxisTop.Location = New System.Drawing.Point(87, 14)
        Me.txtYaxisTop.Name = "txtYaxisTop"
        Me.txtYaxisTop.Size = New System.Drawing.Size(65, 20)
        Me.txtYaxisTop.TabIndex = 0
        Me.txtYaxisTop.WordWrap = False
        '
        'cbYaxis
        '
        Me.cbYaxis.AutoSize = True
        Me.cbYaxis.Location = New System.Drawing.Point(194, 17)
        Me.cbYaxis.Name = "cbYaxis"
        Me.cbYaxis.Size = New System.Drawing.Size(59, 17)
        Me.cbYaxis.TabIndex = 2
        Me.cbYaxis.Text = "Enable"
        Me.cbYaxis.UseVisualStyleBackColor = True
        '
        'txtYaxisBottom
        '
        Me.txtYaxisBottom.Location = New System.Drawing.Point(87, 40)
        Me.txtYaxisBottom.Name = "txtYaxisBottom"
        Me.txtYaxisBottom.Size = New System.Drawing.Size(65, 20)
        Me.txtYaxisBottom.TabIndex = 1
        Me.txtYaxisBottom.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Y axis bottom"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(14, 75)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(263, 22)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblTopUnits
        '
        Me.lblTopUnits.AutoSize = True
        Me.lblTopUnits.Location = New System.Drawing.Point(151, 17)
        Me.lblTopUnits.Name = "lblTopUnits"
        Me.lblTopUnits.Size = New System.Drawing.Size(18, 13)
        Me.lblTopUnits.TabIndex = 4
        Me.lblTopUnits.Text = " m"
        Me.lblTopUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBottomUnits
        '
        Me.lblBottomUnits.AutoSize = True
        Me.lblBottomUnits.Location = New System.Drawing.Point(151, 43)
        Me.lblBottomUnits.Name = "lblBottomUnits"
        Me.lblBottomUnits.Size = New System.Drawing.Size(18, 13)
        Me.lblBottomUnits.TabIndex = 5
        Me.lblBottomUnits.Text = " m"
        Me.lblBottomUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSetupYaxis
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(292, 111)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtYaxisBottom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbYaxis)
        Me.Controls.Add(Me.txtYaxisTop)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBottomUnits)
        Me.Controls.Add(Me.lblTopUnits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupYaxis"
        Me.Text = "Setup Y axis Limits"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents txtYaxisTop As System.Windows.Forms.TextBox
    Private WithEvents cbYaxis As System.Windows.Forms.CheckBox
    Private WithEvents txtYaxisBottom As System.Windows.Forms.TextBox
    Friend WithEvents lblTopUnits As System.Windows.Forms.Label
    Friend WithEvents lblBottomUnits As System.Windows.Forms.Label

End Class
