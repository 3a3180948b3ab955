''' <summary>
''' A dialog that exposes Friend domain, user name and password fields to its caller. Its OK and
''' Cancel handlers only set DialogResult, which closes a modally shown form.
''' </summary>
Public Class ServerSelectionForm
    Friend _Domain As String
    Friend _Username As String
    Friend _Password As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
