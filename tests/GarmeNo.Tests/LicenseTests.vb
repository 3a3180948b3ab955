''' <summary>
''' The licensing library's jobs: the check at start with its About window, the registration
''' dialog, the proxy window and the NoDc window.
''' </summary>
Public Class LicenseTests

    Private Shared Function Label(ByVal about As Form, ByVal name As String) As String
        ' Reads a private control field by name and returns its text.
        Return CType(Ui.Field(about, name), Control).Text
    End Function

    <Fact>
    Public Sub StartShowsTheAboutWindowUnlessItWasTurnedOffAndRunsTheLicenceCheck()
        Editor.FirstStart().Close()
        ' The login window is Shown(0), and the About window follows it.
        Assert.StartsWith("About ", Editor.Shown(1))
        Assert.Equal("51B309D1-E724-4F6E-9AE4-84A92E0D5838", Lic.RegGuid)
        Dim about As Form = Nothing
        ' StartLic(True) opens the About window. The step only ticks the checkbox, and Answer
        ' cancels the window.
        Ui.Answer(Sub() Lic.StartLic(True),
                  Sub(f)
                      about = f
                      CType(Ui.Field(f, "chkShowAbout"), CheckBox).Checked = True
                  End Sub)
        Assert.IsType(Of AboutForm)(about)
        Lic.ShowForm = False
        ' With ShowForm False the call opens no window, and ShowForm reads True after it returns.
        Assert.Empty(Ui.Answer(Sub() Lic.StartLic(True)))
        Assert.True(Lic.ShowForm)
        ' Statics and the stored checkbox survive between tests in this process, so both are reset
        ' before leaving.
        Lic.WriteLocalCheckbox("False")
        Lic.ShowForm = False
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersionWithSupportAndLicenseWindows()
        Dim form As MainForm = Editor.FirstStart()
        Dim windows As New List(Of String)
        Ui.Answer(Sub() Ui.Click(form, "menu7_about_Click"),
                  Sub(f)
                      ' Title and version labels are joined, giving the first expected string.
                      windows.Add(Label(f, "labelAboutTitle") & " " & Label(f, "labelAboutVersion"))
                      ' Each button opens one window, which is recorded and cancelled by the
                      ' nested Answer.
                      windows.AddRange(Ui.Answer(Sub() Ui.Click(f, "btnSubmit_Click")))
                      windows.AddRange(Ui.Answer(Sub() Ui.Click(f, "btnLicense_Click")))
                  End Sub)
        Assert.Equal({"Active Directory User Editor Version 1.0.0.0", "Support|", "License|"}, windows)
        form.Close()
    End Sub

    <Fact>
    Public Sub RegistrationDialogChecksItsInputAndStoresTheProxy()
        ' The dialog's Load calls a Windows API that Mono lacks; the example program, like this test,
        ' runs the dialog with a handler for that exception.
        Dim ignore As Threading.ThreadExceptionEventHandler = Sub(sender, e) Return
        AddHandler Application.ThreadException, ignore
        Dim shown As List(Of String) = Ui.Answer(
            Sub() Application.Run(New LicForm()),
            Sub(f)
                ' Register is clicked first with both fields empty, then with a 35-letter user and
                ' a short key. Each click shows the same error.
                Dim messages As List(Of String) = Ui.Answer(Sub() Ui.Click(f, "RegisterButtonClick"))
                CType(Ui.Field(f, "UserTextBox"), TextBox).Text = New String("u"c, 35)
                CType(Ui.Field(f, "LicenseTextBox"), TextBox).Text = "KEY-1"
                messages.AddRange(Ui.Answer(Sub() Ui.Click(f, "RegisterButtonClick")))
                Assert.Equal({"License Error|Invalid user name or license key.", "License Error|Invalid user name or license key."}, messages)
                ' Ticking the box sets Lic.ProxyStatus at once.
                CType(Ui.Field(f, "ProxyEnabled"), CheckBox).Checked = True
                Assert.True(Lic.ProxyStatus)
                Ui.Answer(Sub() Ui.Click(f, "ProxyButtonClick"),
                          Sub(p)
                              CType(p, ProxyForm).UserTextBox.Text = "proxy.user"
                              CType(p, ProxyForm).PasswordTextBox.Text = "proxy.pass"
                              CType(p, ProxyForm).ButtonOK.PerformClick()
                          End Sub)
                ' Clearing the name and calling GetProxy shows that the proxy window stored both
                ' values.
                Lic.ProxyUsername = ""
                Lic.GetProxy()
                Assert.Equal("proxy.user", Lic.ProxyUsername)
                Assert.Equal("proxy.pass", Lic.ProxyPassword)
                Assert.Equal({"Exit|Your trial will be lost if you exit now. Do you want to exit?"},
                             Ui.Answer(Sub() Ui.Click(f, "LicCloseClick"), Sub(m) m.DialogResult = DialogResult.No))
                Assert.Equal({"License Error|Your license is not for this version."},
                             Ui.Answer(Sub() f.GetType().GetMethod("LicenseStatus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {"222"})))
                ' Closing the dialog ends Application.Run, so the outer Answer returns.
                f.Close()
            End Sub)
        ' The handler is removed so it does not swallow exceptions in later tests.
        RemoveHandler Application.ThreadException, ignore
        Assert.Equal("PvP Votifier 2.1 Upgrade License Registration|", shown(0))
    End Sub

    <Fact>
    Public Sub NoDcWindowTellsWhyTheProgramCloses()
        ' Ui.OK closes the window with OK, which ShowDialog must return.
        Dim shown As List(Of String) = Ui.Answer(Sub() Assert.Equal(DialogResult.OK, New NoDcForm().ShowDialog()), Ui.OK)
        Assert.Equal("No Domain Controller|", shown(0))
    End Sub

End Class
