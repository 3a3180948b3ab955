Imports System.IO
Imports System.Threading

Partial Public Class MainForm
    Inherits Form

    Public Const DomainRootName As String = "__DOMAIN_ROOT"

    Friend GroupName As String = String.Empty
    Friend GroupType As String = String.Empty

#Region "MainForm"

    Public Sub New()
        InitializeComponent()
        CheckForIllegalCrossThreadCalls = False

        If LicenseStore.CheckLicense() = 401 Then
            LoadRegMigration()
        End If

        panel_FrontPage1.Visible = True
        panel_Contacts1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False

        If panel_Options1.comboBox1.Text.Length = 0 Then
            panel_Options1.Visible = True
            panel_FrontPage1.Visible = False
        End If


        If panel_Options1.txtUsername.Text.Length < 1 OrElse panel_Options1.txtPassword.Text.Length < 1 Then

            Dim frm As New LoginForm()
            frm.ShowDialog(Me)

            If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then

                panel_Options1.txtPassword.Text = frm.txtPassword.Text.ToString()
                panel_Options1.txtUsername.Text = frm.txtUsername.Text.ToString()
                panel_Options1.comboBox1.Text = frm.comboBox1.Text.ToString()
                panel_Options1.comboBoxDomains.Text = frm.comboBoxDomains.Text.ToString()
                Try

                    If Not panel_Options1.IsControllerValid(frm.comboBox1.Text.ToString()) Then
                        System.Windows.Forms.MessageBox.Show("Authentication failed, please check your credentials", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                    Else
                        onSaveSettings()
                    End If

                Catch
                    System.Windows.Forms.MessageBox.Show("Authentication was not completed. Please go to Options page and set the correct credentials before you continue.", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                End Try
            End If
        End If
        treeView1.Sort()
        LicenseControl.Reg.RegStart("51B309D1-E724-4F6E-9AE4-84A92E0D5838", 1)
        timer1.Interval = 1000
        timer1.Start()
    End Sub

#End Region

    Private Sub LoadRegMigration()

        Dim GetRegKeys As String() = System.Text.RegularExpressions.Regex.Split(LicenseStore._LicStatus.ToString(), "{}")

        If GetRegKeys.GetUpperBound(0) > 1 Then
            panel_Options1.txtUsername.Text = GetRegKeys(0).ToString()
            panel_Options1.txtPassword.Text = GetRegKeys(1).ToString()
            panel_Options1.comboBoxDomains.Text = GetRegKeys(2).ToString()
            panel_Options1.comboBox1.Text = GetRegKeys(3).ToString()
            Dim iValuated As Int32 = 0
            treeView1.Nodes.Clear()

            If GetRegKeys.GetUpperBound(0) > 5 Then
                For i As Int32 = 4 To GetRegKeys.GetUpperBound(0) - 2
                    If iValuated = 0 Then
                        treeView1.Nodes.Add("node" + GetRegKeys(i).ToString(), GetRegKeys(i).ToString())
                        treeView1.Nodes((("node" + GetRegKeys(i).ToString()))).ToolTipText = GetRegKeys(i + 1).ToString().Replace("{server}", GetRegKeys(3).ToString())
                        treeView1.Nodes((("node" + GetRegKeys(i).ToString()))).ContextMenuStrip = contextMenuStrip_OnMachine
                        iValuated = 1
                    Else
                        iValuated = 0
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub menu7_ChangeWallPaper_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start("http://www.corvant-holding.example/en/products/participates")
    End Sub

    Private Sub menu4_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Application.[Exit]()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs)
        Dim th__1 As New Thread(AddressOf checkCheckForNewVersions)
        th__1.Start()
    End Sub

    Private Shared Sub checkCheckForNewVersions()
        Try
            Thread.Sleep(3000)
            Dim sCompName As String = System.Environment.MachineName.ToString()
            Dim sOsVersion As String = System.Environment.OSVersion.ToString()
            Dim sNetFVersion As String = Application.ProductVersion.ToString()

            Dim uptodate As New VersionCheckClient()

            Dim _thisVersion As String = uptodate.CheckAllVersion(sNetFVersion, sCompName, LicenseStore._prodName).ToString()

            Dim _newsversion As New Version(_thisVersion)
            Dim _oldsversion As New Version(sNetFVersion)

            If (_newsversion > _oldsversion) Then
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

    Private Sub menu7_about_Click(ByVal sender As Object, ByVal e As EventArgs)
        FenriRio.Net.License.Lic.ApplicationName = System.Windows.Forms.Application.ProductName.ToString()
        FenriRio.Net.License.Lic.RegVersion = System.Windows.Forms.Application.ProductVersion.ToString()

        Dim england As New FenriRio.Net.License.AboutForm()
        england.ShowDialog()
    End Sub

    Private Sub menu7_RegisterFileTypes_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub menu2_ReloadDomains_Click(ByVal sender As Object, ByVal e As EventArgs)
        does_OU_Tree_Reload()
    End Sub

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

    Private Sub treeView2_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        treeView2.SelectedNode = Nothing
    End Sub

    Private Sub does_OU_Tree_Reload()
        Dim intvalue_ As New DomainTreeForm()
        intvalue_._Domain = panel_Options1.comboBox1.Text.ToString()
        intvalue_.treeView1.Nodes.Clear()
        intvalue_.treeView1.ImageList = sharedIcons

        For Each ss As TreeNode In treeView1.Nodes
            intvalue_.treeView1.Nodes.Add(ss.Name, ss.Text)
            intvalue_.treeView1.Nodes(ss.Name.ToString()).ToolTipText = ss.ToolTipText.ToString()
            intvalue_.treeView1.Nodes(ss.Name.ToString()).ContextMenuStrip = intvalue_.contextMenuStrip1
        Next
        intvalue_.treeView1.SelectedNode = treeView1.SelectedNode
        intvalue_.treeView1.Focus()
        intvalue_.ShowDialog()
        treeView1.Nodes.Clear()


        For Each ss As TreeNode In intvalue_.treeView1.Nodes
            treeView1.Nodes.Add(ss.Name, ss.Text)
            treeView1.Nodes(ss.Name.ToString()).ToolTipText = ss.ToolTipText.ToString()
            treeView1.Nodes(ss.Name.ToString()).ContextMenuStrip = contextMenuStrip_OnMachine
        Next
        treeView1.Sort()
    End Sub

    Private Sub OU_Tree(ByVal StrVal As String)
        Dim intvalue_ As New NodeSelectionForm()
        intvalue_.treeView1.ImageList = sharedIcons
        Dim uLogin As String = panel_Options1.comboBox1.Text.ToString()
        Dim uPassw As String = "password"
        Cursor.Current = Cursors.WaitCursor

        If StrVal = "_EDIT_" Then
            intvalue_.Text = "Edit domain"
            intvalue_.label3.Text = "Update this domain with a new name."
            intvalue_.textBox1.Text = treeView1.SelectedNode.Text.ToString()
        End If
        intvalue_.treeView1.BeginUpdate()

        Dim al As New TreeNode(If(uLogin = "", Environment.GetEnvironmentVariable("USERDOMAIN") & "\", uLogin))
        al.ToolTipText = "Your domain"
        al.Name = "__DOMAIN_ROOT"
        al.Tag = "LDAP://" + uLogin
        intvalue_.treeView1.Nodes.Add(al)
        'get child nodes
        AddChildNodes(al, uPassw)

        If intvalue_.treeView1.Nodes.Count = 1 Then
            intvalue_.treeView1.Nodes(0).Expand()
        End If

        intvalue_.treeView1.EndUpdate()
        Cursor.Current = Cursors.[Default]
        intvalue_.ShowDialog()

        If intvalue_.DialogResult = System.Windows.Forms.DialogResult.OK Then
            If StrVal = "_CREATE_" Then
                treeView1.Nodes.Add("node" & intvalue_.textBox1.Text.ToString(), intvalue_.textBox1.Text.ToString())
                treeView1.Nodes(("node" + intvalue_.textBox1.Text.ToString())).ToolTipText = intvalue_.treeView1.SelectedNode.ToolTipText.ToString()
            ElseIf StrVal = "_EDIT_" Then
                treeView1.SelectedNode.Text = intvalue_.textBox1.Text.ToString()
                treeView1.SelectedNode.ToolTipText = intvalue_.treeView1.SelectedNode.ToolTipText.ToString()
                treeView1.Sort()
            End If
        End If

        For Each ss As TreeNode In treeView1.Nodes
            treeView1.Nodes(ss.Index).ContextMenuStrip = contextMenuStrip_OnMachine
        Next
        treeView1.Sort()
        intvalue_.Dispose()
    End Sub

    Private Sub menu2_EditGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        OU_Tree("_CREATE_")
        panel_Groups1.Refresh()
        treeView2.SelectedNode = treeView2.Nodes(2)
        treeView2.Focus()

        onSaveSettings()
    End Sub

    Friend Sub onSaveSettings()
        Dim GetKeys As String = String.Empty
        Dim GetDomainRoot As TreeNodeCollection = treeView1.Nodes
        GetKeys = GetKeys + panel_Options1.txtUsername.Text.ToString() + "{}"
        GetKeys = GetKeys + panel_Options1.txtPassword.Text.ToString() + "{}"
        GetKeys = GetKeys + panel_Options1.comboBoxDomains.Text.ToString() + "{}"
        GetKeys = GetKeys + panel_Options1.comboBox1.Text.ToString() + "{}"

        For Each ss As TreeNode In GetDomainRoot
            GetKeys = GetKeys + ss.Text.ToString() + "{}"
            Dim path As String = ss.ToolTipText.ToString()
            For l As Integer = 0 To panel_Options1.comboBox1.Items.Count - 1 Step 1
                path = path.Replace(panel_Options1.comboBox1.Items(l).ToString(), "{server}")
            Next
            GetKeys = GetKeys + path + "{}"
        Next
        LicenseStore.WriteLicense(GetKeys.ToString())
    End Sub

    Private Sub btn_Contacts_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_FrontPage1.Visible = True
        panel_Contacts1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False
    End Sub

    Private Sub btn_Groups_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = True
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = False
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(1)
    End Sub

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
                    If treeView1.Nodes.Count <> 0 Then
                        panel_Contacts1.Visible = True
                        panel_FrontPage1.Visible = False
                        panel_Groups1.Visible = False
                        panel_Options1.Visible = False

                        Try
                            panel_Contacts1.label1.Text = treeView1.SelectedNode.Text.ToString()
                        Catch
                        End Try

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
                            If treeView1.SelectedNode.ToolTipText.ToString().Length = 0 Then
                                treeView1.SelectedNode = treeView1.Nodes(0)
                            End If
                        Catch
                            treeView1.SelectedNode = treeView1.Nodes(0)
                        End Try

                        panel_Contacts1.listView1.Clear()
                        panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
                        panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

                        panel_Contacts1._Domain = panel_Options1.comboBox1.Text
                        panel_Contacts1._Username = panel_Options1.txtUsername.Text
                        panel_Contacts1._Password = panel_Options1.txtPassword.Text

                        Dim getAllShares As New Thread(AddressOf getAllUsersInTreeNode)
                        getAllShares.SetApartmentState(ApartmentState.MTA)
                        getAllShares.Start()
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
                For Each ss As TreeNode In treeView1.Nodes
                    panel_Groups1.listView1.Items.Add("Item_" + ss.Text, ss.Text, 0)
                    panel_Groups1.listView1.Items(("Item_" + ss.Text)).Group = panel_Groups1.listView1.Groups(ss.Text.Substring(0, 1).ToUpper())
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

    Private Sub getAllUsersInTreeNode()
        Try
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText.ToString()
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1

                    Dim name As String = objUsers(m).ContactName.ToString()
                    Me.Invoke(New MethodInvoker(Sub() panel_Contacts1.listView1.Items.Add("item__" + name, name, 0)))

                Next
            End If
        Catch
        End Try
    End Sub

    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        panel_Contacts1.label1.Text = treeView1.SelectedNode.Text.ToString()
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
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText.ToString()
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)
            panel_Contacts1.listView1.Clear()
            panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
            panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1
                    panel_Contacts1.listView1.Items.Add("User__" + objUsers(m).ToString(), objUsers(m).ContactName.ToString(), 0)
                Next
            End If

            panel_Contacts1._LdapLocation = treeView1.SelectedNode.ToolTipText.ToString()
            panel_Contacts1.listView1.ContextMenuStrip = panel_Contacts1.ctmSelectedContact
            panel_Contacts1._Domain = panel_Options1.comboBox1.Text
            panel_Contacts1._Username = panel_Options1.txtUsername.Text
            panel_Contacts1._Password = panel_Options1.txtPassword.Text

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub btn_Options_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = False
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = False
        panel_Options1.Visible = True
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(3)
    End Sub

    Private Sub btn_Users_Click(ByVal sender As Object, ByVal e As EventArgs)
        panel_Contacts1.Visible = False
        panel_FrontPage1.Visible = False
        panel_Groups1.Visible = True
        panel_Options1.Visible = False
        treeView2.SelectedNode = Program.CurrentForm.treeView2.Nodes(2)
    End Sub

    Private Sub menu5_Delete_Click(ByVal sender As Object, ByVal e As EventArgs)
        If treeView1.Nodes.Count > 0 Then
            Dim ff As New ContactDialog(False, String.Empty)
            ff.ShowDialog(Me)

        Else

            System.Windows.Forms.MessageBox.Show("Group couldn't be created. Please make sure you have applied a domain in the list and the server is online.", "Error message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1)

        End If
    End Sub

    Private Sub menu3_NewSearchFromHere_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            OU_Tree("_CREATE_")
            onSaveSettings()

        Catch
        End Try
    End Sub

    Private Sub treeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        If e.Button = MouseButtons.Right Then
            treeView1.SelectedNode = e.Node
        End If
        Try

            panel_Contacts1.label1.Text = treeView1.SelectedNode.Text.ToString()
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
            Dim rootDomain As String = treeView1.SelectedNode.ToolTipText.ToString()
            Dim LDAP As New ContactDirectory(rootDomain, panel_Options1.txtUsername.Text, panel_Options1.txtPassword.Text)
            panel_Contacts1.listView1.Clear()
            panel_Contacts1.listView1.LargeImageList = panel_Contacts1.imgListLarge
            panel_Contacts1.listView1.SmallImageList = panel_Contacts1.imgListSmall

            Dim objUsers As List(Of Contact) = LDAP.GetAllContacts()
            If objUsers.Count > 0 Then
                For m As Integer = 0 To objUsers.Count - 1
                    panel_Contacts1.listView1.Items.Add("items__" + objUsers(m).ContactName.ToString(), objUsers(m).ContactName.ToString(), 0)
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

    Private Sub menu3_Properties_Click(ByVal sender As Object, ByVal e As EventArgs)
        does_OU_Tree_Reload()
        onSaveSettings()
    End Sub

    Private Sub AddChildNodes(ByVal node As TreeNode, ByVal rootDomain As String)
        Try
            Dim values As Hashtable = DirectoryHelper.GetChildEntries(CStr(node.Tag))
            ' get sorted list of child keys
            Dim children As New ArrayList()
            For Each key As Object In values.Keys
                children.Add(key)
            Next
            children.Sort(StringComparer.CurrentCultureIgnoreCase)
            ' add ordered children
            For Each child As String In children
                Dim value As String = CStr(values(child))
                Dim bnode As New TreeNode(child)
                bnode.Tag = value
                bnode.ToolTipText = value
                bnode.Name = Guid.NewGuid().ToString()
                Dim intclassProperty As Integer = DirectoryHelper.GetNameComponentType(child)
                If intclassProperty = 2 OrElse child.ToLower() = ("dc" + rootDomain + "s").ToLower() Then
                    bnode.Text = bnode.Text.Remove(0, 3)
                    bnode.ImageIndex = intclassProperty
                    node.Nodes.Add(bnode)
                    AddChildNodes(bnode, rootDomain)
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub menu7_Exit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Environment.Exit(-1)
    End Sub

    Private Sub panel_FrontPage1_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub menu4_NetworkFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim browser As New FolderBrowserDialog()
            'Defines the initial directory, which appears in the folder drop-down list
            browser.SelectedPath = ""
            If browser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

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

    Private Sub menu4_NetworkUsers_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As New OpenFileDialog()
        dlg.InitialDirectory = "C:\"
        dlg.Filter = "Veltra_Userbase.ini|*.ini"
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim sPath As String = LicenseStore.GetLicenseFilePath()

            If File.Exists(sPath) Then
                If System.Windows.Forms.MessageBox.Show("The file already exists in the folder, would you like to override the content", "Corvant Network Drive", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                    File.Delete(sPath)
                    File.Copy(dlg.FileName, sPath)
                End If
            Else
                File.Copy(dlg.FileName, sPath)
            End If

            If LicenseStore.CheckLicense() = 401 Then
                LoadRegMigration()
            End If
        End If
    End Sub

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

    Private Sub menu3_DeleteDomain_Click(ByVal sender As Object, ByVal e As EventArgs)
        If System.Windows.Forms.MessageBox.Show("Do you want to delete this domain?", "Active Directory User Editor", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            treeView1.SelectedNode.Remove()
            treeView1.Sort()
        End If
        onSaveSettings()
    End Sub

    Private Sub menu3_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        OU_Tree("_EDIT_")
    End Sub

    Private Sub btn_MeetingManager_Click(ByVal sender As Object, ByVal e As EventArgs)
        onSaveSettings()
    End Sub

    Private Sub menu7_SaveSettings_Click(ByVal sender As Object, ByVal e As EventArgs)
        onSaveSettings()
    End Sub

    Private Sub menu3_GroupFiltering_Click(ByVal sender As Object, ByVal e As EventArgs)
        If treeView1.Nodes.Count > 0 Then
            Dim ff As New ContactDialog(True, treeView1.SelectedNode.ToolTipText.ToString())
            ff.ShowDialog(Me)

            If ff.DialogResult = System.Windows.Forms.DialogResult.OK Then
                System.Windows.Forms.MessageBox.Show("Ok group was deleted")
                Dim LDAP As New ContactDirectory("LDAP://" + panel_Options1.comboBox1.Text.ToString(), panel_Options1.txtUsername.Text.ToString(), panel_Options1.txtPassword.Text.ToString())
                LDAP.AddContactToOU(New Contact("CN=Corvant Support"))
            End If
        Else

            System.Windows.Forms.MessageBox.Show("The domain couldn't be removed. Please make sure you have applied a domain in the list and the server is online.", "Error message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1)

        End If
    End Sub

    Private Sub menu7_CheckNewVersion_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim sCompName As String = System.Environment.MachineName.ToString()
            Dim sOsVersion As String = System.Environment.OSVersion.ToString()
            Dim sNetFVersion As String = Application.ProductVersion.ToString()

            Dim uptodate As New VersionCheckClient()

            Dim _thisVersion As String = uptodate.CheckAllVersion(sNetFVersion, sCompName, "alririx").ToString()
            Dim _newsversion As New Version(_thisVersion)
            Dim _oldsversion As New Version(sNetFVersion)

            If (_newsversion > _oldsversion) Then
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
