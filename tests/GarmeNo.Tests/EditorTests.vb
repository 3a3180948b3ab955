<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The editor's jobs, driven through MainForm as Program.Main starts it, against the directory
''' stand-in.
''' </summary>
Public Class EditorTests

    Private Const SalesPath As String = "ldap://127.0.0.1:389/OU=Sales,DC=corp,DC=test"
    Private Const StaffPath As String = "ldap://127.0.0.1:389/OU=Staff,DC=corp,DC=test"

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Private Shared Function Items(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub FirstStartLogsInAndSavesTheSettings()
        Dim form As MainForm = Editor.FirstStart()
        Assert.StartsWith("Login|", Editor.Shown(0))
        Assert.True(form.panel_Options1.Visible)
        Assert.Equal(401, LicenseStore.CheckLicense())
        Assert.StartsWith(Ui.User & "{}" & Ui.Password & "{}CORP{}" & Ui.Server, LicenseStore._LicStatus)
        form.Close()
    End Sub

    <Fact>
    Public Sub FirstStartRefusesWrongCredentialsAndUnreachableServers()
        IO.File.Delete(LicenseStore.GetLicenseFilePath())
        Editor.Start(Editor.Login(Ui.Server, "wrong")).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication failed", Editor.Shown(1))
        Editor.Start(Editor.Login("127.0.0.1:3999/DC=corp,DC=test", Ui.Password)).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication was not completed", Editor.Shown(1))
        Assert.Equal(402, LicenseStore.CheckLicense())
    End Sub

    <Fact>
    Public Sub SavedSettingsComeBackAtTheNextStart()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        Editor.AddEntry(form, "Staff people", "Staff")
        form.Close()
        form = Editor.Start()
        Assert.DoesNotContain(Editor.Shown, Function(s) s.StartsWith("Login|"))
        Assert.Equal(Ui.User, form.panel_Options1.txtUsername.Text)
        Assert.Equal(Ui.Password, form.panel_Options1.txtPassword.Text)
        Assert.Equal(Ui.Server, form.panel_Options1.comboBox1.Text)
        Assert.Equal("CORP", form.panel_Options1.comboBoxDomains.Text)
        Assert.Equal({"Sales people", "Staff people"}, Names(form.treeView1.Nodes))
        Assert.Equal(SalesPath, form.treeView1.Nodes("nodeSales people").ToolTipText)
        Assert.Equal(StaffPath, form.treeView1.Nodes("nodeStaff people").ToolTipText)
        form.Close()
    End Sub

    <Fact>
    Public Sub NewSearchAddsAnEntryAndRefusesAMissingNameNodeOrTheUsersContainer()
        Dim form As MainForm = Editor.FirstStart()
        Dim shown As List(Of String) = Ui.Answer(
            Sub() Ui.Click(form, "menu2_EditGroup_Click"),
            Sub(f)
                Dim picker As NodeSelectionForm = CType(f, NodeSelectionForm)
                Assert.Equal({"Domain Controllers", "Sales", "Staff"}, Names(picker.treeView1.Nodes(0).Nodes))
                Dim messages As List(Of String) = Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click"))
                picker.textBox1.Text = "Sales people"
                messages.AddRange(Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click")))
                picker.treeView1.SelectedNode = picker.treeView1.Nodes(0)
                messages.AddRange(Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click")))
                Assert.Equal({"Empty name", "No selection", "Users container"}, messages.Select(Function(m) m.Split("|"c)(0)).ToArray())
                Editor.Pick("Sales people", "Sales")(picker)
            End Sub)
        Assert.Equal({"Sales people"}, Names(form.treeView1.Nodes))
        Assert.Equal(SalesPath, form.treeView1.Nodes(0).ToolTipText)
        Assert.Contains("Sales people{}" & SalesPath, Editor.Saved())
        form.Close()
    End Sub

End Class
