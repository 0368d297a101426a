<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGEmaps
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
        Me.wbGEmaps = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'wbGEmaps
        '
        Me.wbGEmaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbGEmaps.Location = New System.Drawing.Point(0, 0)
        Me.wbGEmaps.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbGEmaps.Name = "wbGEmaps"
        Me.wbGEmaps.ScrollBarsEnabled = False
        Me.wbGEmaps.Size = New System.Drawing.Size(800, 600)
        Me.wbGEmaps.TabIndex = 0
        '
        'frmGEmaps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.wbGEmaps)
        Me.Name = "frmGEmaps"
        Me.Text = "frmGEmaps"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents wbGEmaps As System.Windows.Forms.WebBrowser
End Class
