<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoogleGranularity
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGranularity = New System.Windows.Forms.TextBox
        Me.lblPoints = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAltit = New System.Windows.Forms.TextBox
        Me.gbPlace = New System.Windows.Forms.GroupBox
        Me.rbOnGround = New System.Windows.Forms.RadioButton
        Me.rbInAir = New System.Windows.Forms.RadioButton
        Me.gbType = New System.Windows.Forms.GroupBox
        Me.rbRoute = New System.Windows.Forms.RadioButton
        Me.rbSmart = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.gbPlace.SuspendLayout()
        Me.gbType.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Granularity (records/point)"
        '
        'txtGranularity
        '
        Me.txtGranularity.Location = New System.Drawing.Point(160, 12)
        Me.txtGranularity.Name = "txtGranularity"
        Me.txtGranularity.Size = New System.Drawing.Size(50, 20)
        Me.txtGranularity.TabIndex = 1
        Me.txtGranularity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPoints
        '
        Me.lblPoints.AutoSize = True
        Me.lblPoints.Location = New System.Drawing.Point(216, 15)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.Size = New System.Drawing.Size(0, 13)
        Me.lblPoints.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Altitude adjustment (m)"
        '
        'txtAltit
        '
        Me.txtAltit.Location = New System.Drawing.Point(160, 38)
        Me.txtAltit.Name = "txtAltit"
        Me.txtAltit.Size = New System.Drawing.Size(50, 20)
        Me.txtAltit.TabIndex = 4
        Me.txtAltit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gbPlace
        '
        Me.gbPlace.Controls.Add(Me.rbOnGround)
        Me.gbPlace.Controls.Add(Me.rbInAir)
        Me.gbPlace.Location = New System.Drawing.Point(12, 66)
        Me.gbPlace.Name = "gbPlace"
        Me.gbPlace.Size = New System.Drawing.Size(140, 68)
        Me.gbPlace.TabIndex = 5
        Me.gbPlace.TabStop = False
        Me.gbPlace.Text = "Route"
        '
        'rbOnGround
        '
        Me.rbOnGround.AutoSize = True
        Me.rbOnGround.Location = New System.Drawing.Point(10, 19)
        Me.rbOnGround.Name = "rbOnGround"
        Me.rbOnGround.Size = New System.Drawing.Size(90, 17)
        Me.rbOnGround.TabIndex = 0
        Me.rbOnGround.Text = "On the ground"
        Me.rbOnGround.UseVisualStyleBackColor = True
        '
        'rbInAir
        '
        Me.rbInAir.AutoSize = True
        Me.rbInAir.Location = New System.Drawing.Point(10, 42)
        Me.rbInAir.Name = "rbInAir"
        Me.rbInAir.Size = New System.Drawing.Size(70, 17)
        Me.rbInAir.TabIndex = 1
        Me.rbInAir.Text = "In the air"
        Me.rbInAir.UseVisualStyleBackColor = True
        '
        'gbType
        '
        Me.gbType.Controls.Add(Me.rbRoute)
        Me.gbType.Controls.Add(Me.rbSmart)
        Me.gbType.Location = New System.Drawing.Point(160, 66)
        Me.gbType.Name = "gbType"
        Me.gbType.Size = New System.Drawing.Size(140, 68)
        Me.gbType.TabIndex = 6
        Me.gbType.TabStop = False
        Me.gbType.Text = "Output"
        '
        'rbRoute
        '
        Me.rbRoute.AutoSize = True
        Me.rbRoute.Location = New System.Drawing.Point(10, 19)
        Me.rbRoute.Name = "rbRoute"
        Me.rbRoute.Size = New System.Drawing.Size(80, 17)
        Me.rbRoute.TabIndex = 0
        Me.rbRoute.Text = "Route only"
        Me.rbRoute.UseVisualStyleBackColor = True
        '
        'rbSmart
        '
        Me.rbSmart.AutoSize = True
        Me.rbSmart.Location = New System.Drawing.Point(10, 42)
        Me.rbSmart.Name = "rbSmart"
        Me.rbSmart.Size = New System.Drawing.Size(80, 17)
        Me.rbSmart.TabIndex = 1
        Me.rbSmart.Text = "Smart tour"
        Me.rbSmart.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 145)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(225, 145)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmGoogleGranularity
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(314, 180)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.gbType)
        Me.Controls.Add(Me.gbPlace)
        Me.Controls.Add(Me.txtAltit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPoints)
        Me.Controls.Add(Me.txtGranularity)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGoogleGranularity"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Route output options"
        Me.gbPlace.ResumeLayout(False)
        Me.gbPlace.PerformLayout()
        Me.gbType.ResumeLayout(False)
        Me.gbType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGranularity As System.Windows.Forms.TextBox
    Private WithEvents lblPoints As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAltit As System.Windows.Forms.TextBox
    Private WithEvents gbPlace As System.Windows.Forms.GroupBox
    Friend WithEvents rbOnGround As System.Windows.Forms.RadioButton
    Friend WithEvents rbInAir As System.Windows.Forms.RadioButton
    Private WithEvents gbType As System.Windows.Forms.GroupBox
    Friend WithEvents rbRoute As System.Windows.Forms.RadioButton
    Friend WithEvents rbSmart As System.Windows.Forms.RadioButton
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
