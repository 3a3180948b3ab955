''' <summary>
''' Lets the user keep a list of top-level tree entries, each one picked from a directory hierarchy
''' shown in a NodeSelectionForm dialog. AddOrRenameEntry builds that dialog's tree from a root node
''' tagged from _Domain, and LoadTree fills it recursively through DirectoryHelper. When the dialog
''' returns OK, its text and selected tooltip either add a node or update the selected one. Every
''' top-level node then gets the shared context menu, and the tree is re-sorted.
''' </summary>
Public Class DomainTreeForm

#Region "Declarations"

  Public Const DomainRootName As String = "__DOMAIN_ROOT"

  ''' <summary>
  ''' When empty, the root label comes from an environment variable. The value is also handed to
  ''' ServerSelectionForm.
  ''' </summary>
  Friend _Domain As String

#End Region

  Public Sub New()
    InitializeComponent()
  End Sub

#Region "User Interface"

  Private Sub SYST_CMNU_PROP_Click(ByVal sender As Object, ByVal e As EventArgs)
    AddOrRenameEntry(TextDecoder.ᙂ)
  End Sub

  Private Sub DEL_Click(ByVal sender As Object, ByVal e As EventArgs)
    If MessageBox.Show(TextDecoder.ᙄ, TextDecoder.ᙆ, _
    MessageBoxButtons.YesNo, _
    MessageBoxIcon.Question, _
    MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
      ' Needs a selected node. The right-click handler selects the clicked node first.
      treeView1.SelectedNode.Remove()
      treeView1.Sort()
    End If
  End Sub

  Private Sub BUTN_CLIC_CANCEL_Click(ByVal sender As Object, ByVal e As EventArgs)

  End Sub

  Private Sub SYST_CMNU_ADD_CONT_Click(ByVal sender As Object, ByVal e As EventArgs)
    AddOrRenameEntry(TextDecoder.ᙈ)
  End Sub

  Private Sub SYST_TREE_MOUSE_CLICK_Click(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
    ' Without this, context-menu actions would act on the previous selection rather than the
    ' clicked node.
    If e.Button = MouseButtons.Right Then treeView1.SelectedNode = e.Node
  End Sub

  Private Sub AddOrRenameEntry(ByVal prop As String)

    Dim nodeSelection As New NodeSelectionForm

    nodeSelection.treeView1.ImageList = treeImages

    Cursor.Current = Cursors.WaitCursor

    If prop = TextDecoder.ᙘ Then
      nodeSelection.Text = TextDecoder.ᙎ
      nodeSelection.label3.Text = TextDecoder.ᙾ
      nodeSelection.textBox1.Text = treeView1.SelectedNode.Text
    End If

    nodeSelection.treeView1.BeginUpdate()
    Dim rootNode As New TreeNode( _
    If(_Domain = "", Environment.GetEnvironmentVariable(TextDecoder.ᙒ) & TextDecoder.ᙔ, _Domain))
    rootNode.ToolTipText = TextDecoder.ᙖ
    rootNode.Name = TextDecoder.ᙀ
    ' LoadTree passes this tag to GetChildEntries as the starting point of the lookup.
    rootNode.Tag = TextDecoder.ᙚ & _Domain
    nodeSelection.treeView1.Nodes.Add(rootNode)
    LoadTree(rootNode, TextDecoder.ᙊ)

    ' With a single root, it is expanded so the first level shows at once.
    If nodeSelection.treeView1.Nodes.Count = 1 Then nodeSelection.treeView1.Nodes(0).Expand()

    nodeSelection.treeView1.EndUpdate()
    Cursor.Current = Cursors.Default
    nodeSelection.ShowDialog()

    If nodeSelection.DialogResult = DialogResult.OK Then

      If prop = TextDecoder.ᙙ Then
        ' The key is the prefix plus the text, so the indexer on the next line finds this new
        ' node. The tooltip needs a node selected in the dialog.
        treeView1.Nodes.Add(TextDecoder.ᙞ & nodeSelection.textBox1.Text, nodeSelection.textBox1.Text)
        treeView1.Nodes( _
            TextDecoder.ᙠ & nodeSelection.textBox1.Text) _
            .ToolTipText = nodeSelection.treeView1.SelectedNode.ToolTipText
      ElseIf prop = TextDecoder.ᙢ Then
        treeView1.SelectedNode.Text = nodeSelection.textBox1.Text
        treeView1.SelectedNode.ToolTipText = nodeSelection.treeView1.SelectedNode.ToolTipText
        treeView1.Sort()
      End If
    End If

    ' New nodes have no menu, so all top-level nodes are reassigned.
    For Each node As TreeNode In treeView1.Nodes
      node.ContextMenuStrip = contextMenuStrip1
    Next
    treeView1.Sort()
    nodeSelection.Dispose()

  End Sub

  Private Sub LoadTree(ByVal treeNode As TreeNode, ByVal strRootCont As String)

    ' Any exception ends loading of this node's remaining children, and nodes already added stay.
    Try

      Dim groups As Hashtable = DirectoryHelper.GetChildEntries(CStr(treeNode.Tag))
      Dim sorted As New ArrayList
      For Each group As Object In groups.Keys
        sorted.Add(group)
      Next

      ' Hashtable key order is undefined, so keys are sorted case-insensitively first.
      sorted.Sort(StringComparer.CurrentCultureIgnoreCase)
      Dim value As String
      Dim childNode As TreeNode
      Dim intObjType As Integer
      For Each group As String In sorted
        value = CStr(groups.Item(group))
        childNode = New TreeNode(group)
        childNode.Tag = value
        childNode.ToolTipText = value
        childNode.Name = Guid.NewGuid.ToString
        intObjType = DirectoryHelper.GetNameComponentType(group)
        ' Only type-2 names, or the prefix plus strRootCont plus "s", are kept with their
        ' subtrees. With strRootCont "Group", that second name ends in "Groups".
        If intObjType = 2 OrElse group.ToLower = (TextDecoder.ᙤ & strRootCont & "s").ToLower Then
          ' Drops the first three characters, so "abcSales" shows as "Sales".
          childNode.Text = childNode.Text.Remove(0, 3)
          childNode.ImageIndex = intObjType
          treeNode.Nodes.Add(childNode)
          LoadTree(childNode, strRootCont)
        End If
      Next

    Catch
    End Try

  End Sub

  Private Sub BUTN_CLIC_Exit(ByVal sender As Object, ByVal e As EventArgs)
    ' Ends the whole process with code -1.
    Environment.Exit(-1)
  End Sub

  Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
    textBox1.Text = treeView1.SelectedNode.ToolTipText
  End Sub

  Private Sub SYST_ACTN_PROP_Click(ByVal sender As Object, ByVal e As EventArgs)
    Dim serverSelection As New ServerSelectionForm
    serverSelection._Domain = _Domain
    serverSelection.label2.Text = _Domain
    serverSelection.ShowDialog()
  End Sub

#End Region

End Class
