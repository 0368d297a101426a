<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicateImages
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pb1 = New System.Windows.Forms.PictureBox()
        Me.pb2 = New System.Windows.Forms.PictureBox()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.cb1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Image1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.similar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Image2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cb2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cmdCompare = New System.Windows.Forms.Button()
        Me.fbd1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pbar1 = New System.Windows.Forms.ProgressBar()
        Me.lblMatch = New System.Windows.Forms.Label()
        Me.lblMatchTxt = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdMove = New System.Windows.Forms.Button()
        Me.cmdSplit = New System.Windows.Forms.Button()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb1
        '
        Me.pb1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pb1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pb1.Location = New System.Drawing.Point(12, 72)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(400, 300)
        Me.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb1.TabIndex = 0
        Me.pb1.TabStop = False
        '
        'pb2
        '
        Me.pb2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pb2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pb2.Location = New System.Drawing.Point(455, 72)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(400, 300)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb2.TabIndex = 1
        Me.pb2.TabStop = False
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgv1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cb1, Me.Image1, Me.similar, Me.Image2, Me.cb2})
        Me.dgv1.Location = New System.Drawing.Point(12, 390)
        Me.dgv1.MultiSelect = False
        Me.dgv1.Name = "dgv1"
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.Size = New System.Drawing.Size(843, 283)
        Me.dgv1.TabIndex = 2
        '
        'cb1
        '
        Me.cb1.DividerWidth = 2
        ' Flat: Mono's check box cells refuse Popup (the form would not open).
        Me.cb1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb1.HeaderText = "-"
        Me.cb1.Name = "cb1"
        Me.cb1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cb1.Width = 30
        '
        'Image1
        '
        Me.Image1.HeaderText = "Image 1"
        Me.Image1.Name = "Image1"
        Me.Image1.Width = 330
        '
        'similar
        '
        Me.similar.HeaderText = "Similarity"
        Me.similar.Name = "similar"
        '
        'Image2
        '
        Me.Image2.HeaderText = "Image 2"
        Me.Image2.Name = "Image2"
        Me.Image2.Width = 330
        '
        'cb2
        '
        ' Flat: Mono's check box cells refuse Popup (the form would not open).
        Me.cb2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb2.HeaderText = "-"
        Me.cb2.Name = "cb2"
        Me.cb2.Width = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Source"
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.Location = New System.Drawing.Point(56, 16)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(619, 20)
        Me.txtSource.TabIndex = 4
        Me.txtSource.Text = "c:\temp\pics"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.Location = New System.Drawing.Point(681, 14)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(51, 22)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'cmdCompare
        '
        Me.cmdCompare.Location = New System.Drawing.Point(752, 14)
        Me.cmdCompare.Name = "cmdCompare"
        Me.cmdCompare.Size = New System.Drawing.Size(103, 22)
        Me.cmdCompare.TabIndex = 6
        Me.cmdCompare.Text = "Compare Images"
        Me.cmdCompare.UseVisualStyleBackColor = True
        '
        'fbd1
        '
        Me.fbd1.Description = "Browse to source folder"
        Me.fbd1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'pbar1
        '
        Me.pbar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbar1.Location = New System.Drawing.Point(12, 679)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(843, 14)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 7
        Me.pbar1.Visible = False
        '
        'lblMatch
        '
        Me.lblMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMatch.AutoSize = True
        Me.lblMatch.Location = New System.Drawing.Point(12, 680)
        Me.lblMatch.Name = "lblMatch"
        Me.lblMatch.Size = New System.Drawing.Size(88, 13)
        Me.lblMatch.TabIndex = 8
        Me.lblMatch.Text = "Matching Images"
        Me.lblMatch.Visible = False
        '
        'lblMatchTxt
        '
        Me.lblMatchTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMatchTxt.Location = New System.Drawing.Point(106, 680)
        Me.lblMatchTxt.Name = "lblMatchTxt"
        Me.lblMatchTxt.Size = New System.Drawing.Size(88, 14)
        Me.lblMatchTxt.TabIndex = 9
        Me.lblMatchTxt.Text = "0"
        Me.lblMatchTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMatchTxt.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(719, 44)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(136, 22)
        Me.cmdDelete.TabIndex = 10
        Me.cmdDelete.Text = "Delete Selected Images"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdMove
        '
        Me.cmdMove.Enabled = False
        Me.cmdMove.Location = New System.Drawing.Point(577, 44)
        Me.cmdMove.Name = "cmdMove"
        Me.cmdMove.Size = New System.Drawing.Size(136, 22)
        Me.cmdMove.TabIndex = 11
        Me.cmdMove.Text = "Move Select Images"
        Me.cmdMove.UseVisualStyleBackColor = True
        '
        'cmdSplit
        '
        Me.cmdSplit.Location = New System.Drawing.Point(435, 44)
        Me.cmdSplit.Name = "cmdSplit"
        Me.cmdSplit.Size = New System.Drawing.Size(136, 22)
        Me.cmdSplit.TabIndex = 12
        Me.cmdSplit.Text = "Split into folders"
        Me.cmdSplit.UseVisualStyleBackColor = True
        '
        'frmDuplicateImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(881, 703)
        Me.Controls.Add(Me.cmdSplit)
        Me.Controls.Add(Me.cmdMove)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblMatchTxt)
        Me.Controls.Add(Me.lblMatch)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.cmdCompare)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgv1)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.pb1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuplicateImages"
        Me.Text = "frmDuplicateImages"
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pb1 As System.Windows.Forms.PictureBox
    Private WithEvents pb2 As System.Windows.Forms.PictureBox
    Private WithEvents dgv1 As System.Windows.Forms.DataGridView
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents txtSource As System.Windows.Forms.TextBox
    Private WithEvents cmdBrowse As System.Windows.Forms.Button
    Private WithEvents cmdCompare As System.Windows.Forms.Button
    Private WithEvents fbd1 As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Private WithEvents lblMatch As System.Windows.Forms.Label
    Private WithEvents lblMatchTxt As System.Windows.Forms.Label
    Friend WithEvents cb1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Image1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents similar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Image2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cb2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private WithEvents cmdDelete As System.Windows.Forms.Button
    Private WithEvents cmdMove As System.Windows.Forms.Button
    Private WithEvents cmdSplit As System.Windows.Forms.Button
End Class
