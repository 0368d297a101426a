<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceSelect))
        Me.dgvTrace = New System.Windows.Forms.DataGridView
        Me.Index = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DefaultTrace = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.VisibleTrace = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.nameT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        CType(Me.dgvTrace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvTrace
        '
        Me.dgvTrace.AllowUserToAddRows = False
        Me.dgvTrace.AllowUserToDeleteRows = False
        Me.dgvTrace.AllowUserToResizeRows = False
        Me.dgvTrace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTrace.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTrace.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTrace.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Index, Me.DefaultTrace, Me.VisibleTrace, Me.nameT})
        Me.dgvTrace.Location = New System.Drawing.Point(0, 0)
        Me.dgvTrace.MultiSelect = False
        Me.dgvTrace.Name = "dgvTrace"
        Me.dgvTrace.ReadOnly = True
        Me.dgvTrace.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvTrace.RowHeadersVisible = False
        Me.dgvTrace.Size = New System.Drawing.Size(403, 274)
        Me.dgvTrace.TabIndex = 0
        '
        'Index
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.Index.DefaultCellStyle = DataGridViewCellStyle2
        Me.Index.HeaderText = "Index"
        Me.Index.MaxInputLength = 5
        Me.Index.Name = "Index"
        Me.Index.ReadOnly = True
        Me.Index.Width = 50
        '
        'DefaultTrace
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = False
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DefaultTrace.DefaultCellStyle = DataGridViewCellStyle3
        Me.DefaultTrace.HeaderText = "Default"
        Me.DefaultTrace.Name = "DefaultTrace"
        Me.DefaultTrace.ReadOnly = True
        Me.DefaultTrace.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DefaultTrace.Width = 50
        '
        'VisibleTrace
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = False
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.VisibleTrace.DefaultCellStyle = DataGridViewCellStyle4
        Me.VisibleTrace.HeaderText = "Visible"
        Me.VisibleTrace.Name = "VisibleTrace"
        Me.VisibleTrace.ReadOnly = True
        Me.VisibleTrace.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.VisibleTrace.Width = 50
        '
        'nameT
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.nameT.DefaultCellStyle = DataGridViewCellStyle5
        Me.nameT.HeaderText = "Trace Name"
        Me.nameT.Name = "nameT"
        Me.nameT.ReadOnly = True
        Me.nameT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.nameT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.nameT.Width = 250
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(290, 289)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(101, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAll
        '
        Me.cmdAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAll.Location = New System.Drawing.Point(12, 289)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(78, 25)
        Me.cmdAll.TabIndex = 2
        Me.cmdAll.Text = "Select All"
        Me.cmdAll.UseVisualStyleBackColor = True
        '
        'cmdNone
        '
        Me.cmdNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNone.Location = New System.Drawing.Point(108, 289)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(78, 25)
        Me.cmdNone.TabIndex = 3
        Me.cmdNone.Text = "Select None"
        Me.cmdNone.UseVisualStyleBackColor = True
        '
        'frmTraceSelect
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(403, 326)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.dgvTrace)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTraceSelect"
        Me.Text = "Trace Data Selection"
        CType(Me.dgvTrace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dgvTrace As System.Windows.Forms.DataGridView
    Friend WithEvents nametrace As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdAll As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents Index As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DefaultTrace As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VisibleTrace As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents nameT As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
