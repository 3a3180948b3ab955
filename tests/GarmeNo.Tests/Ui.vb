Imports System.Reflection

''' <summary>
''' Drives the program's windows from a test: answers the modal windows that open, calls private
''' handlers and reads private fields.
''' </summary>
Friend Module Ui

    Friend Const Server As String = "127.0.0.1/DC=corp,DC=test"
    Friend Const User As String = "Administrator@corp.test"
    Friend Const Password As String = "Passw0rd!2026"

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Closes a window with OK.
    ''' </summary>
    Friend ReadOnly OK As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK

    ''' <summary>
    ''' Runs the caller's code and hands each modal window that opens meanwhile, in turn, to the
    ''' next step, then closes it with Cancel if the step left it open; a step that opens windows
    ''' itself answers them with an Answer of its own. Returns each window's title
    ''' and, for a message box, its text, as "title|text".
    ''' </summary>
    Friend Function Answer(ByVal run As Action, ByVal ParamArray steps As Action(Of Form)()) As List(Of String)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 150}
        AddHandler timer.Tick, Sub()
                                   Dim modal As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) Not seen.Contains(f) AndAlso f.Visible)
                                   If modal Is Nothing Then Return
                                   timer.Stop()
                                   seen.Add(modal)
                                   shown.Add(modal.Text & "|" & CStr(Field(modal, "msgbox_text")))
                                   If shown.Count <= steps.Length AndAlso steps(shown.Count - 1) IsNot Nothing Then steps(shown.Count - 1)(modal)
                                   If modal.Visible AndAlso modal.DialogResult = DialogResult.None Then modal.DialogResult = DialogResult.Cancel
                                   timer.Start()
                               End Sub
        timer.Start()
        Try
            run()
        Finally
            timer.Stop()
        End Try
        Return shown
    End Function

    ''' <summary>
    ''' Types a file's path into an open-file dialog and presses Open.
    ''' </summary>
    Friend Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Chooses a folder in a folder dialog and closes it with OK.
    ''' </summary>
    Friend Function ChooseFolder(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   CType(Field(f.Controls.OfType(Of TreeView)().First(), "parentDialog"), FolderBrowserDialog).SelectedPath = path
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    Friend Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        While type IsNot Nothing
            Dim info As FieldInfo = type.GetField(name, Flags)
            If info IsNot Nothing Then Return info.GetValue(If(TypeOf target Is Type, Nothing, target))
            type = type.BaseType
        End While
        Return Nothing
    End Function

    Friend Sub Click(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, Flags).Invoke(target, New Object() {Nothing, If(e, EventArgs.Empty)})
    End Sub

End Module

''' <summary>
''' Starts the editor as Program.Main does, answering its start-up windows.
''' </summary>
Friend Module Editor

    ''' <summary>
    ''' Fills LoginForm and presses OK.
    ''' </summary>
    Friend Function Login(ByVal server As String, ByVal password As String) As Action(Of Form)
        Return Sub(f)
                   Dim form As LoginForm = CType(f, LoginForm)
                   form.txtUsername.Text = Ui.User
                   form.txtPassword.Text = password
                   form.comboBox1.Text = server
                   form.comboBoxDomains.Text = "CORP"
                   form.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>
    ''' The windows the last start showed, as Ui.Answer gives them.
    ''' </summary>
    Friend Shown As List(Of String)

    ''' <summary>
    ''' Creates the main window as Program.Main does and shows it. Shown starts the update check in
    ''' the background, which the tests' settings point at no version service.
    ''' </summary>
    Friend Function Start(ByVal ParamArray steps As Action(Of Form)()) As MainForm
        Dim form As MainForm = Nothing
        Shown = Ui.Answer(Sub() form = New MainForm(), steps)
        Program.CurrentForm = form
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' A first start with no saved settings, logged in to the directory stand-in.
    ''' </summary>
    Friend Function FirstStart() As MainForm
        IO.File.Delete(LicenseStore.GetLicenseFilePath())
        Return Start(Login(Ui.Server, Ui.Password))
    End Function

    ''' <summary>
    ''' Adds a domain entry through the tree's "New Search": names it and picks the node whose
    ''' text is nodeText in NodeSelectionForm.
    ''' </summary>
    Friend Function AddEntry(ByVal form As MainForm, ByVal name As String, ByVal nodeText As String) As List(Of String)
        Return Ui.Answer(Sub() Ui.Click(form, "menu3_NewSearchFromHere_Click"), Pick(name, nodeText))
    End Function

    Friend Function Pick(ByVal name As String, ByVal nodeText As String) As Action(Of Form)
        Return Sub(f)
                   Dim picker As NodeSelectionForm = CType(f, NodeSelectionForm)
                   picker.textBox1.Text = name
                   picker.treeView1.SelectedNode = Find(picker.treeView1.Nodes, nodeText)
                   Ui.Click(picker, "button_OK_Click")
               End Sub
    End Function

    ''' <summary>
    ''' The settings as the settings file holds them now.
    ''' </summary>
    Friend Function Saved() As String
        LicenseStore.CheckLicense()
        Return LicenseStore._LicStatus
    End Function

    Friend Function Find(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each node As TreeNode In nodes
            If node.Text = text Then Return node
            Dim found As TreeNode = Find(node.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Module
