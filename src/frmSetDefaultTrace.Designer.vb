<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetDefaultTrace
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
        Me.lbTraces = New System.Windows.Forms.ListBox
        Me.cmdSetDefault = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbTraces
        '
        Me.lbTraces.FormattingEnabled = True
        Me.lbTraces.HorizontalScrollbar = True
        Me.lbTraces.Location = New System.Drawing.Point(24, 24)
        Me.lbTraces.Name = "lbTraces"
        Me.lbTraces.Size = New System.Drawing.Size(153, 147)
        Me.lbTraces.TabIndex = 0
        '
        'cmdSetDefault
        '
        Me.cmdSetDefault.Location = New System.Drawing.Point(201, 135)
        Me.cmdSetDefault.Name = "cmdSetDefault"
        Me.cmdSetDefault.Size = New System.Drawing.Size(123, 36)
        Me.cmdSetDefault.TabIndex = 1
        Me.cmdSetDefault.Text = "Set Default Trace"
        Me.cmdSetDefault.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(24, 190)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(123, 36)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(201, 190)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(123, 36)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(201, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 86)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select the desired default trace to the left and click Set Default Trace and OK"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSetDefaultTrace
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(345, 245)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSetDefault)
        Me.Controls.Add(Me.lbTraces)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSetDefaultTrace"
        Me.Text = "Set Default Trace"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lbTraces As System.Windows.Forms.ListBox
    Private WithEvents cmdSetDefault As System.Windows.Forms.Button
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents Label1 As System.Windows.Forms.Label
End Class
