''' <summary>
''' Asks for the user, password, server and domain on the first start, with the Options panel's
''' fields.
''' </summary>
Public Class LoginForm
    Inherits Form

    ''' <summary>
    ''' The Options panel is embedded whole, so this dialog shows the same four fields and layout.
    ''' The panel is 160 pixels high, which leaves room for the buttons at y=162 inside the
    ''' 195-pixel client area.
    ''' </summary>
    Private ReadOnly login As New DomainLoginControl
    Private ReadOnly buttonOK As New Button
    Private ReadOnly buttonCancel As New Button

    Public Sub New()
        Me.Text = "Login"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(340, 195)
        Me.login.Location = New Point(0, 0)
        Me.buttonOK.SetBounds(174, 162, 75, 23)
        Me.buttonOK.Text = "OK"
        ' With DialogResult set on each button, a click closes the dialog and ShowDialog returns
        ' OK or Cancel. No click handler is needed.
        Me.buttonOK.DialogResult = DialogResult.OK
        Me.buttonCancel.SetBounds(255, 162, 75, 23)
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.DialogResult = DialogResult.Cancel
        ' Enter presses OK and Escape presses Cancel, even while focus is in a text box.
        Me.AcceptButton = Me.buttonOK
        Me.CancelButton = Me.buttonCancel
        Me.Controls.AddRange(New Control() {Me.login, Me.buttonOK, Me.buttonCancel})
    End Sub

    ''' <summary>
    ''' These pass-through properties let callers fill and read the dialog with the same field names
    ''' they use on the Options panel.
    ''' </summary>
    Friend ReadOnly Property txtUsername As TextBox
        Get
            Return Me.login.txtUsername
        End Get
    End Property

    Friend ReadOnly Property txtPassword As TextBox
        Get
            Return Me.login.txtPassword
        End Get
    End Property

    Friend ReadOnly Property comboBox1 As ComboBox
        Get
            Return Me.login.comboBox1
        End Get
    End Property

    Friend ReadOnly Property comboBoxDomains As ComboBox
        Get
            Return Me.login.comboBoxDomains
        End Get
    End Property

End Class
