''' <summary>
''' LicForm's Offline Key window: the proxy user and password that Lic sends its requests with,
''' stored with Lic.SetProxy and read back with Lic.GetProxy.
''' </summary>
Friend Class ProxyForm
    Inherits Form

    Private ReadOnly UserLabel As New Label
    Private ReadOnly PasswordLabel As New Label
    Friend ReadOnly UserTextBox As New TextBox
    Friend ReadOnly PasswordTextBox As New TextBox
    ''' <summary>
    ''' Unlike ButtonCancel, ButtonOK carries no DialogResult. ButtonOKClick sets the form's
    ''' DialogResult after saving, and that is what closes the dialog.
    ''' </summary>
    Friend ReadOnly ButtonOK As New Button
    Private ReadOnly ButtonCancel As New Button

    ''' <summary>
    ''' Controls are built in code, and the Load and Click handlers are attached here rather than by
    ''' Handles clauses.
    ''' </summary>
    Public Sub New()
        Me.Text = "Proxy Server"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(300, 110)
        Me.UserLabel.SetBounds(12, 15, 90, 20)
        Me.UserLabel.Text = "Proxy user"
        Me.UserTextBox.SetBounds(108, 12, 180, 20)
        Me.PasswordLabel.SetBounds(12, 41, 90, 20)
        Me.PasswordLabel.Text = "Proxy password"
        Me.PasswordTextBox.SetBounds(108, 38, 180, 20)
        Me.PasswordTextBox.UseSystemPasswordChar = True
        Me.ButtonOK.SetBounds(132, 75, 75, 23)
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.SetBounds(213, 75, 75, 23)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.DialogResult = DialogResult.Cancel
        ' Enter triggers ButtonOK and Escape triggers ButtonCancel. Cancel closes without touching
        ' Lic, so any edits are dropped.
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.AddRange(New Control() {Me.UserLabel, Me.UserTextBox, Me.PasswordLabel, Me.PasswordTextBox, Me.ButtonOK, Me.ButtonCancel})
        AddHandler Me.Load, AddressOf ProxyFormLoad
        AddHandler Me.ButtonOK.Click, AddressOf ButtonOKClick
    End Sub

    Private Sub ProxyFormLoad(ByVal sender As Object, ByVal e As EventArgs)
        ' GetProxy is called before the two reads, so the boxes show what it loaded rather than
        ' earlier values.
        Lic.GetProxy()
        Me.UserTextBox.Text = Lic.ProxyUsername
        Me.PasswordTextBox.Text = Lic.ProxyPassword
    End Sub

    Private Sub ButtonOKClick(ByVal sender As Object, ByVal e As EventArgs)
        Lic.ProxyUsername = Me.UserTextBox.Text
        Lic.ProxyPassword = Me.PasswordTextBox.Text
        ' Both properties are assigned before SetProxy stores them, and DialogResult is set only
        ' afterwards. The dialog therefore closes only once SetProxy returns.
        Lic.SetProxy()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
