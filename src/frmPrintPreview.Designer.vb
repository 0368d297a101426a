<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintPreview))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tscbZoom = New System.Windows.Forms.ToolStripComboBox
        Me.tsbLanscape = New System.Windows.Forms.ToolStripButton
        Me.tsbPortrate = New System.Windows.Forms.ToolStripButton
        Me.tsbClose = New System.Windows.Forms.ToolStripButton
        Me.psdPreview = New System.Windows.Forms.PageSetupDialog
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPrint, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.tscbZoom, Me.tsbLanscape, Me.tsbPortrate, Me.tsbClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(331, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(36, 22)
        Me.tsbPrint.Text = "Print"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripButton1.Text = "Print Setup"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tscbZoom
        '
        Me.tscbZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tscbZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbZoom.Items.AddRange(New Object() {"500%", "200%", "100%", "75%", "50%", "25%"})
        Me.tscbZoom.Name = "tscbZoom"
        Me.tscbZoom.Size = New System.Drawing.Size(121, 25)
        '
        'tsbLanscape
        '
        Me.tsbLanscape.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLanscape.Image = My.Resources.Resources.landscape
        Me.tsbLanscape.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLanscape.Name = "tsbLanscape"
        Me.tsbLanscape.Size = New System.Drawing.Size(23, 22)
        Me.tsbLanscape.Text = "Landscape"
        '
        'tsbPortrate
        '
        Me.tsbPortrate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPortrate.Image = My.Resources.Resources.portrate
        Me.tsbPortrate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPortrate.Name = "tsbPortrate"
        Me.tsbPortrate.Size = New System.Drawing.Size(23, 22)
        Me.tsbPortrate.Text = "Portrait"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = My.Resources.Resources.close
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(23, 22)
        Me.tsbClose.Text = "Close"
        '
        'psdPreview
        '
        Me.psdPreview.EnableMetric = True
        '
        'frmPrintPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(331, 256)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(320, 290)
        Me.Name = "frmPrintPreview"
        Me.Text = "Print Preview"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tscbZoom As System.Windows.Forms.ToolStripComboBox
    Private WithEvents tsbLanscape As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbPortrate As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Private WithEvents psdPreview As System.Windows.Forms.PageSetupDialog
End Class
