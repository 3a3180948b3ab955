Partial Class DomainTreeForm
  Inherits System.Windows.Forms.Form

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim treeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(TextDecoder.ᙦ)
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DomainTreeForm))
    Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.SYST_CMNU_PROP = New System.Windows.Forms.ToolStripMenuItem
    Me.SYST_CMNU_ADD_CONT = New System.Windows.Forms.ToolStripMenuItem
    Me.DEL = New System.Windows.Forms.ToolStripMenuItem
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.treeView1 = New System.Windows.Forms.TreeView
    Me.SYST_TABC_MAIN = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.textBox1 = New System.Windows.Forms.TextBox
    Me.label3 = New System.Windows.Forms.Label
    Me.SYST_GRID = New System.Windows.Forms.DataGridView
    Me.BUTN_CLIC_CANCEL = New System.Windows.Forms.Button
    Me.BUTN_CLIC_OK = New System.Windows.Forms.Button
    Me.treeImages = New System.Windows.Forms.ImageList(Me.components)
    Me.SYST_ACTN_CMNU = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.SYST_ACTN_PROP = New System.Windows.Forms.ToolStripMenuItem
    Me.SYST_CLM1_KEY = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.SYST_CLM2_ENA = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM3_OWN = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM4_COL1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM5_COL2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM6_COL3 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM7_COL4 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.SYST_CLM8_COL5 = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.contextMenuStrip1.SuspendLayout()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.SYST_TABC_MAIN.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    CType(Me.SYST_GRID, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SYST_ACTN_CMNU.SuspendLayout()
    Me.SuspendLayout()
    '
    'contextMenuStrip1
    '
    Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SYST_CMNU_PROP, Me.SYST_CMNU_ADD_CONT, Me.DEL})
    Me.contextMenuStrip1.Name = TextDecoder.ᙨ
    Me.contextMenuStrip1.ShowImageMargin = False
    Me.contextMenuStrip1.ShowItemToolTips = False
    Me.contextMenuStrip1.Size = New System.Drawing.Size(115, 70)
    '
    'SYST_CMNU_PROP
    '
    Me.SYST_CMNU_PROP.Name = TextDecoder.ᙪ
    Me.SYST_CMNU_PROP.Size = New System.Drawing.Size(114, 22)
    Me.SYST_CMNU_PROP.Text = TextDecoder.ᙬ
    AddHandler Me.SYST_CMNU_PROP.Click, AddressOf Me.SYST_CMNU_PROP_Click
    '
    'SYST_CMNU_ADD_CONT
    '
    Me.SYST_CMNU_ADD_CONT.Name = TextDecoder.t
    Me.SYST_CMNU_ADD_CONT.Size = New System.Drawing.Size(114, 22)
    Me.SYST_CMNU_ADD_CONT.Text = TextDecoder.ᙰ
    AddHandler Me.SYST_CMNU_ADD_CONT.Click, AddressOf Me.SYST_CMNU_ADD_CONT_Click
    '
    'DEL
    '
    Me.DEL.Name = TextDecoder.ᙲ
    Me.DEL.Size = New System.Drawing.Size(114, 22)
    Me.DEL.Text = TextDecoder.ᝂ
    AddHandler Me.DEL.Click, AddressOf Me.DEL_Click
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
    Me.SplitContainer1.Name = TextDecoder.ᝄ
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.treeView1)
    Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(2)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.SYST_TABC_MAIN)
    Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(2)
    Me.SplitContainer1.Size = New System.Drawing.Size(577, 362)
    Me.SplitContainer1.SplitterDistance = 173
    Me.SplitContainer1.TabIndex = 0
    '
    'treeView1
    '
    Me.treeView1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.treeView1.Location = New System.Drawing.Point(2, 2)
    Me.treeView1.Name = TextDecoder.ᝆ
    treeNode1.ContextMenuStrip = Me.contextMenuStrip1
    treeNode1.Name = TextDecoder.ᝈ
    treeNode1.Text = TextDecoder.ᝊ
    Me.treeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {treeNode1})
    Me.treeView1.ShowLines = False
    Me.treeView1.ShowNodeToolTips = True
    Me.treeView1.ShowPlusMinus = False
    Me.treeView1.Size = New System.Drawing.Size(169, 358)
    Me.treeView1.TabIndex = 0
    AddHandler Me.treeView1.AfterSelect, AddressOf Me.treeView1_AfterSelect
    AddHandler Me.treeView1.NodeMouseClick, AddressOf Me.SYST_TREE_MOUSE_CLICK_Click
    '
    'SYST_TABC_MAIN
    '
    Me.SYST_TABC_MAIN.Controls.Add(Me.TabPage1)
    Me.SYST_TABC_MAIN.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SYST_TABC_MAIN.Location = New System.Drawing.Point(2, 2)
    Me.SYST_TABC_MAIN.Name = TextDecoder.v
    Me.SYST_TABC_MAIN.SelectedIndex = 0
    Me.SYST_TABC_MAIN.Size = New System.Drawing.Size(396, 358)
    Me.SYST_TABC_MAIN.TabIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.textBox1)
    Me.TabPage1.Controls.Add(Me.label3)
    Me.TabPage1.Controls.Add(Me.SYST_GRID)
    Me.TabPage1.Controls.Add(Me.BUTN_CLIC_CANCEL)
    Me.TabPage1.Controls.Add(Me.BUTN_CLIC_OK)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = TextDecoder.ᝎ
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(388, 332)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = TextDecoder.w
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'textBox1
    '
    Me.textBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.textBox1.Location = New System.Drawing.Point(9, 279)
    Me.textBox1.Name = TextDecoder.y
    Me.textBox1.Size = New System.Drawing.Size(373, 20)
    Me.textBox1.TabIndex = 4
    '
    'label3
    '
    Me.label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.label3.AutoSize = True
    Me.label3.Location = New System.Drawing.Point(6, 262)
    Me.label3.Name = TextDecoder.aa
    Me.label3.Size = New System.Drawing.Size(126, 13)
    Me.label3.TabIndex = 3
    Me.label3.Text = TextDecoder.ac
    '
    'SYST_GRID
    '
    Me.SYST_GRID.AllowUserToAddRows = False
    Me.SYST_GRID.AllowUserToDeleteRows = False
    Me.SYST_GRID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SYST_GRID.BackgroundColor = System.Drawing.Color.White
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle1.Font = New System.Drawing.Font(TextDecoder.ᝀ, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.SYST_GRID.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
    Me.SYST_GRID.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.SYST_GRID.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SYST_CLM1_KEY, Me.SYST_CLM2_ENA, Me.SYST_CLM3_OWN, Me.SYST_CLM4_COL1, Me.SYST_CLM5_COL2, Me.SYST_CLM6_COL3, Me.SYST_CLM7_COL4, Me.SYST_CLM8_COL5})
    Me.SYST_GRID.ContextMenuStrip = Me.SYST_ACTN_CMNU
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle2.Font = New System.Drawing.Font(TextDecoder.af, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.SYST_GRID.DefaultCellStyle = DataGridViewCellStyle2
    Me.SYST_GRID.EnableHeadersVisualStyles = False
    Me.SYST_GRID.GridColor = System.Drawing.Color.White
    Me.SYST_GRID.Location = New System.Drawing.Point(6, 33)
    Me.SYST_GRID.Name = TextDecoder.ah
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle3.Font = New System.Drawing.Font(TextDecoder.aj, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.SYST_GRID.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
    Me.SYST_GRID.RowHeadersVisible = False
    Me.SYST_GRID.Size = New System.Drawing.Size(376, 226)
    Me.SYST_GRID.TabIndex = 2
    '
    'BUTN_CLIC_CANCEL
    '
    Me.BUTN_CLIC_CANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BUTN_CLIC_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.BUTN_CLIC_CANCEL.Location = New System.Drawing.Point(226, 303)
    Me.BUTN_CLIC_CANCEL.Name = TextDecoder.ᝠ
    Me.BUTN_CLIC_CANCEL.Size = New System.Drawing.Size(75, 23)
    Me.BUTN_CLIC_CANCEL.TabIndex = 1
    Me.BUTN_CLIC_CANCEL.Text = TextDecoder.ᝢ
    Me.BUTN_CLIC_CANCEL.UseVisualStyleBackColor = True
    AddHandler Me.BUTN_CLIC_CANCEL.Click, AddressOf Me.BUTN_CLIC_CANCEL_Click
    '
    'BUTN_CLIC_OK
    '
    Me.BUTN_CLIC_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BUTN_CLIC_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.BUTN_CLIC_OK.Location = New System.Drawing.Point(307, 303)
    Me.BUTN_CLIC_OK.Name = TextDecoder.ᝤ
    Me.BUTN_CLIC_OK.Size = New System.Drawing.Size(75, 23)
    Me.BUTN_CLIC_OK.TabIndex = 0
    Me.BUTN_CLIC_OK.Text = TextDecoder.ᝦ
    Me.BUTN_CLIC_OK.UseVisualStyleBackColor = True
    '
    'treeImages
    '
    Me.treeImages.ImageStream = CType(resources.GetObject(TextDecoder.ᝨ), System.Windows.Forms.ImageListStreamer)
    Me.treeImages.TransparentColor = System.Drawing.Color.Transparent
    Me.treeImages.Images.SetKeyName(0, "")
    Me.treeImages.Images.SetKeyName(1, "")
    Me.treeImages.Images.SetKeyName(2, "")
    Me.treeImages.Images.SetKeyName(3, "")
    '
    'SYST_ACTN_CMNU
    '
    Me.SYST_ACTN_CMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SYST_ACTN_PROP})
    Me.SYST_ACTN_CMNU.Name = TextDecoder.ᝪ
    Me.SYST_ACTN_CMNU.ShowImageMargin = False
    Me.SYST_ACTN_CMNU.Size = New System.Drawing.Size(128, 48)
    '
    'SYST_ACTN_PROP
    '
    Me.SYST_ACTN_PROP.Name = TextDecoder.ᝬ
    Me.SYST_ACTN_PROP.Size = New System.Drawing.Size(127, 22)
    Me.SYST_ACTN_PROP.Text = TextDecoder.ᝮ
    AddHandler Me.SYST_ACTN_PROP.Click, AddressOf Me.SYST_ACTN_PROP_Click
    '
    'SYST_CLM1_KEY
    '
    Me.SYST_CLM1_KEY.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.SYST_CLM1_KEY.HeaderText = TextDecoder.ᝰ
    Me.SYST_CLM1_KEY.MinimumWidth = 140
    Me.SYST_CLM1_KEY.Name = TextDecoder.an
    Me.SYST_CLM1_KEY.ReadOnly = True
    '
    'SYST_CLM2_ENA
    '
    Me.SYST_CLM2_ENA.HeaderText = TextDecoder.គ
    Me.SYST_CLM2_ENA.MinimumWidth = 80
    Me.SYST_CLM2_ENA.Name = TextDecoder.ង
    Me.SYST_CLM2_ENA.Width = 80
    '
    'SYST_CLM3_OWN
    '
    Me.SYST_CLM3_OWN.HeaderText = TextDecoder.ឆ
    Me.SYST_CLM3_OWN.MinimumWidth = 80
    Me.SYST_CLM3_OWN.Name = TextDecoder.ឈ
    Me.SYST_CLM3_OWN.Width = 80
    '
    'SYST_CLM4_COL1
    '
    Me.SYST_CLM4_COL1.HeaderText = TextDecoder.ដ
    Me.SYST_CLM4_COL1.MinimumWidth = 80
    Me.SYST_CLM4_COL1.Name = TextDecoder.ម
    Me.SYST_CLM4_COL1.Width = 80
    '
    'SYST_CLM5_COL2
    '
    Me.SYST_CLM5_COL2.HeaderText = TextDecoder.ណ
    Me.SYST_CLM5_COL2.MinimumWidth = 80
    Me.SYST_CLM5_COL2.Name = TextDecoder.ao
    Me.SYST_CLM5_COL2.Width = 80
    '
    'SYST_CLM6_COL3
    '
    Me.SYST_CLM6_COL3.HeaderText = TextDecoder.ធ
    Me.SYST_CLM6_COL3.MinimumWidth = 100
    Me.SYST_CLM6_COL3.Name = TextDecoder.ប
    '
    'SYST_CLM7_COL4
    '
    Me.SYST_CLM7_COL4.HeaderText = TextDecoder.ព
    Me.SYST_CLM7_COL4.MinimumWidth = 80
    Me.SYST_CLM7_COL4.Name = TextDecoder.ក
    Me.SYST_CLM7_COL4.Width = 80
    '
    'SYST_CLM8_COL5
    '
    Me.SYST_CLM8_COL5.HeaderText = TextDecoder.រ
    Me.SYST_CLM8_COL5.MinimumWidth = 90
    Me.SYST_CLM8_COL5.Name = TextDecoder.យ
    Me.SYST_CLM8_COL5.Width = 90
    '
    'DomainTreeForm
    '
    Me.AcceptButton = Me.BUTN_CLIC_OK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.BUTN_CLIC_CANCEL
    Me.ClientSize = New System.Drawing.Size(577, 362)
    Me.Controls.Add(Me.SplitContainer1)
    Me.MinimumSize = New System.Drawing.Size(585, 396)
    Me.Name = TextDecoder.ឞ
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = TextDecoder.ហ
    Me.contextMenuStrip1.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.ResumeLayout(False)
    Me.SYST_TABC_MAIN.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage1.PerformLayout()
    CType(Me.SYST_GRID, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SYST_ACTN_CMNU.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  Private components As System.ComponentModel.IContainer
  Private SplitContainer1 As System.Windows.Forms.SplitContainer
  Private SYST_TABC_MAIN As System.Windows.Forms.TabControl
  Private TabPage1 As System.Windows.Forms.TabPage
  Private SYST_GRID As System.Windows.Forms.DataGridView
  Private BUTN_CLIC_CANCEL As System.Windows.Forms.Button
  Private BUTN_CLIC_OK As System.Windows.Forms.Button
  Private SYST_CMNU_PROP As System.Windows.Forms.ToolStripMenuItem
  Private SYST_CMNU_ADD_CONT As System.Windows.Forms.ToolStripMenuItem
  Private DEL As System.Windows.Forms.ToolStripMenuItem
  Friend treeView1 As System.Windows.Forms.TreeView
  Friend contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Public treeImages As System.Windows.Forms.ImageList
  Private textBox1 As System.Windows.Forms.TextBox
  Private label3 As System.Windows.Forms.Label
  Private SYST_ACTN_CMNU As System.Windows.Forms.ContextMenuStrip
  Private SYST_ACTN_PROP As System.Windows.Forms.ToolStripMenuItem
  Private SYST_CLM1_KEY As System.Windows.Forms.DataGridViewTextBoxColumn
  Private SYST_CLM2_ENA As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM3_OWN As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM4_COL1 As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM5_COL2 As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM6_COL3 As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM7_COL4 As System.Windows.Forms.DataGridViewCheckBoxColumn
  Private SYST_CLM8_COL5 As System.Windows.Forms.DataGridViewCheckBoxColumn

End Class
