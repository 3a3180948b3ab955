''' <summary>
''' Help -> Check for Updates and the check after start, against the version-service stand-in.
''' </summary>
Public Class UpdateTests

    Private Const Setting As String = "Active_Directory_User_Manager_VelvotecWebVersion_VelvotecNewVersion"

    ''' <summary>
    ''' Starts the version-service stand-in holding the given version of the product the program
    ''' asks about, and points the program's setting at it.
    ''' </summary>
    Private Shared Function Service(ByVal port As Integer, ByVal version As String) As Process
        Dim root As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(root.FullName, "stubs"))
            root = root.Parent
        End While
        Dim exe As String = IO.Path.Combine(root.FullName, "stubs", "VersionService", "bin", "Debug", "net48", "VersionService.exe")
        Dim started As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} {2}={3}", exe, port, LicenseStore._prodName, version)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        started.StandardOutput.ReadLine()
        Settings.Default(Setting) = "http://localhost:" & port & "/VelvotecNewVersion.asmx"
        Return started
    End Function

    Private Shared Function Check(ByVal form As MainForm) As String
        Return Ui.Answer(Sub() Ui.Click(form, "menu7_CheckNewVersion_Click"), Sub(f) f.DialogResult = DialogResult.No).Single()
    End Function

    <Fact>
    Public Sub CheckForUpdatesTellsNewerSameOrUnreachable()
        Dim form As MainForm = Editor.FirstStart()
        Using newer As Process = Service(8091, "1.0.0.1")
            Assert.Contains("We have released new updates", Check(form))
            Dim background As List(Of String) = Ui.Answer(Sub() GetType(MainForm).GetMethod("checkCheckForNewVersions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing),
                                                          Sub(f) f.DialogResult = DialogResult.No)
            Assert.Contains("We have released new updates", background.Single())
            newer.Kill()
        End Using
        Using same As Process = Service(8092, "1.0.0.0")
            Assert.Contains("There are no updates available", Check(form))
            same.Kill()
        End Using
        Assert.Contains("Automatic update was not completed", Check(form))
        form.Close()
    End Sub

End Class
