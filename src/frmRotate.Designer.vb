<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRotate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRotate))
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbRotate = New System.Windows.Forms.TrackBar
        Me.cmdClose = New System.Windows.Forms.Button
        Me.txtAngle = New System.Windows.Forms.TextBox
        Me.cmdApply = New System.Windows.Forms.Button
        CType(Me.tbRotate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(211, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Angle"
        '
        'tbRotate
        '
        Me.tbRotate.LargeChange = 10
        Me.tbRotate.Location = New System.Drawing.Point(12, 12)
        Me.tbRotate.Maximum = 360
        Me.tbRotate.Name = "tbRotate"
        Me.tbRotate.Size = New System.Drawing.Size(185, 45)
        Me.tbRotate.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 73)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(185, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(211, 37)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(50, 20)
        Me.txtAngle.TabIndex = 1
        Me.txtAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdApply
        '
        Me.cmdApply.Enabled = False
        Me.cmdApply.Location = New System.Drawing.Point(211, 73)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(50, 22)
        Me.cmdApply.TabIndex = 2
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'frmRotate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(295, 107)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.txtAngle)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbRotate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRotate"
        Me.Text = "Route Rotate"
        CType(Me.tbRotate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents tbRotate As System.Windows.Forms.TrackBar
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
End Class
