<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The editor's jobs, driven through MainForm as Program.Main starts it, against the directory
''' stand-in.
''' </summary>
Public Class EditorTests

    Private Const SalesPath As String = "ldap://127.0.0.1:389/OU=Sales,DC=corp,DC=test"
    Private Const StaffPath As String = "ldap://127.0.0.1:389/OU=Staff,DC=corp,DC=test"

    ''' <summary>
    ''' Keeps the collection's own order, so asserts built on it also check the order of the nodes.
    ''' </summary>
    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>
    ''' Sorts the item texts, so the asserts do not depend on the list view's current Sorting, which
    ''' the view-options test flips.
    ''' </summary>
    Private Shared Function Items(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray()
    End Function

    ''' <summary>
    ''' The left tree holds just this domain entry, pointing at this path.
    ''' </summary>
    Private Shared Sub AssertOnlyEntry(ByVal form As MainForm, ByVal name As String, ByVal path As String)
        ' A one-element array is expected, so this fails on a second entry as well as on a wrong
        ' name.
        Assert.Equal({name}, Names(form.treeView1.Nodes))
        Assert.Equal(path, form.treeView1.Nodes(0).ToolTipText)
    End Sub

    <Fact>
    Public Sub FirstStartLogsInAndSavesTheSettings()
        Dim form As MainForm = Editor.FirstStart()
        Assert.StartsWith("Login|", Editor.Shown(0))
        Assert.True(form.panel_Options1.Visible)
        ' After the first start the settings file exists and CheckLicense gives 401; the
        ' refused-login test expects 402 when no file was written.
        Assert.Equal(401, LicenseStore.CheckLicense())
        ' The saved settings start with user, password, domain and server, in that order, joined
        ' by "{}".
        Assert.StartsWith(Ui.User & "{}" & Ui.Password & "{}CORP{}" & Ui.Server, LicenseStore._LicStatus)
        form.Close()
    End Sub

    <Fact>
    Public Sub FirstStartRefusesWrongCredentialsAndUnreachableServers()
        ' No settings file, so each Start below opens the login window, and Shown(1) is whatever
        ' follows it.
        IO.File.Delete(LicenseStore.GetLicenseFilePath())
        Editor.Start(Editor.Login(Ui.Server, "wrong")).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication failed", Editor.Shown(1))
        ' Port 3999 on the same host is used as the unreachable server.
        Editor.Start(Editor.Login("127.0.0.1:3999/DC=corp,DC=test", Ui.Password)).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication was not completed", Editor.Shown(1))
        Assert.Equal(402, LicenseStore.CheckLicense())
    End Sub

    <Fact>
    Public Sub SavedSettingsComeBackAtTheNextStart()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        Editor.AddEntry(form, "Staff people", "Staff")
        ' Closing first lets the next Start read what this form saved.
        form.Close()
        ' No steps are given, so a login window would still be recorded and cancelled; the next
        ' assert checks that none appeared.
        form = Editor.Start()
        Assert.DoesNotContain(Editor.Shown, Function(s) s.StartsWith("Login|"))
        Assert.Equal(Ui.User, form.panel_Options1.txtUsername.Text)
        Assert.Equal(Ui.Password, form.panel_Options1.txtPassword.Text)
        Assert.Equal(Ui.Server, form.panel_Options1.comboBox1.Text)
        Assert.Equal("CORP", form.panel_Options1.comboBoxDomains.Text)
        Assert.Equal({"Sales people", "Staff people"}, Names(form.treeView1.Nodes))
        ' Entries are keyed as "node" plus their name, which this lookup relies on.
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
                ' The picker's single root holds the directory's containers as children.
                Assert.Equal({"Domain Controllers", "Sales", "Staff"}, Names(picker.treeView1.Nodes(0).Nodes))
                ' OK with an empty name, then with a name but no node selected, then with the root
                ' selected. Each click's message box is collected and cancelled by the nested
                ' Answer.
                Dim messages As List(Of String) = Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click"))
                picker.textBox1.Text = "Sales people"
                messages.AddRange(Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click")))
                picker.treeView1.SelectedNode = picker.treeView1.Nodes(0)
                messages.AddRange(Ui.Answer(Sub() Ui.Click(picker, "button_OK_Click")))
                ' Only the titles are compared, taken from the text before "|".
                Assert.Equal({"Empty name", "No selection", "Users container"}, messages.Select(Function(m) m.Split("|"c)(0)).ToArray())
                ' Pick returns an action; calling it on the open picker finishes the dialog with a
                ' valid name and node.
                Editor.Pick("Sales people", "Sales")(picker)
            End Sub)
        AssertOnlyEntry(form, "Sales people", SalesPath)
        Assert.Contains("Sales people{}" & SalesPath, Editor.Saved())
        form.Close()
    End Sub

    <Fact>
    Public Sub RefreshRenamesAndRepointsAnEntryAndDeleteRemovesIt()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        ' Refresh and Delete act on the selected node, so it must be selected first.
        form.treeView1.SelectedNode = form.treeView1.Nodes(0)
        Dim shown As List(Of String) = Ui.Answer(
            Sub() Ui.Click(form, "menu3_Refresh_Click"),
            Sub(f)
                ' The picker opens filled with the entry's current name.
                Assert.Equal("Sales people", CType(f, NodeSelectionForm).textBox1.Text)
                Editor.Pick("Staff people", "Staff")(f)
            End Sub)
        ' Nothing after "|" means the window is not a message box but the picker itself.
        Assert.Equal("Edit domain|", shown(0))
        AssertOnlyEntry(form, "Staff people", StaffPath)
        form.treeView1.SelectedNode = form.treeView1.Nodes(0)
        ' Answering No leaves the entry in place.
        Ui.Answer(Sub() Ui.Click(form, "menu3_DeleteDomain_Click"), Sub(f) f.DialogResult = DialogResult.No)
        Assert.Equal(1, form.treeView1.Nodes.Count)
        shown = Ui.Answer(Sub() Ui.Click(form, "menu3_DeleteDomain_Click"), Sub(f) f.DialogResult = DialogResult.Yes)
        Assert.Equal("Active Directory User Editor|Do you want to delete this domain?", shown(0))
        Assert.Equal(0, form.treeView1.Nodes.Count)
        Assert.DoesNotContain("Staff people", Editor.Saved())
        form.Close()
    End Sub

    <Fact>
    Public Sub DomainTreeFormAddsEditsAndDeletesEntriesAndRebuildsTheTree()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        Dim server As String = Nothing
        ' The menu item must be available before its handler is called directly.
        Assert.True(CType(Ui.Field(form, "menu3_Properties"), ToolStripMenuItem).Available)
        Ui.Answer(
            Sub() Ui.Click(form, "menu3_Properties_Click"),
            Sub(f)
                Dim domains As DomainTreeForm = CType(f, DomainTreeForm)
                Assert.Equal({"Sales people"}, Names(domains.treeView1.Nodes))
                ' These windows open while the domain window is modal, so each needs an Answer
                ' nested inside this step.
                Ui.Answer(Sub() Ui.Click(domains, "SYST_CMNU_ADD_CONT_Click"), Editor.Pick("Interns entry", "Interns"))
                domains.treeView1.SelectedNode = domains.treeView1.Nodes("nodeSales people")
                Ui.Answer(Sub() Ui.Click(domains, "SYST_CMNU_PROP_Click"),
                          Sub(p)
                              Assert.Equal("Sales people", CType(p, NodeSelectionForm).textBox1.Text)
                              Editor.Pick("Sales team", "Sales")(p)
                          End Sub)
                ' Only the server label is read; Answer then cancels the window because the step
                ' left it open.
                Ui.Answer(Sub() Ui.Click(domains, "SYST_ACTN_PROP_Click"), Sub(p) server = CType(p, ServerSelectionForm).label2.Text)
                domains.treeView1.SelectedNode = domains.treeView1.Nodes("nodeInterns entry")
                Ui.Answer(Sub() Ui.Click(domains, "DEL_Click"), Sub(p) p.DialogResult = DialogResult.Yes)
            End Sub)
        Assert.Equal(Ui.Server, server)
        ' After the domain window closes, the main tree holds only the renamed entry: Interns was
        ' deleted and Sales people became Sales team.
        AssertOnlyEntry(form, "Sales team", SalesPath)
        Assert.Contains("Sales team{}" & SalesPath, Editor.Saved())
        form.Close()
    End Sub

    <Fact>
    Public Sub SelectingAnEntryOrTheSettingsNodeListsItsUsers()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Staff people", "Staff")
        ' Selecting an entry shows the contacts panel and lists that container's users.
        form.treeView1.SelectedNode = form.treeView1.Nodes(0)
        Assert.True(form.panel_Contacts1.Visible)
        Assert.Equal("Staff people", form.panel_Contacts1.label1.Text)
        Assert.Equal({"Bob Baker", "Cleo Carter"}, Items(form.panel_Contacts1.listView1))
        form.treeView2.SelectedNode = form.treeView2.Nodes(0)
        ' Selecting the second node of the other tree fills the list later, so the loop below
        ' waits for it.
        form.treeView2.SelectedNode = form.treeView2.Nodes(1)
        ' Waits up to 10 seconds and pumps messages while it waits. It stops as soon as two items
        ' appear; otherwise the assert below fails.
        Dim wait As Date = Date.Now.AddSeconds(10)
        While form.panel_Contacts1.listView1.Items.Count < 2 AndAlso Date.Now < wait
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal({"Bob Baker", "Cleo Carter"}, Items(form.panel_Contacts1.listView1))
        form.Close()
    End Sub

    ''' <summary>
    ''' Reads the attribute straight from the directory, not through the form.
    ''' </summary>
    Private Shared Function Attribute(ByVal name As String) As String
        Return ActiveDirectoryAttributes.GetStringProperty(name, "Ann Archer", Ui.Server, Ui.User, Ui.Password)
    End Function

    <Fact>
    Public Sub OpenFillsTheContactDialogAndSaveWritesItBackButCancelDoesNot()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        form.treeView1.SelectedNode = form.treeView1.Nodes(0)
        ' The dialog opens for the selected user, so one must be selected first.
        form.panel_Contacts1.listView1.Items(0).Selected = True
        Dim shown As List(Of String) = Ui.Answer(Sub() Ui.Click(form.panel_Contacts1, "CtmOpen_Click"),
                  Sub(f)
                      Dim dialog As ContactDialog = CType(f, ContactDialog)
                      Assert.Equal({"Ann", "A", "Archer", "Springfield", "+1 555 0104", "sip:ann@corp.test", "Prefers e-mail"},
                                   {dialog.txtFN.Text, dialog.txtInitials.Text, dialog.txtLN.Text, dialog.txtCity.Text, dialog.txtMobile.Text, dialog.txtSipPhone.Text, dialog.txtNotes.Text})
                      ' The title is changed, the pager emptied, the country changed and the
                      ' initials made twelve letters long.
                      dialog.txtTitle.Text = "Director"
                      dialog.txtPager.Text = ""
                      dialog.cmbCountry.Text = "France"
                      dialog.txtInitials.Text = "ABCDEFGHIJKL"
                      Ui.Click(dialog, "btnSave_Click")
                  End Sub)
        Assert.Equal("Director", Attribute("title"))
        ' After Save, the emptied pager keeps its stored value. The country name changes while "c"
        ' keeps its value, and the refused initials stay as they were.
        Assert.Equal({"+1 555 0103", "France", "US", "A"}, {Attribute("pager"), Attribute("co"), Attribute("c"), Attribute("initials")})
        ' The initials the directory refused are shown, and the status is not "done.".
        Assert.Contains("Invalid Attribute Syntax", shown(1))
        Assert.Equal("error.", form.panel_Contacts1._Status)
        Ui.Answer(Sub() Ui.Click(form.panel_Contacts1, "CtmOpen_Click"),
                  Sub(f)
                      CType(f, ContactDialog).txtTitle.Text = "Manager"
                      Ui.Click(f, "btnCancel_Click")
                  End Sub)
        ' Cancel wrote nothing back, so the title is still the value the Save left.
        Assert.Equal("Director", Attribute("title"))
        ' Writes the title directly because the Save above changed it in the directory, which
        ' outlives this form.
        ActiveDirectoryAttributes.SetStringProperty("title", "Manager", "Ann Archer", Ui.Server, Ui.User, Ui.Password)
        form.Close()
    End Sub

    <Fact>
    Public Sub DeleteAsksBeforeItRemovesAUser()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        form.treeView1.SelectedNode = form.treeView1.Nodes(0)
        form.panel_Contacts1.listView1.Items(0).Selected = True
        ' The delete item must be available before its handler is called.
        Assert.True(CType(Ui.Field(form.panel_Contacts1, "CtmDelete"), ToolStripMenuItem).Available)
        ' Answering No must leave the user listed.
        Dim shown As List(Of String) = Ui.Answer(Sub() Ui.Click(form.panel_Contacts1, "CtmDelete_Click"), Sub(f) f.DialogResult = DialogResult.No)
        Assert.Contains("remove the account Ann Archer from the domain", shown(0))
        Assert.Equal({"Ann Archer"}, Items(form.panel_Contacts1.listView1))
        form.Close()
    End Sub

    <Fact>
    Public Sub ViewOptionsReorderRearrangeAndRefreshTheContacts()
        Dim form As MainForm = Editor.FirstStart()
        Dim contacts As ContactBrowser = form.panel_Contacts1
        ' Each click flips the sort order, starting from ascending.
        Ui.Click(contacts, "OrderByToolStripMenuItem_Click")
        Assert.Equal(SortOrder.Descending, contacts.listView1.Sorting)
        Ui.Click(contacts, "OrderByToolStripMenuItem_Click")
        Assert.Equal(SortOrder.Ascending, contacts.listView1.Sorting)
        Ui.Click(contacts, "AutoArrangeToolStripMenuItem_Click")
        Assert.True(contacts.listView1.AutoArrange)
        Assert.True(CType(Ui.Field(contacts, "AutoArrangeToolStripMenuItem"), ToolStripMenuItem).Checked)
        ' No entry is added here, so Refresh must reload whatever number of items the panel held
        ' before.
        Dim count As Integer = contacts.listView1.Items.Count
        Ui.Click(contacts, "CtmRefresh_Click")
        Assert.Equal(count, contacts.listView1.Items.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub GroupsPanelGroupsTheEntriesByFirstLetter()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        ' The lower-case name still lands in group "S", so the groups are keyed by the upper-cased
        ' first letter.
        Editor.AddEntry(form, "staff people", "Staff")
        Editor.AddEntry(form, "Interns entry", "Interns")
        ' This handler shows the groups panel, as the next assert checks.
        Ui.Click(form, "btn_Users_Click")
        Assert.True(form.panel_Groups1.Visible)
        Dim groups As ListViewGroupCollection = form.panel_Groups1.listView1.Groups
        Assert.Equal({"Sales people", "staff people"}, groups("S").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
        Assert.Equal("Interns entry", groups("I").Items(0).Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub OptionsAreSavedFromTheFileMenuAndTheMeetingsButton()
        Dim form As MainForm = Editor.FirstStart()
        form.panel_Options1.comboBoxDomains.Text = "SALES"
        ' The meetings button saves the options, including the domain typed just above.
        Ui.Click(form, "btn_MeetingManager_Click")
        Assert.Contains("{}SALES{}", Editor.Saved())
        form.panel_Options1.txtUsername.Text = "ann.archer@corp.test"
        Ui.Click(form, "menu7_SaveSettings_Click")
        ' The user name is the first field of the saved settings.
        Assert.StartsWith("ann.archer@corp.test{}", Editor.Saved())
        form.Close()
    End Sub

    <Fact>
    Public Sub SettingsAreExportedToAFolderAndImportedBack()
        ' A fixed temp folder, emptied and recreated so files from earlier runs cannot affect the
        ' asserts.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "garmeno-export")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        Ui.Answer(Sub() Ui.Click(form, "menu4_NetworkFolder_Click"), Ui.ChooseFolder(folder))
        Dim exported As String = IO.Path.Combine(folder, "Corvant_Userbase.ini")
        ' The export is an exact text copy of the settings file.
        Assert.Equal(IO.File.ReadAllText(LicenseStore.GetLicenseFilePath()), IO.File.ReadAllText(exported))
        Editor.AddEntry(form, "Staff people", "Staff")
        ' The folder already holds the export, so a message appears; the second step answers it
        ' with OK.
        Dim shown As List(Of String) = Ui.Answer(Sub() Ui.Click(form, "menu4_NetworkFolder_Click"), Ui.ChooseFolder(folder), Sub(f) f.DialogResult = DialogResult.OK)
        Assert.Contains("already exists", shown(1))
        Assert.Equal(IO.File.ReadAllText(LicenseStore.GetLicenseFilePath()), IO.File.ReadAllText(exported))
        ' The second export creates no other file in the folder.
        Assert.Equal({"Corvant_Userbase.ini"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).ToArray())

        ' two.ini keeps the two-entry export.
        IO.File.Copy(exported, IO.Path.Combine(folder, "two.ini"))
        Editor.AddEntry(form, "Interns entry", "Interns")
        ' The export file gets the three-entry settings, and the settings file gets the two-entry
        ' copy, so the tree below can only show three entries if the import read the chosen file.
        IO.File.Copy(LicenseStore.GetLicenseFilePath(), exported, True)
        IO.File.Copy(IO.Path.Combine(folder, "two.ini"), LicenseStore.GetLicenseFilePath(), True)
        ' The open-file dialog is given the export, and the confirmation is answered Yes.
        Ui.Answer(Sub() Ui.Click(form, "menu4_NetworkUsers_Click"), Ui.ChooseFile(exported), Sub(f) f.DialogResult = DialogResult.Yes)
        Assert.Equal({"Interns entry", "Sales people", "Staff people"}, Names(form.treeView1.Nodes))
        form.Close()
    End Sub

    <Fact>
    Public Sub FrontPageAndToolbarButtonsSwitchPanels()
        Dim form As MainForm = Editor.FirstStart()
        Editor.AddEntry(form, "Sales people", "Sales")
        Dim panels As Control() = {form.panel_FrontPage1, form.panel_Contacts1, form.panel_Groups1, form.panel_Options1}
        ' Single fails when no panel or more than one panel is visible, so each assert also checks
        ' that exactly one is shown.
        Dim visible As Func(Of Control) = Function() panels.Single(Function(p) p.Visible)
        Dim front As NavigationControl = form.panel_FrontPage1
        ' The asserts fix the pairing: the contacts button shows the groups panel and the groups
        ' button shows the contacts panel.
        Ui.Click(front, "kButton_contacts_Click")
        Assert.Same(form.panel_Groups1, visible())
        Ui.Click(front, "kButton_groups_Click")
        Assert.Same(form.panel_Contacts1, visible())
        Ui.Click(front, "kButton_options_Click")
        Assert.Same(form.panel_Options1, visible())
        Ui.Click(form, "btn_Contacts_Click")
        Assert.Same(form.panel_FrontPage1, visible())
        Ui.Click(form, "btn_Groups_Click")
        Assert.Same(form.panel_Contacts1, visible())
        Ui.Click(form, "btn_Users_Click")
        Assert.Same(form.panel_Groups1, visible())
        Ui.Click(form, "btn_Options_Click")
        Assert.Same(form.panel_Options1, visible())
        form.Close()
    End Sub

    Private Shared Sub Xdotool(ByVal arguments As String)
        Dim tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
        ' Waits up to 30 seconds, kills a hung xdotool, and then requires exit code 0.
        If Not tool.WaitForExit(30000) Then tool.Kill()
        Assert.Equal(0, tool.ExitCode)
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProgram()
        ' Writes the settings file so the separate program starts without the login window.
        Editor.FirstStart().Close()
        ' Runs the built program in its own process under mono, because File Exit ends the whole
        ' process it runs in.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarmeNoProperties.exe") & """") With {.UseShellExecute = False})
        ' Return goes to the focused window: sent to the About window itself, its release can find it closed.
        Xdotool("search --sync --onlyvisible --name ""^About "" windowfocus --sync")
        Xdotool("key Return")
        ' Waits for the main window, then clicks at 29,15 inside it to open its menu.
        Xdotool("search --sync --name ""^Active Directory User Editor$"" mousemove --window %1 29 15 click 1")
        ' Gives the menu time to open before the keys are sent.
        Threading.Thread.Sleep(500)
        Xdotool("key Up Return")
        ' Waits up to 20 seconds for the program to end, then checks for exit code 255.
        Assert.True(program.WaitForExit(20000))
        Assert.Equal(255, program.ExitCode)
    End Sub

End Class
