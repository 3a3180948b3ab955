
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class EditorTests

    <Fact>
    Public Sub FirstStartLogsInAndSavesTheSettings()
        Dim form As MainForm = Editor.FirstStart()
        Assert.True(form.panel_Options1.Visible)
        Assert.Equal(Ui.Server, form.panel_Options1.comboBox1.Text)
        Assert.Equal(401, LicenseStore.CheckLicense())
        Assert.StartsWith(Ui.User & "{}" & Ui.Password & "{}CORP{}" & Ui.Server, LicenseStore._LicStatus)
        form.Close()
    End Sub

    <Fact>
    Public Sub FirstStartRefusesWrongCredentialsAndUnreachableServers()
        IO.File.Delete(LicenseStore.GetLicenseFilePath())
        Editor.Start(Editor.Login(Ui.Server, "wrong")).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication failed", Editor.Shown(1))
        Editor.Start(Editor.Login("127.0.0.1:3999/DC=corp,DC=test", Ui.Password)).Close()
        Assert.StartsWith("Active Directory User Editor|Authentication was not completed", Editor.Shown(1))
        Assert.Equal(402, LicenseStore.CheckLicense())
    End Sub

End Class
