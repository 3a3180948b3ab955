Partial Class MainForm
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim treeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("All Groups", 45, 45)
        Dim treeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Settings")
        Dim treeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Options")
        Dim treeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("About")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.contextMenuStrip_Groups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu2_EditGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeperator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu2_DeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextMenuStrip_About = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu5_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextMenuStrip_OnMachine = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu3_Refresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu3_NewSearchFromHere = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu3_DeleteDomain = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu3_GroupFiltering = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu3_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menu4_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu7_SaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu4_NetworkUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu4_NetworkFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu7_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu5_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu7_about = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu7_CheckNewVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu4_new = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu4_Group = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu4_organizationalUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu4_user = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu4_renameCurrentDomain = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu4_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu7_ChangeWallPaper = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_MeetingManager = New System.Windows.Forms.ToolStripButton()
        Me.btn_Contacts = New System.Windows.Forms.ToolStripButton()
        Me.btn_Groups = New System.Windows.Forms.ToolStripButton()
        Me.btn_Users = New System.Windows.Forms.ToolStripButton()
        Me.btn_Options = New System.Windows.Forms.ToolStripButton()
        Me.horisontalContainer = New System.Windows.Forms.SplitContainer()
        Me.verticalContainer = New System.Windows.Forms.SplitContainer()
        Me.treeView2 = New System.Windows.Forms.TreeView()
        Me.imageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.treeView1 = New System.Windows.Forms.TreeView()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panel_FrontPage1 = New NavigationControl()
        Me.panel_Contacts1 = New ContactBrowser()
        Me.panel_Options1 = New DomainLoginControl()
        Me.panel_Groups1 = New GroupedListViewControl()
        Me.sharedIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.contextMenuStrip_Groups.SuspendLayout()
        Me.contextMenuStrip_About.SuspendLayout()
        Me.contextMenuStrip_OnMachine.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.toolStrip1.SuspendLayout()
        Me.horisontalContainer.Panel1.SuspendLayout()
        Me.horisontalContainer.Panel2.SuspendLayout()
        Me.horisontalContainer.SuspendLayout()
        Me.verticalContainer.Panel1.SuspendLayout()
        Me.verticalContainer.Panel2.SuspendLayout()
        Me.verticalContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'contextMenuStrip_Groups
        '
        Me.contextMenuStrip_Groups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu2_EditGroup, Me.toolStripSeperator9, Me.menu2_DeleteGroup})
        Me.contextMenuStrip_Groups.Name = "contextMenuStrip1"
        Me.contextMenuStrip_Groups.ShowImageMargin = False
        Me.contextMenuStrip_Groups.ShowItemToolTips = False
        Me.contextMenuStrip_Groups.Size = New System.Drawing.Size(119, 54)
        '
        'menu2_EditGroup
        '
        Me.menu2_EditGroup.Name = "menu2_EditGroup"
        Me.menu2_EditGroup.Size = New System.Drawing.Size(118, 22)
        Me.menu2_EditGroup.Text = "Edit Group"
        AddHandler Me.menu2_EditGroup.Click, AddressOf Me.menu2_EditGroup_Click
        '
        'toolStripSeperator9
        '
        Me.toolStripSeperator9.Name = "toolStripSeperator9"
        Me.toolStripSeperator9.Size = New System.Drawing.Size(115, 6)
        Me.toolStripSeperator9.Visible = False
        '
        'menu2_DeleteGroup
        '
        Me.menu2_DeleteGroup.Name = "menu2_DeleteGroup"
        Me.menu2_DeleteGroup.Size = New System.Drawing.Size(118, 22)
        Me.menu2_DeleteGroup.Text = "Delete"
        Me.menu2_DeleteGroup.Visible = False
        AddHandler Me.menu2_DeleteGroup.Click, AddressOf Me.menu2_DeleteGroup_Click
        '
        'contextMenuStrip_About
        '
        Me.contextMenuStrip_About.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu5_Delete})
        Me.contextMenuStrip_About.Name = "contextMenuStrip_About"
        Me.contextMenuStrip_About.ShowImageMargin = False
        Me.contextMenuStrip_About.Size = New System.Drawing.Size(100, 26)
        '
        'menu5_Delete
        '
        Me.menu5_Delete.Name = "menu5_Delete"
        Me.menu5_Delete.Size = New System.Drawing.Size(99, 22)
        Me.menu5_Delete.Text = "DELETE"
        AddHandler Me.menu5_Delete.Click, AddressOf Me.menu5_Delete_Click
        '
        'contextMenuStrip_OnMachine
        '
        Me.contextMenuStrip_OnMachine.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu3_Refresh, Me.menu3_NewSearchFromHere, Me.menu3_DeleteDomain, Me.toolStripMenuItem2, Me.menu3_GroupFiltering, Me.toolStripSeparator18, Me.menu3_Properties})
        Me.contextMenuStrip_OnMachine.Name = "contextMenuStrip3"
        Me.contextMenuStrip_OnMachine.ShowImageMargin = False
        Me.contextMenuStrip_OnMachine.Size = New System.Drawing.Size(129, 126)
        '
        'menu3_Refresh
        '
        Me.menu3_Refresh.Name = "menu3_Refresh"
        Me.menu3_Refresh.Size = New System.Drawing.Size(128, 22)
        Me.menu3_Refresh.Text = "&Refresh"
        AddHandler Me.menu3_Refresh.Click, AddressOf Me.menu3_Refresh_Click
        '
        'menu3_NewSearchFromHere
        '
        Me.menu3_NewSearchFromHere.Name = "menu3_NewSearchFromHere"
        Me.menu3_NewSearchFromHere.Size = New System.Drawing.Size(128, 22)
        Me.menu3_NewSearchFromHere.Text = "New Search"
        AddHandler Me.menu3_NewSearchFromHere.Click, AddressOf Me.menu3_NewSearchFromHere_Click
        '
        'menu3_DeleteDomain
        '
        Me.menu3_DeleteDomain.Name = "menu3_DeleteDomain"
        Me.menu3_DeleteDomain.Size = New System.Drawing.Size(128, 22)
        Me.menu3_DeleteDomain.Text = "Delete"
        AddHandler Me.menu3_DeleteDomain.Click, AddressOf Me.menu3_DeleteDomain_Click
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(125, 6)
        Me.toolStripMenuItem2.Visible = False
        '
        'menu3_GroupFiltering
        '
        Me.menu3_GroupFiltering.Name = "menu3_GroupFiltering"
        Me.menu3_GroupFiltering.Size = New System.Drawing.Size(128, 22)
        Me.menu3_GroupFiltering.Text = "Filtering"
        Me.menu3_GroupFiltering.Visible = False
        AddHandler Me.menu3_GroupFiltering.Click, AddressOf Me.menu3_GroupFiltering_Click
        '
        'toolStripSeparator18
        '
        Me.toolStripSeparator18.Name = "toolStripSeparator18"
        Me.toolStripSeparator18.Size = New System.Drawing.Size(125, 6)
        Me.toolStripSeparator18.Visible = False
        '
        'menu3_Properties
        '
        Me.menu3_Properties.Name = "menu3_Properties"
        Me.menu3_Properties.Size = New System.Drawing.Size(128, 22)
        Me.menu3_Properties.Text = "Properties"
        AddHandler Me.menu3_Properties.Click, AddressOf Me.menu3_Properties_Click
        '
        'menuStrip1
        '
        Me.menuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu4_file, Me.menu5_Help})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(701, 24)
        Me.menuStrip1.TabIndex = 0
        Me.menuStrip1.Text = "menuStrip1"
        '
        'menu4_file
        '
        Me.menu4_file.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu7_SaveSettings, Me.toolStripSeparator7, Me.menu4_NetworkUsers, Me.menu4_NetworkFolder, Me.toolStripSeparator17, Me.menu7_Exit})
        Me.menu4_file.Name = "menu4_file"
        Me.menu4_file.Size = New System.Drawing.Size(37, 20)
        Me.menu4_file.Text = "File"
        '
        'menu7_SaveSettings
        '
        Me.menu7_SaveSettings.Name = "menu7_SaveSettings"
        Me.menu7_SaveSettings.Size = New System.Drawing.Size(155, 22)
        Me.menu7_SaveSettings.Text = "Save Settings"
        AddHandler Me.menu7_SaveSettings.Click, AddressOf Me.menu7_SaveSettings_Click
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(152, 6)
        '
        'menu4_NetworkUsers
        '
        Me.menu4_NetworkUsers.Name = "menu4_NetworkUsers"
        Me.menu4_NetworkUsers.Size = New System.Drawing.Size(155, 22)
        Me.menu4_NetworkUsers.Text = "Control Panel"
        AddHandler Me.menu4_NetworkUsers.Click, AddressOf Me.menu4_NetworkUsers_Click
        '
        'menu4_NetworkFolder
        '
        Me.menu4_NetworkFolder.Name = "menu4_NetworkFolder"
        Me.menu4_NetworkFolder.Size = New System.Drawing.Size(155, 22)
        Me.menu4_NetworkFolder.Text = "Network Folder"
        AddHandler Me.menu4_NetworkFolder.Click, AddressOf Me.menu4_NetworkFolder_Click
        '
        'toolStripSeparator17
        '
        Me.toolStripSeparator17.Name = "toolStripSeparator17"
        Me.toolStripSeparator17.Size = New System.Drawing.Size(152, 6)
        '
        'menu7_Exit
        '
        Me.menu7_Exit.Name = "menu7_Exit"
        Me.menu7_Exit.Size = New System.Drawing.Size(155, 22)
        Me.menu7_Exit.Text = "Exit"
        AddHandler Me.menu7_Exit.Click, AddressOf Me.menu7_Exit_Click
        '
        'menu5_Help
        '
        Me.menu5_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu7_about, Me.menu7_CheckNewVersion})
        Me.menu5_Help.Name = "menu5_Help"
        Me.menu5_Help.Size = New System.Drawing.Size(44, 20)
        Me.menu5_Help.Text = "Help"
        '
        'menu7_about
        '
        Me.menu7_about.Name = "menu7_about"
        Me.menu7_about.Size = New System.Drawing.Size(170, 22)
        Me.menu7_about.Text = "About..."
        AddHandler Me.menu7_about.Click, AddressOf Me.menu7_about_Click
        '
        'menu7_CheckNewVersion
        '
        Me.menu7_CheckNewVersion.Name = "menu7_CheckNewVersion"
        Me.menu7_CheckNewVersion.Size = New System.Drawing.Size(170, 22)
        Me.menu7_CheckNewVersion.Text = "Check for Updates"
        AddHandler Me.menu7_CheckNewVersion.Click, AddressOf Me.menu7_CheckNewVersion_Click
        '
        'menu4_new
        '
        Me.menu4_new.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu4_Group, Me.menu4_organizationalUnits, Me.toolStripSeparator3, Me.menu4_user, Me.menu4_renameCurrentDomain, Me.toolStripSeparator4, Me.menu4_Exit})
        Me.menu4_new.Name = "menu4_new"
        Me.menu4_new.Size = New System.Drawing.Size(35, 20)
        Me.menu4_new.Text = "New"
        '
        'menu4_Group
        '
        Me.menu4_Group.Name = "menu4_Group"
        Me.menu4_Group.Size = New System.Drawing.Size(196, 22)
        Me.menu4_Group.Text = "Group"
        '
        'menu4_organizationalUnits
        '
        Me.menu4_organizationalUnits.Name = "menu4_organizationalUnits"
        Me.menu4_organizationalUnits.Size = New System.Drawing.Size(196, 22)
        Me.menu4_organizationalUnits.Text = "Organizational Unit"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'menu4_user
        '
        Me.menu4_user.Name = "menu4_user"
        Me.menu4_user.Size = New System.Drawing.Size(196, 22)
        Me.menu4_user.Text = "User"
        '
        'menu4_renameCurrentDomain
        '
        Me.menu4_renameCurrentDomain.Name = "menu4_renameCurrentDomain"
        Me.menu4_renameCurrentDomain.Size = New System.Drawing.Size(196, 22)
        Me.menu4_renameCurrentDomain.Text = "Rename Current Domain"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(193, 6)
        '
        'menu4_Exit
        '
        Me.menu4_Exit.Name = "menu4_Exit"
        Me.menu4_Exit.Size = New System.Drawing.Size(196, 22)
        Me.menu4_Exit.Text = "Exit"
        AddHandler Me.menu4_Exit.Click, AddressOf Me.menu4_Exit_Click
        '
        'toolStripMenuItem3
        '
        Me.toolStripMenuItem3.Name = "toolStripMenuItem3"
        Me.toolStripMenuItem3.Size = New System.Drawing.Size(45, 20)
        Me.toolStripMenuItem3.Text = "toolStripMenuItem3"
        '
        'toolStripMenuItem4
        '
        Me.toolStripMenuItem4.Name = "toolStripMenuItem4"
        Me.toolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.toolStripMenuItem4.Text = "toolStripMenuItem4"
        '
        'toolStripMenuItem5
        '
        Me.toolStripMenuItem5.Name = "toolStripMenuItem5"
        Me.toolStripMenuItem5.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem5.Text = "toolStripMenuItem5"
        '
        'toolStripMenuItem6
        '
        Me.toolStripMenuItem6.Name = "toolStripMenuItem6"
        Me.toolStripMenuItem6.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem6.Text = "toolStripMenuItem6"
        '
        'toolStripMenuItem7
        '
        Me.toolStripMenuItem7.Name = "toolStripMenuItem7"
        Me.toolStripMenuItem7.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem7.Text = "toolStripMenuItem7"
        '
        'toolStripMenuItem8
        '
        Me.toolStripMenuItem8.Name = "toolStripMenuItem8"
        Me.toolStripMenuItem8.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem8.Text = "toolStripMenuItem8"
        '
        'toolStripMenuItem9
        '
        Me.toolStripMenuItem9.Name = "toolStripMenuItem9"
        Me.toolStripMenuItem9.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem9.Text = "toolStripMenuItem9"
        '
        'toolStripMenuItem10
        '
        Me.toolStripMenuItem10.Name = "toolStripMenuItem10"
        Me.toolStripMenuItem10.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem10.Text = "toolStripMenuItem10"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(153, 6)
        '
        'toolStripMenuItem11
        '
        Me.toolStripMenuItem11.Name = "toolStripMenuItem11"
        Me.toolStripMenuItem11.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem11.Text = "toolStripMenuItem11"
        '
        'toolStripMenuItem12
        '
        Me.toolStripMenuItem12.Name = "toolStripMenuItem12"
        Me.toolStripMenuItem12.Size = New System.Drawing.Size(156, 22)
        Me.toolStripMenuItem12.Text = "toolStripMenuItem12"
        '
        'toolStripMenuItem13
        '
        Me.toolStripMenuItem13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu7_ChangeWallPaper, Me.toolStripMenuItem14})
        Me.toolStripMenuItem13.Name = "toolStripMenuItem13"
        Me.toolStripMenuItem13.Size = New System.Drawing.Size(39, 20)
        Me.toolStripMenuItem13.Text = "toolStripMenuItem13"
        '
        'menu7_ChangeWallPaper
        '
        Me.menu7_ChangeWallPaper.Name = "menu7_ChangeWallPaper"
        Me.menu7_ChangeWallPaper.Size = New System.Drawing.Size(173, 22)
        Me.menu7_ChangeWallPaper.Text = "Desktop Background"
        AddHandler Me.menu7_ChangeWallPaper.Click, AddressOf Me.menu7_ChangeWallPaper_Click
        '
        'toolStripMenuItem14
        '
        Me.toolStripMenuItem14.Name = "toolStripMenuItem14"
        Me.toolStripMenuItem14.Size = New System.Drawing.Size(173, 22)
        Me.toolStripMenuItem14.Text = "toolStripMenuItem14"
        '
        'toolStripMenuItem15
        '
        Me.toolStripMenuItem15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItem16})
        Me.toolStripMenuItem15.Name = "toolStripMenuItem15"
        Me.toolStripMenuItem15.Size = New System.Drawing.Size(78, 20)
        Me.toolStripMenuItem15.Text = "toolStripMenuItem15"
        '
        'toolStripMenuItem16
        '
        Me.toolStripMenuItem16.Name = "toolStripMenuItem16"
        Me.toolStripMenuItem16.Size = New System.Drawing.Size(140, 22)
        Me.toolStripMenuItem16.Text = "toolStripMenuItem16"
        '
        'toolStripMenuItem17
        '
        Me.toolStripMenuItem17.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItem18, Me.toolStripMenuItem19, Me.toolStripMenuItem20, Me.toolStripSeparator2, Me.toolStripMenuItem21})
        Me.toolStripMenuItem17.Name = "toolStripMenuItem17"
        Me.toolStripMenuItem17.Size = New System.Drawing.Size(40, 20)
        Me.toolStripMenuItem17.Text = "toolStripMenuItem17"
        '
        'toolStripMenuItem18
        '
        Me.toolStripMenuItem18.Name = "toolStripMenuItem18"
        Me.toolStripMenuItem18.Size = New System.Drawing.Size(200, 22)
        Me.toolStripMenuItem18.Text = "toolStripMenuItem18"
        '
        'toolStripMenuItem19
        '
        Me.toolStripMenuItem19.Name = "toolStripMenuItem19"
        Me.toolStripMenuItem19.Size = New System.Drawing.Size(200, 22)
        Me.toolStripMenuItem19.Text = "toolStripMenuItem19"
        '
        'toolStripMenuItem20
        '
        Me.toolStripMenuItem20.Name = "toolStripMenuItem20"
        Me.toolStripMenuItem20.Size = New System.Drawing.Size(200, 22)
        Me.toolStripMenuItem20.Text = "toolStripMenuItem20"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(197, 6)
        '
        'toolStripMenuItem21
        '
        Me.toolStripMenuItem21.Name = "toolStripMenuItem21"
        Me.toolStripMenuItem21.Size = New System.Drawing.Size(200, 22)
        Me.toolStripMenuItem21.Text = "toolStripMenuItem21"
        '
        'toolStrip1
        '
        Me.toolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.ImageScalingSize = New System.Drawing.Size(32, 29)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_MeetingManager, Me.btn_Contacts, Me.btn_Groups, Me.btn_Users, Me.btn_Options})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolStrip1.Size = New System.Drawing.Size(701, 36)
        Me.toolStrip1.TabIndex = 2
        Me.toolStrip1.Text = "toolStrip1"
        '
        'btn_MeetingManager
        '
        Me.btn_MeetingManager.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_MeetingManager.Image = CType(GarmeNo.Properties.Resources.meeting_micro, System.Drawing.Image)
        Me.btn_MeetingManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_MeetingManager.Name = "btn_MeetingManager"
        Me.btn_MeetingManager.Size = New System.Drawing.Size(36, 33)
        Me.btn_MeetingManager.Text = "Meetings"
        AddHandler Me.btn_MeetingManager.Click, AddressOf Me.btn_MeetingManager_Click
        '
        'btn_Contacts
        '
        Me.btn_Contacts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Contacts.Image = CType(GarmeNo.Properties.Resources.tumps_up_micro, System.Drawing.Image)
        Me.btn_Contacts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Contacts.Name = "btn_Contacts"
        Me.btn_Contacts.Size = New System.Drawing.Size(36, 33)
        Me.btn_Contacts.Text = "Contacts"
        AddHandler Me.btn_Contacts.Click, AddressOf Me.btn_Contacts_Click
        '
        'btn_Groups
        '
        Me.btn_Groups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Groups.Image = CType(GarmeNo.Properties.Resources.event_micro, System.Drawing.Image)
        Me.btn_Groups.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Groups.Name = "btn_Groups"
        Me.btn_Groups.Size = New System.Drawing.Size(36, 33)
        Me.btn_Groups.Text = "Groups"
        AddHandler Me.btn_Groups.Click, AddressOf Me.btn_Groups_Click
        '
        'btn_Users
        '
        Me.btn_Users.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Users.Image = CType(GarmeNo.Properties.Resources.folders_micro, System.Drawing.Image)
        Me.btn_Users.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Users.Name = "btn_Users"
        Me.btn_Users.Size = New System.Drawing.Size(36, 33)
        Me.btn_Users.Text = "Computers"
        AddHandler Me.btn_Users.Click, AddressOf Me.btn_Users_Click
        '
        'btn_Options
        '
        Me.btn_Options.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Options.Image = CType(GarmeNo.Properties.Resources.options_micro, System.Drawing.Image)
        Me.btn_Options.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Options.Name = "btn_Options"
        Me.btn_Options.Size = New System.Drawing.Size(36, 33)
        Me.btn_Options.Text = "Options"
        AddHandler Me.btn_Options.Click, AddressOf Me.btn_Options_Click
        '
        'horisontalContainer
        '
        Me.horisontalContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.horisontalContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.horisontalContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.horisontalContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.horisontalContainer.Location = New System.Drawing.Point(0, 60)
        Me.horisontalContainer.Name = "horisontalContainer"
        '
        'horisontalContainer.Panel1
        '
        Me.horisontalContainer.Panel1.Controls.Add(Me.verticalContainer)
        '
        'horisontalContainer.Panel2
        '
        Me.horisontalContainer.Panel2.BackColor = System.Drawing.Color.White
        Me.horisontalContainer.Panel2.Controls.Add(Me.panel_FrontPage1)
        Me.horisontalContainer.Panel2.Controls.Add(Me.panel_Contacts1)
        Me.horisontalContainer.Panel2.Controls.Add(Me.panel_Options1)
        Me.horisontalContainer.Panel2.Controls.Add(Me.panel_Groups1)
        Me.horisontalContainer.Size = New System.Drawing.Size(701, 454)
        Me.horisontalContainer.SplitterDistance = 147
        Me.horisontalContainer.TabIndex = 3
        '
        'verticalContainer
        '
        Me.verticalContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.verticalContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.verticalContainer.IsSplitterFixed = True
        Me.verticalContainer.Location = New System.Drawing.Point(0, 0)
        Me.verticalContainer.Name = "verticalContainer"
        Me.verticalContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'verticalContainer.Panel1
        '
        Me.verticalContainer.Panel1.Controls.Add(Me.treeView2)
        '
        'verticalContainer.Panel2
        '
        Me.verticalContainer.Panel2.Controls.Add(Me.treeView1)
        Me.verticalContainer.Size = New System.Drawing.Size(145, 452)
        Me.verticalContainer.SplitterDistance = 135
        Me.verticalContainer.TabIndex = 0
        '
        'treeView2
        '
        Me.treeView2.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.treeView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeView2.FullRowSelect = True
        Me.treeView2.ImageIndex = 0
        Me.treeView2.ImageList = Me.imageList16
        Me.treeView2.Location = New System.Drawing.Point(0, 0)
        Me.treeView2.Name = "menu1TreeView"
        treeNode13.ImageIndex = 45
        treeNode13.Name = "node3"
        treeNode13.NodeFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        treeNode13.SelectedImageIndex = 45
        treeNode13.Text = "All Groups"
        treeNode14.Name = "node4"
        treeNode14.Text = "Settings"
        treeNode15.ContextMenuStrip = Me.contextMenuStrip_Groups
        treeNode15.ImageIndex = 1
        treeNode15.Name = "node7"
        treeNode15.SelectedImageKey = "document.png"
        treeNode15.Text = "Options"
        treeNode16.ImageIndex = 2
        treeNode16.Name = "node1"
        treeNode16.SelectedImageKey = "2.png"
        treeNode16.Text = "About"
        Me.treeView2.Nodes.AddRange(New System.Windows.Forms.TreeNode() {treeNode13, treeNode14, treeNode15, treeNode16})
        Me.treeView2.SelectedImageIndex = 0
        Me.treeView2.ShowPlusMinus = False
        Me.treeView2.ShowRootLines = False
        Me.treeView2.Size = New System.Drawing.Size(145, 135)
        Me.treeView2.TabIndex = 0
        AddHandler Me.treeView2.LostFocus, AddressOf Me.treeView2_LostFocus
        AddHandler Me.treeView2.AfterSelect, AddressOf Me.treeView2_AfterSelect
        AddHandler Me.treeView2.NodeMouseClick, AddressOf Me.treeView2_NodeMouseClick
        AddHandler Me.treeView2.GotFocus, AddressOf Me.treeView2_GotFocus
        '
        'imageList16
        '
        Me.imageList16.ImageStream = CType(resources.GetObject("imageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList16.Images.SetKeyName(0, "0-Computers.ico")
        Me.imageList16.Images.SetKeyName(1, "1-Users.ico")
        Me.imageList16.Images.SetKeyName(2, "6-Groups (2).ico")
        Me.imageList16.Images.SetKeyName(3, "7-Contacts (2).ico")
        Me.imageList16.Images.SetKeyName(4, "8-Mobile Devices (2).ico")
        Me.imageList16.Images.SetKeyName(5, "9-Schedule (2).ico")
        Me.imageList16.Images.SetKeyName(6, "3-Meeting Rooms (2).ico")
        Me.imageList16.Images.SetKeyName(7, "11-Search (2).ico")
        Me.imageList16.Images.SetKeyName(8, "10-Accounting (2).ico")
        Me.imageList16.Images.SetKeyName(9, "13-Messages (2).ico")
        Me.imageList16.Images.SetKeyName(10, "11-Documents (2).ico")
        Me.imageList16.Images.SetKeyName(11, "12-Properties (2).ico")
        Me.imageList16.Images.SetKeyName(12, "23-Delete (3).ico")
        Me.imageList16.Images.SetKeyName(13, "14-New User.ico")
        Me.imageList16.Images.SetKeyName(14, "2-Domains (2).ico")
        Me.imageList16.Images.SetKeyName(15, "3-Domain Controllers (2).ico")
        Me.imageList16.Images.SetKeyName(16, "4-Organizational Units (2).ico")
        Me.imageList16.Images.SetKeyName(17, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(18, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(19, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(20, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(21, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(22, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(23, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(24, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(25, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(26, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(27, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(28, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(29, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(30, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(31, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(32, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(33, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(34, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(35, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(36, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(37, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(38, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(39, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(40, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(41, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(42, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(43, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(44, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(45, "29-Books (2).ico")
        Me.imageList16.Images.SetKeyName(46, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(47, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(48, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(49, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(50, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(51, "Minimize.ico")
        Me.imageList16.Images.SetKeyName(52, "Minimize.ico")
        '
        'treeView1
        '
        Me.treeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeView1.ImageIndex = 0
        Me.treeView1.ImageList = Me.imageList1
        Me.treeView1.Location = New System.Drawing.Point(0, 0)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.SelectedImageKey = "ACTIVE"
        Me.treeView1.ShowLines = False
        Me.treeView1.ShowNodeToolTips = True
        Me.treeView1.ShowPlusMinus = False
        Me.treeView1.ShowRootLines = False
        Me.treeView1.Size = New System.Drawing.Size(145, 313)
        Me.treeView1.StateImageList = Me.imageList1
        Me.treeView1.TabIndex = 0
        AddHandler Me.treeView1.AfterSelect, AddressOf Me.treeView1_AfterSelect
        AddHandler Me.treeView1.NodeMouseClick, AddressOf Me.treeView1_NodeMouseClick
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        '
        'panel_FrontPage1
        '
        Me.panel_FrontPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel_FrontPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.panel_FrontPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_FrontPage1.Location = New System.Drawing.Point(0, 0)
        Me.panel_FrontPage1.Name = "panel_FrontPage1"
        Me.panel_FrontPage1.Size = New System.Drawing.Size(548, 452)
        Me.panel_FrontPage1.TabIndex = 1
        AddHandler Me.panel_FrontPage1.Load, AddressOf Me.panel_FrontPage1_Load
        '
        'panel_Contacts1
        '
        Me.panel_Contacts1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel_Contacts1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_Contacts1.Location = New System.Drawing.Point(0, 0)
        Me.panel_Contacts1.Name = "panel_Contacts1"
        Me.panel_Contacts1.Size = New System.Drawing.Size(548, 452)
        Me.panel_Contacts1.TabIndex = 2
        '
        'panel_Options1
        '
        Me.panel_Options1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel_Options1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_Options1.Location = New System.Drawing.Point(0, 0)
        Me.panel_Options1.Name = "panel_Options1"
        Me.panel_Options1.Size = New System.Drawing.Size(548, 452)
        Me.panel_Options1.TabIndex = 4
        '
        'panel_Groups1
        '
        Me.panel_Groups1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel_Groups1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_Groups1.Location = New System.Drawing.Point(0, 0)
        Me.panel_Groups1.Name = "panel_Groups1"
        Me.panel_Groups1.Size = New System.Drawing.Size(548, 452)
        Me.panel_Groups1.TabIndex = 3
        '
        'sharedIcons
        '
        Me.sharedIcons.ImageStream = CType(resources.GetObject("imageList_Menu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.sharedIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.sharedIcons.Images.SetKeyName(0, "")
        Me.sharedIcons.Images.SetKeyName(1, "")
        Me.sharedIcons.Images.SetKeyName(2, "")
        Me.sharedIcons.Images.SetKeyName(3, "")
        '
        'timer1
        '
        AddHandler Me.timer1.Tick, AddressOf Me.timer1_Tick
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 514)
        Me.Controls.Add(Me.horisontalContainer)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.menuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuStrip1
        Me.MinimumSize = New System.Drawing.Size(709, 442)
        Me.Name = "Form1"
        Me.Text = "Active Directory User Editor"
        AddHandler Me.Load, AddressOf Me.MainForm_Load
        AddHandler Me.Shown, AddressOf Me.MainForm_Shown
        Me.contextMenuStrip_Groups.ResumeLayout(False)
        Me.contextMenuStrip_About.ResumeLayout(False)
        Me.contextMenuStrip_OnMachine.ResumeLayout(False)
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.horisontalContainer.Panel1.ResumeLayout(False)
        Me.horisontalContainer.Panel2.ResumeLayout(False)
        Me.horisontalContainer.ResumeLayout(False)
        Me.verticalContainer.Panel1.ResumeLayout(False)
        Me.verticalContainer.Panel2.ResumeLayout(False)
        Me.verticalContainer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private menuStrip1 As System.Windows.Forms.MenuStrip
    Private menu4_new As System.Windows.Forms.ToolStripMenuItem
    Private menu4_Group As System.Windows.Forms.ToolStripMenuItem
    Private menu4_organizationalUnits As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private menu4_user As System.Windows.Forms.ToolStripMenuItem
    Private menu4_renameCurrentDomain As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private menu4_Exit As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Private menu7_ChangeWallPaper As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private horisontalContainer As System.Windows.Forms.SplitContainer
    Private verticalContainer As System.Windows.Forms.SplitContainer
    Friend panel_FrontPage1 As NavigationControl
    Private btn_Groups As System.Windows.Forms.ToolStripButton
    Private btn_Users As System.Windows.Forms.ToolStripButton
    Private btn_Options As System.Windows.Forms.ToolStripButton
    Private menu4_file As System.Windows.Forms.ToolStripMenuItem
    Private menu7_Exit As System.Windows.Forms.ToolStripMenuItem
    Private menu5_Help As System.Windows.Forms.ToolStripMenuItem
    Private menu7_about As System.Windows.Forms.ToolStripMenuItem
    Private contextMenuStrip_Groups As System.Windows.Forms.ContextMenuStrip
    Private menu2_EditGroup As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeperator9 As System.Windows.Forms.ToolStripSeparator
    Private menu2_DeleteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend panel_Contacts1 As ContactBrowser
    Private btn_Contacts As System.Windows.Forms.ToolStripButton
    Private imageList16 As System.Windows.Forms.ImageList
    Private contextMenuStrip_About As System.Windows.Forms.ContextMenuStrip
    Private menu5_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend panel_Groups1 As GroupedListViewControl
    Friend panel_Options1 As DomainLoginControl
    Private contextMenuStrip_OnMachine As System.Windows.Forms.ContextMenuStrip
    Private menu3_NewSearchFromHere As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Private menu3_Properties As System.Windows.Forms.ToolStripMenuItem
    Friend treeView1 As System.Windows.Forms.TreeView
    Private imageList1 As System.Windows.Forms.ImageList
    Public sharedIcons As System.Windows.Forms.ImageList
    Private menu4_NetworkUsers As System.Windows.Forms.ToolStripMenuItem
    Private menu4_NetworkFolder As System.Windows.Forms.ToolStripMenuItem
    Private timer1 As System.Windows.Forms.Timer
    Private menu3_Refresh As System.Windows.Forms.ToolStripMenuItem
    Private menu3_DeleteDomain As System.Windows.Forms.ToolStripMenuItem
    Private btn_MeetingManager As System.Windows.Forms.ToolStripButton
    Private menu7_SaveSettings As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private menu3_GroupFiltering As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend treeView2 As System.Windows.Forms.TreeView
    Private toolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private menu7_CheckNewVersion As System.Windows.Forms.ToolStripMenuItem
End Class
