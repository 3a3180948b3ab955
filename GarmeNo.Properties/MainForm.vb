Imports System.IO
Imports System.Threading

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Name given to the root node that OU_Tree puts at the top of the container picker. This tells
    ''' it apart from the directory nodes below it, which get GUID names.
    ''' </summary>
    Public Const DomainRootName As String = "__DOMAIN_ROOT"

    Friend GroupName As String = String.Empty
    Friend GroupType As String = String.Empty

#Region "MainForm"

    ''' <summary>
    ''' Order matters here. Saved settings are first restored into the Options panel and treeView1.
    ''' The starting panel is then picked from what was restored, and the login dialog appears only
    ''' when credentials are still missing. The timer starts last, after the domain tree has been
    ''' filled and sorted.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Turns off the WinForms check that throws when a control is touched from a thread other
        ' than the one that created it; getAllUsersInTreeNode reads treeView1 and the Options
        ' panel from a worker thread.
        CheckForIllegalCrossThreadCalls = False

        ' Only this return value from CheckLicense leads to the stored settings being parsed back
        ' into the form. Any other value leaves the Options fields and treeView1 as the designer
        ' built them.
        If LicenseStore.CheckLicense() = 401 Then
            LoadRegMigration()
        End If

        panel_FrontPage1.Visible = True
        panel_Contacts1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False

        ' With no server restored, the Options panel replaces the front page so the user lands
        ' where the server can be entered.
        If panel_Options1.comboBox1.Text.Length = 0 Then
            panel_Options1.Visible = True
            panel_FrontPage1.Visible = False
        End If


        ' Either credential field being empty brings up the login dialog. Its values are copied
        ' into the Options panel before validation, so they stay there even when validation fails.
        If panel_Options1.txtUsername.Text.Length < 1 OrElse panel_Options1.txtPassword.Text.Length < 1 Then

            Dim frm As New LoginForm()
            frm.ShowDialog(Me)

            If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then

                panel_Options1.txtPassword.Text = frm.txtPassword.Text
                panel_Options1.txtUsername.Text = frm.txtUsername.Text
                panel_Options1.comboBox1.Text = frm.comboBox1.Text
                panel_Options1.comboBoxDomains.Text = frm.comboBoxDomains.Text
                Try

                    ' IsControllerValid is given the server name typed in the dialog. A False
                    ' result gets the failed-credentials message, while an exception is taken by
                    ' the Catch below and reported as an incomplete login.
                    If Not panel_Options1.IsControllerValid(frm.comboBox1.Text) Then
                        System.Windows.Forms.MessageBox.Show("Authentication failed, please check your credentials", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                    Else
                        ' Settings are persisted only after the server check passes, so rejected
                        ' credentials are not written out.
                        onSaveSettings()
                    End If

                Catch
                    System.Windows.Forms.MessageBox.Show("Authentication was not completed. Please go to Options page and set the correct credentials before you continue.", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                End Try
            End If
        End If
        treeView1.Sort()
        LicenseControl.Reg.RegStart("51B309D1-E724-4F6E-9AE4-84A92E0D5838", 1)
        ' Ticks once per second; timer1_Tick has an empty body.
        timer1.Interval = 1000
        timer1.Start()
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the Options fields and the domain list from LicenseStore._LicStatus in the layout
    ''' onSaveSettings writes. That layout is username, password, domain list text and server, then
    ''' one name and one path per saved domain.
    ''' </summary>
    Private Sub LoadRegMigration()

        ' Regex.Split treats "{}" as two literal characters because the braces do not form a
        ' quantifier. Every saved field ends with "{}", so the last array element is an empty
        ' string.
        Dim settings As String() = System.Text.RegularExpressions.Regex.Split(LicenseStore._LicStatus, "{}")

        ' With too few elements the text holds no settings, and nothing on the form is changed.
        If settings.GetUpperBound(0) > 1 Then
            panel_Options1.txtUsername.Text = settings(0)
            panel_Options1.txtPassword.Text = settings(1)
            panel_Options1.comboBoxDomains.Text = settings(2)
            panel_Options1.comboBox1.Text = settings(3)
            Dim iValuated As Int32 = 0
            ' Existing domain nodes are dropped before the saved ones are added, so a second
            ' restore (from menu4_NetworkUsers_Click) replaces the list instead of stacking
            ' copies.
            treeView1.Nodes.Clear()

            ' Domain entries start at index 4 and come in name/path pairs; an upper bound above 5
            ' means at least one pair plus the trailing empty element.
            If settings.GetUpperBound(0) > 5 Then
                ' iValuated flips on every pass, so only indices 4, 6, 8, ... become nodes and i +
                ' 1 supplies each path. Example: "u{}p{}d{}s{}A{}pA{}B{}pB{}" splits into 9
                ' elements (upper bound 8). The loop runs i = 4..6 and adds nodes A and B with
                ' paths pA and pB.
                For i As Int32 = 4 To settings.GetUpperBound(0) - 2
                    If iValuated = 0 Then
                        treeView1.Nodes.Add("node" + settings(i), settings(i))
                        treeView1.Nodes("node" + settings(i)).ToolTipText = settings(i + 1).Replace("{server}", settings(3))
                        ' Each restored node gets the same context menu as nodes added later
                        ' through OU_Tree or does_OU_Tree_Reload.
                        treeView1.Nodes("node" + settings(i)).ContextMenuStrip = contextMenuStrip_OnMachine
                        iValuated = 1
                    Else
                        iValuated = 0
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web page with the shell's default handler.
    ''' </summary>
    Private Sub menu7_ChangeWallPaper_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start("http://www.corvant-holding.example/en/products/participates")
    End Sub

    ''' <summary>
    ''' Application.Exit closes forms through the normal close path, unlike menu7_Exit_Click.
    ''' </summary>
    Private Sub menu4_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Application.[Exit]()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' The version check runs on its own thread so a slow or unreachable service cannot hold up the
    ''' form once it is shown.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs)
        Dim updateCheck As New Thread(AddressOf CheckForNewVersions)
        updateCheck.Start()
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. After a 3 second delay it sends the product version, machine name
    ''' and product name to VersionCheckClient. It parses the reply and the local version as
    ''' System.Version and offers the update page only when the reply is higher. Every failure,
    ''' including a reply that is not a valid version string, is swallowed without a message.
    ''' </summary>
    Private Shared Sub CheckForNewVersions()
        Try
            Thread.Sleep(3000)
            Dim sCompName As String = System.Environment.MachineName
            Dim sNetFVersion As String = Application.ProductVersion

            Dim versionCheck As New VersionCheckClient()

            Dim latestVersion As String = versionCheck.CheckAllVersion(sNetFVersion, sCompName, LicenseStore._prodName)

            Dim newVersion As New Version(latestVersion)
            Dim currentVersion As New Version(sNetFVersion)

            ' Version compares component by component as numbers, so "1.2.10" counts as newer than
            ' "1.2.9", which a plain string comparison would get wrong.
            If newVersion > currentVersion Then
                If System.Windows.Forms.MessageBox.Show("We have released new updates of the product, would you like to go to the site to check out the latest changes.", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        System.Diagnostics.Process.Start("http://www.product-updates.example")
                    Catch
                    End Try
                End If
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Both shared values are assigned before the about dialog is created and shown.
    ''' </summary>
    Private Sub menu7_about_Click(ByVal sender As Object, ByVal e As EventArgs)
        FenriRio.Net.License.Lic.ApplicationName = System.Windows.Forms.Application.ProductName
        FenriRio.Net.License.Lic.RegVersion = System.Windows.Forms.Application.ProductVersion

        Dim aboutForm As New FenriRio.Net.License.AboutForm()
        aboutForm.ShowDialog()
    End Sub

    Private Sub menu7_RegisterFileTypes_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub menu2_ReloadDomains_Click(ByVal sender As Object, ByVal e As EventArgs)
        does_OU_Tree_Reload()
    End Sub

    ''' <summary>
    ''' After the domain list dialog closes, selecting navigation node 2 raises
    ''' treeView2_AfterSelect when that changes the selection. That handler rebuilds the groups list
    ''' from the reloaded domains.
    ''' </summary>
    Private Sub menu2_DeleteGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        does_OU_Tree_Reload()
        panel_Groups1.Refresh()
        treeView2.SelectedNode = treeView2.Nodes(2)
        treeView2.Focus()
    End Sub

    Private Sub treeView2_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        treeView2.Refresh()
        panel_Groups1.Refresh()
    End Sub

    ''' <summary>
    ''' Clearing the selection means that picking the same navigation node again counts as a change
    ''' and raises treeView2_AfterSelect once more.
    ''' </summary>
    Private Sub treeView2_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        treeView2.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Round-trips the domain list through DomainTreeForm. Each top-level node of treeView1 is
    ''' copied by name, text and tooltip into the dialog, and the dialog is shown modally. treeView1
    ''' is then rebuilt from whatever the dialog's tree holds, whatever the dialog result. Only
    ''' top-level nodes and those three properties cross in either direction, and the local context
    ''' menu is reattached on the way back.
    ''' </summary>
    Private Sub does_OU_Tree_Reload()
        Dim domainTree As New DomainTreeForm()
        domainTree._Domain = panel_Options1.comboBox1.Text
        domainTree.treeView1.Nodes.Clear()
        ' The dialog shares the form's icon list so node images match.
        domainTree.treeView1.ImageList = sharedIcons

        For Each node As TreeNode In treeView1.Nodes
            domainTree.treeView1.Nodes.Add(node.Name, node.Text)
            domainTree.treeView1.Nodes(node.Name).ToolTipText = node.ToolTipText
            domainTree.treeView1.Nodes(node.Name).ContextMenuStrip = domainTree.contextMenuStrip1
        Next
        domainTree.treeView1.SelectedNode = treeView1.SelectedNode
        domainTree.treeView1.Focus()
        domainTree.ShowDialog()
        ' Runs only after ShowDialog returns, so the dialog's edits are final before treeView1 is
        ' replaced.
        treeView1.Nodes.Clear()


        For Each node As TreeNode In domainTree.treeView1.Nodes
            treeView1.Nodes.Add(node.Name, node.Text)
            treeView1.Nodes(node.Name).ToolTipText = node.ToolTipText
            treeView1.Nodes(node.Name).ContextMenuStrip = contextMenuStrip_OnMachine
        Next
        treeView1.Sort()
    End Sub

    ''' <summary>
    ''' Builds a tree of directory containers under the configured server in NodeSelectionForm,
    ''' shows it modally and applies the result to treeView1. "_CREATE_" adds a domain node named
    ''' from the dialog's text box, with the chosen container's path as tooltip. "_EDIT_" renames
    ''' the selected node and replaces its path. Any other StrVal only shows the picker and changes
    ''' nothing.
    ''' </summary>
    Private Sub OU_Tree(ByVal StrVal As String)
        Dim nodeSelection As New NodeSelectionForm()
        nodeSelection.treeView1.ImageList = sharedIcons
        Dim server As String = panel_Options1.comboBox1.Text
        ' This literal is handed to AddChildNodes as its rootDomain argument, where it takes part
        ' only in the name comparison that decides which children are kept.
        Dim uPassw As String = "password"
        Cursor.Current = Cursors.WaitCursor

        ' Edit mode prefills the text box with the current name and changes the dialog title and
        ' hint.
        If StrVal = "_EDIT_" Then
            nodeSelection.Text = "Edit domain"
            nodeSelection.label3.Text = "Update this domain with a new name."
            nodeSelection.textBox1.Text = treeView1.SelectedNode.Text
        End If
        ' BeginUpdate suspends repainting while the whole container hierarchy is added; EndUpdate
        ' below redraws once.
        nodeSelection.treeView1.BeginUpdate()

        Dim rootNode As New TreeNode(If(server = "", Environment.GetEnvironmentVariable("USERDOMAIN") & "\", server))
        rootNode.ToolTipText = "Your domain"
        rootNode.Name = DomainRootName
        rootNode.Tag = "LDAP://" + server
        nodeSelection.treeView1.Nodes.Add(rootNode)
        'get child nodes
        AddChildNodes(rootNode, uPassw)

        ' The root is the only top-level node added, so it is opened to show the first level of
        ' containers straight away.
        If nodeSelection.treeView1.Nodes.Count = 1 Then
            nodeSelection.treeView1.Nodes(0).Expand()
        End If

        nodeSelection.treeView1.EndUpdate()
        Cursor.Current = Cursors.[Default]
        ' Modal; the text box and the picker's selected node are read only after it closes.
        nodeSelection.ShowDialog()

        If nodeSelection.DialogResult = System.Windows.Forms.DialogResult.OK Then
            If StrVal = "_CREATE_" Then
                ' The key is "node" plus the typed name, the same scheme LoadRegMigration uses, so
                ' the lookup on the next line finds a node by that key.
                treeView1.Nodes.Add("node" & nodeSelection.textBox1.Text, nodeSelection.textBox1.Text)
                treeView1.Nodes("node" + nodeSelection.textBox1.Text).ToolTipText = nodeSelection.treeView1.SelectedNode.ToolTipText
            ElseIf StrVal = "_EDIT_" Then
                ' Only Text changes; the node's Name key keeps its old "node" plus name value.
                treeView1.SelectedNode.Text = nodeSelection.textBox1.Text
                treeView1.SelectedNode.ToolTipText = nodeSelection.treeView1.SelectedNode.ToolTipText
                treeView1.Sort()
            End If
        End If

        ' Nodes added above have no context menu, so every node is given
        ' contextMenuStrip_OnMachine again.
        For Each node As TreeNode In treeView1.Nodes
            node.ContextMenuStrip = contextMenuStrip_OnMachine
        Next
        treeView1.Sort()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here once
        ' its values have been read.
        nodeSelection.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the create flow, switches the navigation to the groups page so the new domain appears
    ''' in its list, and persists the result.
    ''' </summary>
    Private Sub menu2_EditGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        OU_Tree("_CREATE_")
        panel_Groups1.Refresh()
        treeView2.SelectedNode = treeView2.Nodes(2)
        treeView2.Focus()

        onSaveSettings()
    End Sub

    ''' <summary>
    ''' Serialises the Options fields and every domain node into the one string LoadRegMigration
    ''' reads back. The order is username, password, domain list text and server, then each node's
    ''' text and path, with every field followed by "{}". A field that itself contains "{}" would
    ''' split into extra fields on reload and shift everything after it.
    ''' </summary>
    Friend Sub onSaveSettings()
        Dim settings As String = String.Empty
        settings = settings + panel_Options1.txtUsername.Text + "{}"
        settings = settings + panel_Options1.txtPassword.Text + "{}"
        settings = settings + panel_Options1.comboBoxDomains.Text + "{}"
        settings = settings + panel_Options1.comboBox1.Text + "{}"

        For Each node As TreeNode In treeView1.Nodes
            settings = settings + node.Text + "{}"
            Dim path As String = node.ToolTipText
            For l As Integer = 0 To panel_Options1.comboBox1.Items.Count - 1 Step 1
                path = path.Replace(panel_Options1.comboBox1.Items(l).ToString(), "{server}")
            Next
            settings = settings + path + "{}"
        Next
        ' WriteLicense receives the complete string in one call; nothing is written per field.
        LicenseStore.WriteLicense(settings)
    End Sub

    ''' <summary>
    ''' Despite the handler name, this shows the front page and hides the other three panels.
    ''' </summary>
    Private Sub btn_Contacts_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_FrontPage1.Visible = True
        panel_Contacts1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the contacts panel directly, then selects navigation node 1. That node's branch in
    ''' treeView2_AfterSelect checks the settings and loads the contacts.
    ''' </summary>
    Private Sub btn_Groups_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = True
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(1)
    End Sub

    ''' <summary>
    ''' Dispatches on the selected navigation node's position: 0 front page, 1 contacts of the
    ''' selected domain loaded on a worker thread, 2 saved domains grouped by initial, 3 Options, 4
    ''' nothing. Branches 0 to 2 go through WizardCheck, which shows the front page itself before
    ''' returning False on missing credentials.
    ''' </summary>
    Private Sub treeView2_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        If treeView2.SelectedNode.Index = 0 Then
            If WizardCheck() Then
                panel_Contacts1.Visible = False
                panel_Groups1.Visible = False
                panel_FrontPage1.Visible = True
                panel_Options1.Visible = False

                treeView1.SelectedNode = Nothing

                Exit Sub
            End If

        ElseIf treeView2.SelectedNode.Index = 1 Then

            Try
                If WizardCheck() Then
                    ' With no saved domains the front page is shown instead of an empty contacts
                    ' page.
                    If treeView1.Nodes.Count <> 0 Then
                        panel_Contacts1.Visible = True
                        panel_FrontPage1.Visible = False
                        panel_Groups1.Visible = False
                        panel_Options1.Visible = False

                        ' label1 keeps its old text when no domain node is selected.
                        Try
                            panel_Contacts1.label1.Text = treeView1.SelectedNode.Text
                        Catch
                        End Try

                        ' Each empty field stops the load with its own message, after the contacts
                        ' panel has already been made visible.
                        If String.IsNullOrEmpty(panel_Options1.comboBox1.Text) Then
                            System.Windows.Forms.MessageBox.Show("Domain User field cannot be empty. Please provide a domain entry.", "Verify Domain value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If String.IsNullOrEmpty(panel_Options1.txtUsername.Text) Then
                            System.Windows.Forms.MessageBox.Show("Username field cannot be empty. Please provide a username.", "Verify username value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If String.IsNullOrEmpty(panel_Options1.txtPassword.Text) Then
                            System.Windows.Forms.MessageBox.Show("Password field cannot be empty. Please provide a password.", "Verify password field", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        Try
                            ' If the selection has an empty tooltip, or there is no selection at
                            ' all (the NullReferenceException lands in the Catch), the first
                            ' domain node is selected instead.
                            If treeView1.SelectedNode.ToolTipText.Length = 0 Then
                                treeView1.SelectedNode = treeView1.Nodes(0)
                            End If
                        Catch
                            treeView1.SelectedNode = treeView1.Nodes(0)
                        End Try

                        ' The list is cleared and the panel's credentials are set here, before the
                        ' worker thread starts adding items.
                        panel_Contacts1.listView1.Clear()
                        panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
                        panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

                        panel_Contacts1._Domain = panel_Options1.comboBox1.Text
                        panel_Contacts1._Username = panel_Options1.txtUsername.Text
                        panel_Contacts1._Password = panel_Options1.txtPassword.Text

                        ' The directory query runs on a separate MTA thread so the form stays
                        ' responsive; getAllUsersInTreeNode marshals each list addition back
                        ' through Invoke.
                        Dim listUsers As New Thread(AddressOf getAllUsersInTreeNode)
                        listUsers.SetApartmentState(ApartmentState.MTA)
                        listUsers.Start()
                    Else
                        panel_Contacts1.Visible = False
                        panel_FrontPage1.Visible = True
                        panel_Groups1.Visible = False
                        panel_Options1.Visible = False
                    End If
                End If
            Catch
            End Try

        ElseIf treeView2.SelectedNode.Index = 2 Then
            If WizardCheck() Then
                panel_Groups1.listView1.Clear()
                For Each node As TreeNode In treeView1.Nodes
                    ' Each domain becomes a list item keyed "Item_" plus its name, with image 0.
                    panel_Groups1.listView1.Items.Add("Item_" + node.Text, node.Text, 0)
                    ' The item joins the ListView group named by its first letter in upper case,
                    ' e.g. "sales" goes into group "S". When listView1 has no group of that name,
                    ' the indexer yields Nothing and the item stays ungrouped.
                    panel_Groups1.listView1.Items("Item_" + node.Text).Group = panel_Groups1.listView1.Groups(node.Text.Substring(0, 1).ToUpper())
                Next

                panel_Contacts1.Visible = False
                panel_FrontPage1.Visible = False
                panel_Groups1.Visible = True
                panel_Options1.Visible = False
                Exit Sub
            End If

        ElseIf treeView2.SelectedNode.Index = 3 Then
            panel_Contacts1.Visible = False
            panel_FrontPage1.Visible = False
            panel_Groups1.Visible = False
            panel_Options1.Visible = True
            Exit Sub

        ElseIf treeView2.SelectedNode.Index = 4 Then
        End If
    End Sub

    ''' <summary>
    ''' Worker-thread body started from treeView2_AfterSelect. It reads the selected node's path and
    ''' the credentials straight from the controls, asks ContactDirectory for all contacts and adds
    ''' each name to the list on the UI thread. Any exception ends the load quietly, leaving
    ''' whatever was added so far.
    ''' </summary>
    Private Sub getAllUsersInTreeNode()
        Try
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1

                    Dim name As String = objUsers(m).ContactName
                    ' Invoke blocks until the UI thread has added the item; name is declared
                    ' inside the loop, so each lambda captures that iteration's value.
                    Me.Invoke(New MethodInvoker(Sub() panel_Contacts1.listView1.Items.Add("item__" + name, name, 0)))

                Next
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected domain's contacts synchronously on the UI thread, after the same three
    ''' empty-field checks used elsewhere, and reports directory errors in a message box. Unlike the
    ''' worker-thread path, it also stores the domain's path in _LdapLocation and attaches the
    ''' selected-contact menu to the list.
    ''' </summary>
    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        panel_Contacts1.label1.Text = treeView1.SelectedNode.Text
        panel_Contacts1.Visible = True
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False

        If String.IsNullOrEmpty(panel_Options1.comboBox1.Text) Then
            System.Windows.Forms.MessageBox.Show("Domain User field cannot be empty. Please provide a domain entry.", "Verify Domain value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrEmpty(panel_Options1.txtUsername.Text) Then
            System.Windows.Forms.MessageBox.Show("Username field cannot be empty. Please provide a username.", "Verify username value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrEmpty(panel_Options1.txtPassword.Text) Then
            System.Windows.Forms.MessageBox.Show("Password field cannot be empty. Please provide a password.", "Verify password field", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)
            panel_Contacts1.listView1.Clear()
            panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
            panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1
                    ' Item keys here use "User__" plus the contact's ToString result; the other
                    ' load paths use "item__" or "items__" plus the name.
                    panel_Contacts1.listView1.Items.Add("User__" + objUsers(m).ToString(), objUsers(m).ContactName, 0)
                Next
            End If

            panel_Contacts1._LdapLocation = treeView1.SelectedNode.ToolTipText
            panel_Contacts1.listView1.ContextMenuStrip = panel_Contacts1.ctmSelectedContact
            panel_Contacts1._Domain = panel_Options1.comboBox1.Text
            panel_Contacts1._Username = panel_Options1.txtUsername.Text
            panel_Contacts1._Password = panel_Options1.txtPassword.Text

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Shows Options, then selects navigation node 3, whose AfterSelect branch shows the same
    ''' panel.
    ''' </summary>
    Private Sub btn_Options_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = False
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = True
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(3)
    End Sub

    ''' <summary>
    ''' Despite the handler name, this opens the groups panel; selecting navigation node 2 then
    ''' fills its list through treeView2_AfterSelect.
    ''' </summary>
    Private Sub btn_Users_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = False
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = True
        panel_Options1.Visible = False
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(2)
    End Sub

    ''' <summary>
    ''' Opens ContactDialog with False and an empty string when at least one domain is saved;
    ''' otherwise only the error message is shown.
    ''' </summary>
    Private Sub menu5_Delete_Click(ByVal sender As Object, ByVal e As EventArgs)
        If treeView1.Nodes.Count > 0 Then
            Dim contactDialog As New ContactDialog(False, String.Empty)
            contactDialog.ShowDialog(Me)

        Else

            System.Windows.Forms.MessageBox.Show("Group couldn't be created. Please make sure you have applied a domain in the list and the server is online.", "Error message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1)

        End If
    End Sub

    ''' <summary>
    ''' Runs the create flow and saves; an exception from either step is swallowed, so a failed add
    ''' shows nothing.
    ''' </summary>
    Private Sub menu3_NewSearchFromHere_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            OU_Tree("_CREATE_")
            onSaveSettings()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A right click would otherwise leave the previous node selected, so the clicked node is
    ''' selected first and the context menu and the load below act on it. The load repeats the steps
    ''' of treeView1_AfterSelect with every error swallowed.
    ''' </summary>
    Private Sub treeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        If e.Button = MouseButtons.Right Then
            treeView1.SelectedNode = e.Node
        End If
        Try

            panel_Contacts1.label1.Text = treeView1.SelectedNode.Text
            panel_Contacts1.Visible = True
            panel_FrontPage1.Visible = False
            panel_Groups1.Visible = False
            panel_Options1.Visible = False

            If String.IsNullOrEmpty(panel_Options1.comboBox1.Text) Then
                System.Windows.Forms.MessageBox.Show("Domain User field cannot be empty. Please provide a domain entry.", "Verify Domain value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If String.IsNullOrEmpty(panel_Options1.txtUsername.Text) Then
                System.Windows.Forms.MessageBox.Show("Username field cannot be empty. Please provide a username.", "Verify username value", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If String.IsNullOrEmpty(panel_Options1.txtPassword.Text) Then
                System.Windows.Forms.MessageBox.Show("Password field cannot be empty. Please provide a password.", "Verify password field", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)
            panel_Contacts1.listView1.Clear()
            panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
            panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1
                    panel_Contacts1.listView1.Items.Add("items__" + objUsers(m).ContactName, objUsers(m).ContactName, 0)
                Next
            End If
            panel_Contacts1._Domain = panel_Options1.comboBox1.Text
            panel_Contacts1._Username = panel_Options1.txtUsername.Text
            panel_Contacts1._Password = panel_Options1.txtPassword.Text
        Catch
        End Try
    End Sub

    Private Sub treeView2_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        If e.Button = MouseButtons.Right Then
            treeView2.SelectedNode = e.Node
        End If
    End Sub

    ''' <summary>
    ''' Reopens the domain list dialog and then saves, so edits made there are persisted at once.
    ''' </summary>
    Private Sub menu3_Properties_Click(ByVal sender As Object, ByVal e As EventArgs)
        does_OU_Tree_Reload()
        onSaveSettings()
    End Sub

    ''' <summary>
    ''' Recursively adds directory containers under node, depth first. node.Tag is the path passed
    ''' to DirectoryHelper.GetChildEntries, whose Hashtable maps each child's name to its path. A
    ''' child is kept if its name component type is 2, or if its lower-cased name equals "dc" plus
    ''' rootDomain plus "s". An exception at any level ends that level silently, so the tree may be
    ''' partial.
    ''' </summary>
    Private Sub AddChildNodes(ByVal node As TreeNode, ByVal rootDomain As String)
        Try
            Dim values As Hashtable = DirectoryHelper.GetChildEntries(CStr(node.Tag))
            ' get sorted list of child keys
            Dim children As New ArrayList()
            For Each key As Object In values.Keys
                children.Add(key)
            Next
            ' Hashtable keys come back in no set order, so they are copied out and sorted,
            ' ignoring case under the current culture, before nodes are added.
            children.Sort(StringComparer.CurrentCultureIgnoreCase)
            ' add ordered children
            For Each child As String In children
                Dim value As String = CStr(values(child))
                Dim childNode As New TreeNode(child)
                ' The child path goes into Tag, which the recursive call queries, and into
                ' ToolTipText, which OU_Tree copies onto the domain node the user picks.
                childNode.Tag = value
                childNode.ToolTipText = value
                ' A fresh GUID gives every node a distinct key, so containers with equal names at
                ' different levels cannot collide.
                childNode.Name = Guid.NewGuid().ToString()
                Dim nameType As Integer = DirectoryHelper.GetNameComponentType(child)
                If nameType = 2 OrElse child.ToLower() = ("dc" + rootDomain + "s").ToLower() Then
                    ' The first three characters of the name are cut from the display text, e.g.
                    ' "OU=Sales" shows as "Sales". A name shorter than three characters makes
                    ' Remove throw, and the Catch ends this level.
                    childNode.Text = childNode.Text.Remove(0, 3)
                    ' The component type doubles as the icon index into sharedIcons.
                    childNode.ImageIndex = nameType
                    node.Nodes.Add(childNode)
                    AddChildNodes(childNode, rootDomain)
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Environment.Exit ends the process at once with exit code -1, without the normal form closing
    ''' that Application.Exit goes through.
    ''' </summary>
    Private Sub menu7_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Environment.Exit(-1)
    End Sub

    Private Sub panel_FrontPage1_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Copies the local settings file from LicenseStore.GetLicenseFilePath into a chosen folder
    ''' under a fixed .ini name, asking first when that file already exists there. Any failure, from
    ''' the dialog or the copy, shows the same offline message.
    ''' </summary>
    Private Sub menu4_NetworkFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim browser As New FolderBrowserDialog()
            'Defines the initial directory, which appears in the folder drop-down list
            browser.SelectedPath = ""
            If browser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' The fixed file name is appended to the chosen folder path with a backslash.
                If File.Exists(browser.SelectedPath + "\Corvant_Userbase.ini") Then
                    If System.Windows.Forms.MessageBox.Show("The file already exists in the folder, would you like to override the content", "Corvant Network", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.OK Then
                        File.Copy(LicenseStore.GetLicenseFilePath(), browser.SelectedPath + "\Corvant_Userbase.ini", True)
                    End If
                Else
                    File.Copy(LicenseStore.GetLicenseFilePath(), browser.SelectedPath + "\Corvant_Userbase.ini", True)
                End If
            End If
        Catch
            System.Windows.Forms.MessageBox.Show("The network CVN is currently offline, you might want to restart the harddrive or reinstall the program to get access to copy the network CVN to other computers.", "Network error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Imports a settings file. The chosen file replaces the local one, after confirmation if one
    ''' exists. The same license check as in the constructor then decides whether its contents are
    ''' loaded into the form.
    ''' </summary>
    Private Sub menu4_NetworkUsers_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As New OpenFileDialog()
        dlg.InitialDirectory = "C:\"
        dlg.Filter = "Veltra_Userbase.ini|*.ini"
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim sPath As String = LicenseStore.GetLicenseFilePath()

            If File.Exists(sPath) Then
                If System.Windows.Forms.MessageBox.Show("The file already exists in the folder, would you like to override the content", "Corvant Network Drive", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                    ' The old file is deleted first because File.Copy without the overwrite flag
                    ' throws when the target exists.
                    File.Delete(sPath)
                    File.Copy(dlg.FileName, sPath)
                End If
            Else
                File.Copy(dlg.FileName, sPath)
            End If

            ' LoadRegMigration clears treeView1 before adding the imported domains, so they
            ' replace the current list.
            If LicenseStore.CheckLicense() = 401 Then
                LoadRegMigration()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Guard for the navigation handlers: it returns True only when both credential fields hold
    ''' text. Otherwise it switches to the front page itself, so callers just stop.
    ''' </summary>
    Private Function WizardCheck() As Boolean
        If panel_Options1.txtPassword.Text.Length < 1 OrElse panel_Options1.txtUsername.Text.Length < 1 Then
            panel_Contacts1.Visible = False
            panel_FrontPage1.Visible = True
            panel_Groups1.Visible = False
            panel_Options1.Visible = False

            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removes the selected domain only on Yes, but settings are saved either way; on No that
    ''' rewrites the unchanged list.
    ''' </summary>
    Private Sub menu3_DeleteDomain_Click(ByVal sender As Object, ByVal e As EventArgs)
        If System.Windows.Forms.MessageBox.Show("Do you want to delete this domain?", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            treeView1.SelectedNode.Remove()
            treeView1.Sort()
        End If
        onSaveSettings()
    End Sub

    ''' <summary>
    ''' Despite the name, this opens the container picker in edit mode for the selected domain.
    ''' </summary>
    Private Sub menu3_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        OU_Tree("_EDIT_")
    End Sub

    Private Sub btn_MeetingManager_Click(ByVal sender As Object, ByVal e As EventArgs)
        onSaveSettings()
    End Sub

    Private Sub menu7_SaveSettings_Click(ByVal sender As Object, ByVal e As EventArgs)
        onSaveSettings()
    End Sub

    ''' <summary>
    ''' With at least one domain saved, opens ContactDialog with True and the selected domain's
    ''' path. On OK it shows a confirmation and adds a fixed contact through a ContactDirectory.
    ''' </summary>
    Private Sub menu3_GroupFiltering_Click(ByVal sender As Object, ByVal e As EventArgs)
        If treeView1.Nodes.Count > 0 Then
            Dim contactDialog As New ContactDialog(True, treeView1.SelectedNode.ToolTipText)
            contactDialog.ShowDialog(Me)

            If contactDialog.DialogResult = System.Windows.Forms.DialogResult.OK Then
                System.Windows.Forms.MessageBox.Show("Ok group was deleted")
                Dim LDAP As New ContactDirectory("LDAP://" + panel_Options1.comboBox1.Text, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)
                LDAP.AddContactToOU(New Contact("CN=Corvant Support"))
            End If
        Else

            System.Windows.Forms.MessageBox.Show("The domain couldn't be removed. Please make sure you have applied a domain in the list and the server is online.", "Error message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1)

        End If
    End Sub

    ''' <summary>
    ''' Same check as CheckForNewVersions, but started by the user on the UI thread, without the
    ''' delay, and with feedback in every case. The user gets an update offer, a "no updates" note
    ''' when the returned version is equal or lower, or an error note when the call or the version
    ''' parse fails.
    ''' </summary>
    Private Sub menu7_CheckNewVersion_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim sCompName As String = System.Environment.MachineName
            Dim sNetFVersion As String = Application.ProductVersion

            Dim versionCheck As New VersionCheckClient()

            Dim latestVersion As String = versionCheck.CheckAllVersion(sNetFVersion, sCompName, LicenseStore._prodName)
            Dim newVersion As New Version(latestVersion)
            Dim currentVersion As New Version(sNetFVersion)

            If newVersion > currentVersion Then
                If System.Windows.Forms.MessageBox.Show("We have released new updates of the product, would you like to go to the site to check out the latest changes.", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        System.Diagnostics.Process.Start("http://www.product-updates.example")
                    Catch
                    End Try
                End If
            Else
                System.Windows.Forms.MessageBox.Show("There are no updates available, please look here again at a later time.", "Active Directory User Editor")
            End If
        Catch
            System.Windows.Forms.MessageBox.Show("Automatic update was not completed. Please try again later", "Active Directory User Editor")
        End Try
    End Sub
End Class
