' User control whose click handlers switch the main window to one content panel, hide the rest,
' and move the main window's tree selection to a matching top-level node. It reaches that window
' through the shared CurrentForm field, so Program.Main must assign it before any click runs.
Public Partial Class NavigationControl
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As EventArgs)
        System.Diagnostics.Process.Start("")
    End Sub

    ''' <summary>
    ''' Exactly one of the four panels is left visible.
    ''' </summary>
    Private Sub kButton_groups_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Shows the contacts panel and selects root node index 1, so the tree needs at least two
        ' root nodes or Nodes(1) throws.
        CurrentForm.panel_Contacts1.Visible = True
        CurrentForm.panel_FrontPage1.Visible = False
        CurrentForm.panel_Groups1.Visible = False
        CurrentForm.panel_Options1.Visible = False
        CurrentForm.treeView2.SelectedNode = CurrentForm.treeView2.Nodes(1)
    End Sub

    Private Sub kButton_options_Click(ByVal sender As Object, ByVal e As EventArgs)
        CurrentForm.panel_Contacts1.Visible = False
        CurrentForm.panel_FrontPage1.Visible = False
        CurrentForm.panel_Groups1.Visible = False
        CurrentForm.panel_Options1.Visible = True
        ' Keeps the selected node highlighted after focus leaves the tree; nothing here sets it
        ' back, so it stays off for later clicks.
        CurrentForm.treeView2.HideSelection = False
        CurrentForm.treeView2.SelectedNode = CurrentForm.treeView2.Nodes(3)
    End Sub

    Private Sub kButton_contacts_Click(ByVal sender As Object, ByVal e As EventArgs)
        CurrentForm.panel_Contacts1.Visible = False
        CurrentForm.panel_FrontPage1.Visible = False
        ' Shows the groups panel and selects root node index 2.
        CurrentForm.panel_Groups1.Visible = True
        CurrentForm.panel_Options1.Visible = False
        CurrentForm.treeView2.SelectedNode = CurrentForm.treeView2.Nodes(2)
    End Sub
End Class
