''' <summary>
''' Help -> Check for Updates and the check after start, against the version-service stand-in.
''' </summary>
Public Class UpdateTests

    Private Const Setting As String = "Active_Directory_User_Manager_VelvotecWebVersion_VelvotecNewVersion"

    ''' <summary>
    ''' Runs the checks with the version-service stand-in holding the given version of the product
    ''' the program asks about, the program's setting pointed at it, and stops it after.
    ''' </summary>
    Private Shared Sub WithService(ByVal port As Integer, ByVal version As String, ByVal checks As Action)
        Dim root As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(root.FullName, "stubs"))
            root = root.Parent
        End While
        Dim exe As String = IO.Path.Combine(root.FullName, "stubs", "VersionService", "bin", "Debug", "net48", "VersionService.exe")
        Dim service As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} {2}={3}", exe, port, LicenseStore._prodName, version)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            service.StandardOutput.ReadLine()
            Settings.Default(Setting) = "http://localhost:" & port & "/VelvotecNewVersion.asmx"
            checks()
        Finally
            service.Kill()
        End Try
    End Sub

    Private Shared Function Check(ByVal form As MainForm) As String
        Return Ui.Answer(Sub() Ui.Click(form, "menu7_CheckNewVersion_Click"), Sub(f) f.DialogResult = DialogResult.No).Single()
    End Function

    <Fact>
    Public Sub CheckForUpdatesTellsNewerSameOrUnreachable()
        ' The windows other tests showed check once, 3 seconds after they were shown, and that check
        ' must not reach the services started here. This window is not shown, so it makes none.
        Threading.Thread.Sleep(4000)
        IO.File.Delete(LicenseStore.GetLicenseFilePath())
        Dim form As MainForm = Nothing
        Ui.Answer(Sub() form = New MainForm(), Editor.Login(Ui.Server, Ui.Password))
        WithService(8091, "1.0.0.1",
                    Sub()
                        Assert.Contains("We have released new updates", Check(form))
                        Dim background As List(Of String) = Ui.Answer(Sub() GetType(MainForm).GetMethod("CheckForNewVersions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing),
                                                                      Sub(f) f.DialogResult = DialogResult.No)
                        Assert.Contains("We have released new updates", background.Single())
                    End Sub)
        WithService(8092, "1.0.0.0", Sub() Assert.Contains("There are no updates available", Check(form)))
        Assert.Contains("Automatic update was not completed", Check(form))
        form.Dispose()
    End Sub

End Class
