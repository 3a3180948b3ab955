' Records at construction whether the dialog creates or edits a contact and labels the save button
' to match, while the save and cancel handlers only set DialogResult, which ends a dialog shown
' with ShowDialog and returns OK or Cancel to the caller.
Partial Public Class ContactDialog

    ''' <summary>
    ''' These fields are Shared, so constructing another dialog overwrites the values stored by any
    ''' earlier instance.
    ''' </summary>
    Private Shared _AddNew As Boolean
    Private Shared _strLdapLoc As String

    Public Sub New(ByVal CreateContact As Boolean, ByVal ldaploc As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _AddNew = CreateContact
        _strLdapLoc = ldaploc

        If CreateContact = True Then
            btnSave.Text = "Create"
        Else
            btnSave.Text = "Save"
        End If

    End Sub

    Private Sub MemberEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtFN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtInitials_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtLN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
