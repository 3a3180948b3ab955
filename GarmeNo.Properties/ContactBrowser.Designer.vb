Partial Class ContactBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("A", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("B", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("C", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("D", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("E", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("F", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("G", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("H", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("I", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup10 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("J", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup11 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("K", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup12 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("L", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup13 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("M", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup14 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("N", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup15 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("O", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup16 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("P", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup17 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Q", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup18 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("R", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup19 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("S", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup20 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("T", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup21 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("U", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup22 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("V", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup23 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("W", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup24 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("X", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup25 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Y", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup26 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Z", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup27 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup(Global.GarmeNo.Properties.My.Resources.UIDescription.String1, System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String2, Global.GarmeNo.Properties.My.Resources.UIDescription.String8)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String3, Global.GarmeNo.Properties.My.Resources.UIDescription.String9)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String4, Global.GarmeNo.Properties.My.Resources.UIDescription.String10)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String11, Global.GarmeNo.Properties.My.Resources.UIDescription.String12)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String13, Global.GarmeNo.Properties.My.Resources.UIDescription.String14)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String15, Global.GarmeNo.Properties.My.Resources.UIDescription.String16)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String17, Global.GarmeNo.Properties.My.Resources.UIDescription.String18)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String5, Global.GarmeNo.Properties.My.Resources.UIDescription.String19)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String20, Global.GarmeNo.Properties.My.Resources.UIDescription.String21)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(Global.GarmeNo.Properties.My.Resources.UIDescription.String22, Global.GarmeNo.Properties.My.Resources.UIDescription.String23)
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContactBrowser))
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.imgListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.imgListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ctmSelectedContact = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderByToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoArrangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CtmRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CtmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CtmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.ctmSelectedContact.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'listView1
        '
        Me.listView1.AllowColumnReorder = True
        Me.listView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.listView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader1})
        ListViewGroup1.Header = "A"
        ListViewGroup1.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String29
        ListViewGroup2.Header = "B"
        ListViewGroup2.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String31
        ListViewGroup3.Header = "C"
        ListViewGroup3.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String33
        ListViewGroup4.Header = "D"
        ListViewGroup4.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String35
        ListViewGroup5.Header = "E"
        ListViewGroup5.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String37
        ListViewGroup6.Header = "F"
        ListViewGroup6.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String39
        ListViewGroup7.Header = "G"
        ListViewGroup7.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String41
        ListViewGroup8.Header = "H"
        ListViewGroup8.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String43
        ListViewGroup9.Header = "I"
        ListViewGroup9.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String45
        ListViewGroup10.Header = "J"
        ListViewGroup10.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String47
        ListViewGroup11.Header = "K"
        ListViewGroup11.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String49
        ListViewGroup12.Header = "L"
        ListViewGroup12.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String51
        ListViewGroup13.Header = "M"
        ListViewGroup13.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String53
        ListViewGroup14.Header = "N"
        ListViewGroup14.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String55
        ListViewGroup15.Header = "O"
        ListViewGroup15.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String57
        ListViewGroup16.Header = "P"
        ListViewGroup16.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String59
        ListViewGroup17.Header = "Q"
        ListViewGroup17.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String62
        ListViewGroup18.Header = "R"
        ListViewGroup18.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String61
        ListViewGroup19.Header = "S"
        ListViewGroup19.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String65
        ListViewGroup20.Header = "T"
        ListViewGroup20.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String67
        ListViewGroup21.Header = "U"
        ListViewGroup21.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String69
        ListViewGroup22.Header = "V"
        ListViewGroup22.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String71
        ListViewGroup23.Header = "W"
        ListViewGroup23.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String73
        ListViewGroup24.Header = "X"
        ListViewGroup24.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String75
        ListViewGroup25.Header = "Y"
        ListViewGroup25.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String77
        ListViewGroup26.Header = "Z"
        ListViewGroup26.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String79
        ListViewGroup27.Header = Global.GarmeNo.Properties.My.Resources.UIDescription.String80
        ListViewGroup27.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String81
        Me.listView1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9, ListViewGroup10, ListViewGroup11, ListViewGroup12, ListViewGroup13, ListViewGroup14, ListViewGroup15, ListViewGroup16, ListViewGroup17, ListViewGroup18, ListViewGroup19, ListViewGroup20, ListViewGroup21, ListViewGroup22, ListViewGroup23, ListViewGroup24, ListViewGroup25, ListViewGroup26, ListViewGroup27})
        Me.listView1.HoverSelection = True
        Me.listView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.listView1.LargeImageList = Me.imgListLarge
        Me.listView1.Location = New System.Drawing.Point(0, 33)
        Me.listView1.MultiSelect = False
        Me.listView1.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String82
        Me.listView1.ShowGroups = False
        Me.listView1.ShowItemToolTips = True
        Me.listView1.Size = New System.Drawing.Size(446, 268)
        Me.listView1.SmallImageList = Me.imgListSmall
        Me.listView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listView1.StateImageList = Me.imgListSmall
        Me.listView1.TabIndex = 0
        Me.listView1.TileSize = New System.Drawing.Size(30, 29)
        Me.listView1.UseCompatibleStateImageBehavior = False
        AddHandler Me.listView1.DoubleClick, New System.EventHandler(AddressOf Me.CtmOpen_Click)
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String84
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String85
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String86
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String87
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String88
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String89
        Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'imgListLarge
        '
        Me.imgListLarge.ImageStream = CType(ComponentResourceManager.GetObject(Global.GarmeNo.Properties.My.Resources.UIDescription.String90), System.Windows.Forms.ImageListStreamer)
        Me.imgListLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListLarge.Images.SetKeyName(0, Global.GarmeNo.Properties.My.Resources.UIDescription.String91)
        '
        'imgListSmall
        '
        Me.imgListSmall.ImageStream = CType(ComponentResourceManager.GetObject(Global.GarmeNo.Properties.My.Resources.UIDescription.String92), System.Windows.Forms.ImageListStreamer)
        Me.imgListSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListSmall.Images.SetKeyName(0, Global.GarmeNo.Properties.My.Resources.UIDescription.String93)
        '
        'ctmSelectedContact
        '
        Me.ctmSelectedContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewToolStripMenuItem, Me.CtmRefresh, Me.ToolStripSeparator1, Me.CtmDelete, Me.ToolStripSeparator2, Me.CtmOpen})
        Me.ctmSelectedContact.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String94
        Me.ctmSelectedContact.ShowImageMargin = False
        Me.ctmSelectedContact.Size = New System.Drawing.Size(109, 104)
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrderByToolStripMenuItem, Me.AutoArrangeToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String95
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.ViewToolStripMenuItem.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String96
        '
        'OrderByToolStripMenuItem
        '
        Me.OrderByToolStripMenuItem.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String97
        Me.OrderByToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.OrderByToolStripMenuItem.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String98
        AddHandler Me.OrderByToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.OrderByToolStripMenuItem_Click)
        '
        'AutoArrangeToolStripMenuItem
        '
        Me.AutoArrangeToolStripMenuItem.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String99
        Me.AutoArrangeToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.AutoArrangeToolStripMenuItem.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String100
        AddHandler Me.AutoArrangeToolStripMenuItem.Click, New System.EventHandler(AddressOf Me.AutoArrangeToolStripMenuItem_Click)
        '
        'CtmRefresh
        '
        Me.CtmRefresh.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String101
        Me.CtmRefresh.Size = New System.Drawing.Size(108, 22)
        Me.CtmRefresh.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String102
        AddHandler Me.CtmRefresh.Click, New System.EventHandler(AddressOf Me.CtmRefresh_Click)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String103
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(105, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'CtmDelete
        '
        Me.CtmDelete.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String104
        Me.CtmDelete.Size = New System.Drawing.Size(108, 22)
        Me.CtmDelete.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String105
        AddHandler Me.CtmDelete.Click, New System.EventHandler(AddressOf Me.CtmDelete_Click)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String106
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(105, 6)
        '
        'CtmOpen
        '
        Me.CtmOpen.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String107
        Me.CtmOpen.Size = New System.Drawing.Size(108, 22)
        Me.CtmOpen.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String108
        AddHandler Me.CtmOpen.Click, New System.EventHandler(AddressOf Me.CtmOpen_Click)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String109
        Me.Panel1.Size = New System.Drawing.Size(446, 34)
        Me.Panel1.TabIndex = 1
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font(Global.GarmeNo.Properties.My.Resources.UIDescription.String110, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(8, 7)
        Me.label1.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String111
        Me.label1.Size = New System.Drawing.Size(110, 20)
        Me.label1.TabIndex = 0
        Me.label1.Text = Global.GarmeNo.Properties.My.Resources.UIDescription.String112
        '
        'ContactBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.listView1)
        Me.Name = Global.GarmeNo.Properties.My.Resources.UIDescription.String113
        Me.Size = New System.Drawing.Size(446, 301)
        Me.ctmSelectedContact.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private Panel1 As System.Windows.Forms.Panel
    Private ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private CtmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend label1 As System.Windows.Forms.Label
    Private CtmRefresh As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend listView1 As System.Windows.Forms.ListView
    Friend imgListLarge As System.Windows.Forms.ImageList
    Friend imgListSmall As System.Windows.Forms.ImageList
    Friend ctmSelectedContact As System.Windows.Forms.ContextMenuStrip
    Private OrderByToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AutoArrangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CtmOpen As System.Windows.Forms.ToolStripMenuItem

End Class
