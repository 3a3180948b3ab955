Public Class NodeSelectionForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' A name of one to three characters matches no branch, so OK then does nothing.
        If Me.textBox1.Text.Length > 3 AndAlso Not Me.treeView1.SelectedNode Is Nothing Then
            ' The node marked as the users container is refused; any other selected node closes
            ' with OK.
            If Not Me.treeView1.SelectedNode.ToolTipText = TextDecoder.C_desc_makeAD_UsersContainer Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                MessageBox.Show(TextDecoder.C_msg_enteredUsers, TextDecoder.C_caption_personalizationObjectCollision, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.treeView1.Focus()
            End If
        ElseIf Me.textBox1.Text.Length < 1 Then
            MessageBox.Show(TextDecoder.C_msg_nameOfContainer, TextDecoder.C_caption_emptyTextBox, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.textBox1.Focus()
        ElseIf Me.treeView1.SelectedNode Is Nothing AndAlso Me.textBox1.Text.Length > 3 Then
            MessageBox.Show(TextDecoder.C_msg_selectedNameFromTree, TextDecoder.C_caption_noSelectionFromTree, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.treeView1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Mono destroys a dialog's handles when ShowDialog returns, and a TreeView without a handle
    ''' reports no selected node. Taken out of the closed form, the tree keeps its handle, and the
    ''' caller reads the chosen node.
    ''' </summary>
    Private Sub NodeSelectionForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Controls.Remove(Me.treeView1)
    End Sub

    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
