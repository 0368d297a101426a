<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPinPicker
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
        Me.dgvIcons = New System.Windows.Forms.DataGridView
        Me.image = New System.Windows.Forms.DataGridViewImageColumn
        Me.descr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.dgvIcons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvIcons
        '
        Me.dgvIcons.AllowUserToAddRows = False
        Me.dgvIcons.AllowUserToDeleteRows = False
        Me.dgvIcons.AllowUserToResizeColumns = False
        Me.dgvIcons.AllowUserToResizeRows = False
        Me.dgvIcons.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIcons.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIcons.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.image, Me.descr})
        Me.dgvIcons.Location = New System.Drawing.Point(0, 1)
        Me.dgvIcons.MaximumSize = New System.Drawing.Size(165, 0)
        Me.dgvIcons.MinimumSize = New System.Drawing.Size(165, 150)
        Me.dgvIcons.MultiSelect = False
        Me.dgvIcons.Name = "dgvIcons"
        Me.dgvIcons.ReadOnly = True
        Me.dgvIcons.RowHeadersVisible = False
        Me.dgvIcons.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvIcons.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvIcons.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvIcons.Size = New System.Drawing.Size(165, 150)
        Me.dgvIcons.TabIndex = 6
        '
        'image
        '
        Me.image.Description = "Push Pin Images"
        Me.image.HeaderText = "Image"
        Me.image.MinimumWidth = 64
        Me.image.Name = "image"
        Me.image.ReadOnly = True
        Me.image.Width = 64
        '
        'descr
        '
        Me.descr.HeaderText = "Description"
        Me.descr.MinimumWidth = 100
        Me.descr.Name = "descr"
        Me.descr.ReadOnly = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(10, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(146, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmPinPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(157, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.dgvIcons)
        Me.MaximumSize = New System.Drawing.Size(173, 500)
        Me.MinimumSize = New System.Drawing.Size(173, 226)
        Me.Name = "frmPinPicker"
        Me.Text = "Select Pin Icon"
        CType(Me.dgvIcons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dgvIcons As System.Windows.Forms.DataGridView
    Friend WithEvents image As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents descr As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents cmdCancel As System.Windows.Forms.Button
End Class
