<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportGEorGM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportGEorGM))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblGE = New System.Windows.Forms.Label
        Me.cmdCopyGE = New System.Windows.Forms.Button
        Me.cmdCopyGM = New System.Windows.Forms.Button
        Me.lblGM = New System.Windows.Forms.Label
        Me.lblGMex = New System.Windows.Forms.Label
        Me.cmdWTD = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(108, 161)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(139, 26)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(482, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter this URL below in your browser address bar for Google Earth"
        '
        'lblGE
        '
        Me.lblGE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGE.Location = New System.Drawing.Point(29, 50)
        Me.lblGE.Name = "lblGE"
        Me.lblGE.Size = New System.Drawing.Size(488, 16)
        Me.lblGE.TabIndex = 2
        '
        'cmdCopyGE
        '
        Me.cmdCopyGE.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdCopyGE.Location = New System.Drawing.Point(531, 44)
        Me.cmdCopyGE.Name = "cmdCopyGE"
        Me.cmdCopyGE.Size = New System.Drawing.Size(105, 24)
        Me.cmdCopyGE.TabIndex = 3
        Me.cmdCopyGE.Text = "Copy to Clipboard"
        Me.cmdCopyGE.UseVisualStyleBackColor = True
        '
        'cmdCopyGM
        '
        Me.cmdCopyGM.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdCopyGM.Location = New System.Drawing.Point(531, 114)
        Me.cmdCopyGM.Name = "cmdCopyGM"
        Me.cmdCopyGM.Size = New System.Drawing.Size(105, 24)
        Me.cmdCopyGM.TabIndex = 5
        Me.cmdCopyGM.Text = "Copy to Clipboard"
        Me.cmdCopyGM.UseVisualStyleBackColor = True
        '
        'lblGM
        '
        Me.lblGM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGM.Location = New System.Drawing.Point(29, 120)
        Me.lblGM.Name = "lblGM"
        Me.lblGM.Size = New System.Drawing.Size(488, 16)
        Me.lblGM.TabIndex = 4
        '
        'lblGMex
        '
        Me.lblGMex.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGMex.AutoSize = True
        Me.lblGMex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGMex.Location = New System.Drawing.Point(29, 91)
        Me.lblGMex.Name = "lblGMex"
        Me.lblGMex.Size = New System.Drawing.Size(484, 16)
        Me.lblGMex.TabIndex = 6
        Me.lblGMex.Text = "Enter this URL below in your browser address bar for Google Maps"
        '
        'cmdWTD
        '
        Me.cmdWTD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdWTD.Location = New System.Drawing.Point(330, 161)
        Me.cmdWTD.Name = "cmdWTD"
        Me.cmdWTD.Size = New System.Drawing.Size(139, 26)
        Me.cmdWTD.TabIndex = 7
        Me.cmdWTD.Text = "What's the difference ?"
        Me.cmdWTD.UseVisualStyleBackColor = True
        '
        'frmExportGEorGM
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(648, 199)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdWTD)
        Me.Controls.Add(Me.lblGMex)
        Me.Controls.Add(Me.cmdCopyGM)
        Me.Controls.Add(Me.lblGM)
        Me.Controls.Add(Me.cmdCopyGE)
        Me.Controls.Add(Me.lblGE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExportGEorGM"
        Me.Text = "Export for Google Earth or Google Maps"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblGE As System.Windows.Forms.Label
    Private WithEvents cmdCopyGE As System.Windows.Forms.Button
    Private WithEvents cmdCopyGM As System.Windows.Forms.Button
    Private WithEvents lblGM As System.Windows.Forms.Label
    Private WithEvents lblGMex As System.Windows.Forms.Label
    Private WithEvents cmdWTD As System.Windows.Forms.Button
End Class
