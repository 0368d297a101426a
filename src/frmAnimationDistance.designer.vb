<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnimationDistance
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnimationDistance))
        Me.dgvStats = New System.Windows.Forms.DataGridView
        Me.cmdHide = New System.Windows.Forms.Button
        Me.cmdUpload = New System.Windows.Forms.Button
        Me.team = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.serial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.idx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Distance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Vertical = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.graphic = New System.Windows.Forms.DataGridViewImageColumn
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvStats
        '
        Me.dgvStats.AllowUserToAddRows = False
        Me.dgvStats.AllowUserToDeleteRows = False
        Me.dgvStats.AllowUserToResizeRows = False
        Me.dgvStats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvStats.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvStats.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStats.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvStats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStats.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.team, Me.serial, Me.idx, Me.Distance, Me.Vertical, Me.graphic})
        Me.dgvStats.Location = New System.Drawing.Point(0, 0)
        Me.dgvStats.MultiSelect = False
        Me.dgvStats.Name = "dgvStats"
        Me.dgvStats.ReadOnly = True
        Me.dgvStats.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvStats.RowHeadersVisible = False
        Me.dgvStats.Size = New System.Drawing.Size(504, 163)
        Me.dgvStats.TabIndex = 0
        '
        'cmdHide
        '
        Me.cmdHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHide.Location = New System.Drawing.Point(7, 169)
        Me.cmdHide.Name = "cmdHide"
        Me.cmdHide.Size = New System.Drawing.Size(100, 24)
        Me.cmdHide.TabIndex = 1
        Me.cmdHide.Text = "Close"
        Me.cmdHide.UseVisualStyleBackColor = True
        '
        'cmdUpload
        '
        Me.cmdUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpload.Enabled = False
        Me.cmdUpload.Location = New System.Drawing.Point(395, 169)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(100, 24)
        Me.cmdUpload.TabIndex = 2
        Me.cmdUpload.Text = "Upload results"
        Me.cmdUpload.UseVisualStyleBackColor = True
        '
        'team
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.team.DefaultCellStyle = DataGridViewCellStyle2
        Me.team.HeaderText = "Team"
        Me.team.MaxInputLength = 100
        Me.team.Name = "team"
        Me.team.ReadOnly = True
        Me.team.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'serial
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.serial.DefaultCellStyle = DataGridViewCellStyle3
        Me.serial.HeaderText = "Serial Number"
        Me.serial.MaxInputLength = 100
        Me.serial.Name = "serial"
        Me.serial.ReadOnly = True
        Me.serial.Visible = False
        '
        'idx
        '
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.idx.DefaultCellStyle = DataGridViewCellStyle4
        Me.idx.HeaderText = "Index"
        Me.idx.MaxInputLength = 100
        Me.idx.Name = "idx"
        Me.idx.ReadOnly = True
        Me.idx.Visible = False
        '
        'Distance
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Distance.DefaultCellStyle = DataGridViewCellStyle5
        Me.Distance.HeaderText = "Distance (Km)"
        Me.Distance.MaxInputLength = 100
        Me.Distance.Name = "Distance"
        Me.Distance.ReadOnly = True
        Me.Distance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Vertical
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N1"
        DataGridViewCellStyle6.NullValue = Nothing
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Vertical.DefaultCellStyle = DataGridViewCellStyle6
        Me.Vertical.HeaderText = "Vertical (m)"
        Me.Vertical.MaxInputLength = 100
        Me.Vertical.Name = "Vertical"
        Me.Vertical.ReadOnly = True
        Me.Vertical.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Vertical.Visible = False
        '
        'graphic
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.NullValue = CType(resources.GetObject("DataGridViewCellStyle7.NullValue"), Object)
        Me.graphic.DefaultCellStyle = DataGridViewCellStyle7
        Me.graphic.HeaderText = "Graphic"
        Me.graphic.Name = "graphic"
        Me.graphic.ReadOnly = True
        Me.graphic.Width = 200
        '
        'frmAnimationDistance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdUpload)
        Me.Controls.Add(Me.cmdHide)
        Me.Controls.Add(Me.dgvStats)
        Me.Name = "frmAnimationDistance"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Distance Travelled"
        Me.TopMost = True
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dgvStats As System.Windows.Forms.DataGridView
    Private WithEvents cmdHide As System.Windows.Forms.Button
    Friend WithEvents cmdUpload As System.Windows.Forms.Button
    Friend WithEvents team As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents serial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Distance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vertical As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents graphic As System.Windows.Forms.DataGridViewImageColumn
End Class
