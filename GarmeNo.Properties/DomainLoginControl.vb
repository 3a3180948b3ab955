Imports System.DirectoryServices

''' <summary>
''' The Options panel: the user, password, server and domain that every directory call uses.
''' LoginForm shows the same fields on the first start.
''' </summary>
Public Class DomainLoginControl
    Inherits UserControl

    Private ReadOnly label1 As New Label
    Private ReadOnly labelUsername As New Label
    Private ReadOnly labelPassword As New Label
    Private ReadOnly labelServer As New Label
    Private ReadOnly labelDomain As New Label
    Friend ReadOnly txtUsername As New TextBox
    Friend ReadOnly txtPassword As New TextBox
    Friend ReadOnly comboBox1 As New ComboBox
    Friend ReadOnly comboBoxDomains As New ComboBox

    Public Sub New()
        Me.label1.SetBounds(8, 7, 300, 20)
        Me.label1.Font = New Font("Tahoma", 12.0!, FontStyle.Bold)
        Me.label1.Text = "Options"
        Me.Controls.Add(Me.label1)
        AddField(Me.labelUsername, "User name:", Me.txtUsername, 0)
        AddField(Me.labelPassword, "Password:", Me.txtPassword, 1)
        AddField(Me.labelServer, "Server:", Me.comboBox1, 2)
        AddField(Me.labelDomain, "Domain:", Me.comboBoxDomains, 3)
        Me.txtPassword.UseSystemPasswordChar = True
        Me.Size = New Size(340, 160)
    End Sub

    Private Sub AddField(ByVal caption As Label, ByVal text As String, ByVal field As Control, ByVal row As Integer)
        caption.SetBounds(8, 43 + row * 28, 90, 20)
        caption.Text = text
        field.SetBounds(100, 40 + row * 28, 230, 20)
        Me.Controls.Add(caption)
        Me.Controls.Add(field)
    End Sub

    ''' <summary>
    ''' Binds to the server with the entered user and password: False when the server refuses
    ''' them; a failure to reach it is thrown to the caller.
    ''' </summary>
    Friend Function IsControllerValid(ByVal server As String) As Boolean
        Try
            Dim entry As New DirectoryEntry("LDAP://" & server, Me.txtUsername.Text, Me.txtPassword.Text, AuthenticationTypes.Secure)
            Return entry.Name IsNot Nothing
        Catch ex As Runtime.InteropServices.COMException When ex.ErrorCode = &H8007052E
            ' ADSI: logon failure, unknown user name or bad password.
            Return False
        Catch ex As Exception When ex.GetType().Name = "LdapException" AndAlso CObj(ex).ResultCode = 49
            ' LDAP: invalid credentials.
            Return False
        End Try
    End Function

End Class
