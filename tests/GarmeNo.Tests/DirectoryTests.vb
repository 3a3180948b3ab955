''' <summary>
''' The directory classes' public calls as a caller uses them, against the directory stand-in,
''' and the settings file they share the hidden key material with.
''' </summary>
Public Class DirectoryTests

    ''' <summary>
    ''' The root path is built at compile time from the constant server name, so every test binds to
    ''' the same directory.
    ''' </summary>
    Private Const Root As String = "LDAP://" & Ui.Server

    <Fact>
    Public Sub ContactDirectoryReadsUsersMembersAndWritesAnUpdate()
        Dim directory As New ContactDirectory(Root, Ui.User, Ui.Password)
        Dim ann As Contact = directory.GetContact("Ann Archer")
        Assert.Equal({"Ann", "Archer", "ann.archer@corp.test", "Springfield", "Corp Test", "Prefers e-mail"}, {ann.GivenName, ann.Surname, ann.Email, ann.City, ann.Company, ann.Notes})
        ' A contact that does not exist gives Nothing rather than throwing.
        Assert.Null(directory.GetContact("Nobody Here"))
        Assert.Contains("Cleo Carter", directory.GetAllContacts().Select(Function(c) c.ContactName))
        Assert.Equal({"Ann Archer", "Bob Baker"}, directory.GetGroupMembers("Sales Team").Select(Function(c) c.ContactName).OrderBy(Function(n) n).ToArray())
        Assert.Empty(directory.GetGroupMembers("No Such Team"))
        ' The test fails if deleting a missing contact or adding it to a missing group throws, so
        ' both calls must return quietly.
        directory.DeleteContact("Nobody Here")
        directory.AddContactToGroup("Nobody Here", "No Such Team")
        ' Only Title and State are set on this new Contact. Reading GivenName "Bob" back shows
        ' that UpdateContact leaves fields it was not given unchanged in the directory.
        Dim bob As New Contact("Bob Baker")
        bob.Title = "Clerk"
        bob.State = "Texas"
        directory.UpdateContact(bob)
        bob = directory.GetContact("Bob Baker")
        Assert.Equal({"Clerk", "Texas", "Bob"}, {bob.Title, bob.State, bob.GivenName})
        ' The c attribute is expected to hold the first two characters of the State given to
        ' UpdateContact: "Texas" gives "Te".
        Assert.Equal("Te", ActiveDirectoryAttributes.GetStringProperty("c", "Bob Baker", Ui.Server, Ui.User, Ui.Password))
    End Sub

    <Fact>
    Public Sub DirectoryManagerListsGetsAndUpdatesGroupsWithTheirMembers()
        Dim manager As New DirectoryManager(Root, Ui.User, Ui.Password)
        Assert.Contains("Staff Team", manager.ListADGroup().Select(Function(g) g.GroupName))
        ' The filter "Sales" must match Sales Team alone, not Staff Team.
        Assert.Equal("Sales Team", manager.ListADGroup("Sales").Single().GroupName)
        Assert.Equal("Everyone in sales", manager.GetADGroup("Sales Team").Description)
        Assert.Null(manager.GetADGroup("No Such Team"))
        Dim group As New DirectoryGroup("Staff Team")
        group.Description = "All staff"
        manager.UpdateADGroup(group)
        Assert.Equal("All staff", manager.GetADGroup("Staff Team").Description)
        Dim members As List(Of DirectoryUser) = manager.ListADGroupUser("Staff Team")
        ' Staff Team is expected to hold exactly one user; Single throws if there are none or
        ' several.
        Assert.Equal("Bob Baker", members.Single().UserName)
        Assert.Equal("bob.baker", members.Single().LogonName)
        Assert.Empty(manager.ListADGroupUser("No Such Team"))
        manager.DeleteADGroup("No Such Team")
        ' Adding a missing contact to a missing group must not throw.
        manager.CreateADGroupContact("Nobody Here", "No Such Team")
        Assert.Equal("Corp Test", manager.ListADGroupUser("Sales Team").Single(Function(u) u.UserName = "Ann Archer").Company)
        Assert.Equal({"Ann Archer", "Bob Baker"}, manager.ListADGroupContact("Sales Team").Select(Function(c) c.ContactName).OrderBy(Function(n) n).ToArray())
        Assert.Equal("Front desk workstation", manager.ListADComputer().Single(Function(c) c.ComputerName = "WS01").Description)
        Assert.Equal("WS01", manager.ListADGroupComputer("Sales Team").Single().ComputerName)
    End Sub

    <Fact>
    Public Sub UserAttributesAreReadAndWrittenByKind()
        ' ADUserQuery finds users by logon name ("ann.archer"), while ActiveDirectoryAttributes
        ' finds them by full name ("Ann Archer").
        Assert.Equal("Ann", ADUserQuery.GetStringProperty("givenName", "ann.archer", Ui.Server, Ui.User, Ui.Password))
        ' The multi-valued getters' text, with its trailing "|", goes back through the setters.
        ADUserQuery.SetMultiValuedStringProperty("otherTelephone", "+1 555 0199|+1 555 0198|", "ann.archer", Ui.Server, Ui.User, Ui.Password)
        Assert.Equal("+1 555 0199|+1 555 0198|", ADUserQuery.GetMultiValuedStringProperty("otherTelephone", "ann.archer", Ui.Server, Ui.User, Ui.Password))
        ActiveDirectoryAttributes.SetMultiValuedStringProperty("otherMobile", "+1 555 0197|", "Ann Archer", Ui.Server, Ui.User, Ui.Password)
        Assert.Equal("+1 555 0197|", ActiveDirectoryAttributes.GetMultiValuedStringProperty("otherMobile", "Ann Archer", Ui.Server, Ui.User, Ui.Password))
        ' GetAllProperties returns one text in which each attribute appears as "Property - name".
        Assert.Contains("Property - sn", ADUserQuery.GetAllProperties("ann.archer", Ui.Server, Ui.User, Ui.Password))
        ActiveDirectoryAttributes.SetStringProperty("department", "Field sales", "Ann Archer", Ui.Server, Ui.User, Ui.Password)
        Assert.Equal("Field sales", ActiveDirectoryAttributes.GetStringProperty("department", "Ann Archer", Ui.Server, Ui.User, Ui.Password))
        ' An attribute the entry lacks reads as an empty string. A missing entry throws instead,
        ' with the message prefix checked below.
        Assert.Equal("", ActiveDirectoryAttributes.GetStringProperty("pager", "Cleo Carter", Ui.Server, Ui.User, Ui.Password))
        Dim missing As Exception = Assert.ThrowsAny(Of Exception)(Sub() ActiveDirectoryAttributes.GetStringProperty("sn", "Nobody Here", Ui.Server, Ui.User, Ui.Password))
        Assert.StartsWith("[ADQueryContact].[GetStringProperty]", missing.Message)
    End Sub

    <Fact>
    Public Sub ComputerAttributesAreReadAndWritten()
        ActiveDirectoryHelper.SetComputerStringProperty("location", "Front desk", "WS01", Ui.Server, Ui.User, Ui.Password)
        Assert.Equal("Front desk", ActiveDirectoryHelper.GetComputerStringProperty("location", "WS01", Ui.Server, Ui.User, Ui.Password))
        Assert.Contains("Property - description", ActiveDirectoryHelper.GetAllComputerProperties("WS01", Ui.Server, Ui.User, Ui.Password))
        ActiveDirectoryHelper.SetComputerMultiValuedStringProperty("url", "http://ws01.corp.test|", "WS01", Ui.Server, Ui.User, Ui.Password)
        Assert.Equal("http://ws01.corp.test|", ActiveDirectoryHelper.GetComputerMultiValuedStringProperty("url", "WS01", Ui.Server, Ui.User, Ui.Password))
    End Sub

    <Fact>
    Public Sub DirectoryHelperListsChildrenAndFormatsValues()
        ' GetChildEntries maps each child's first name part to its path, which the server returns
        ' with a lower-case scheme, address and port.
        Dim children As Hashtable = DirectoryHelper.GetChildEntries(Root)
        Assert.Equal("ldap://127.0.0.1:389/OU=Sales,DC=corp,DC=test", children("OU=Sales"))
        ' An unreachable port gives Nothing instead of an exception.
        Assert.Null(DirectoryHelper.GetChildEntries("LDAP://127.0.0.1:3999/DC=corp,DC=test"))
        ' The mapping is CN→1, OU→2, DC→3. Matching is case-sensitive, so "cn=x" gives 0, and a
        ' name without "=" also gives 0.
        Assert.Equal({1, 2, 3, 0, 0}, {"CN=Users", "OU=Sales", "DC=corp", "cn=x", "OU"}.Select(Function(n) DirectoryHelper.GetNameComponentType(n)).ToArray())
        ' The CN= prefix and everything after the first comma are removed. A name that is not a CN
        ' is returned unchanged.
        Assert.Equal({"Ann", "OU=x", "Bob"}, {"CN=Ann,OU=x", "OU=x", "CN=Bob"}.Select(Function(n) DirectoryHelper.ExtractCommonName(n)).ToArray())
        Dim group As New DirectoryServices.DirectoryEntry("LDAP://127.0.0.1/CN=Sales Team,OU=Sales,DC=corp,DC=test", Ui.User, Ui.Password)
        ' Passing True reduces each member's distinguished name to its common name; the values are
        ' joined with "; ".
        Assert.Equal({"Ann Archer", "Bob Baker", "WS01"}, DirectoryHelper.GetPropertyValues(group, "member", True).Split({"; "}, StringSplitOptions.None).OrderBy(Function(n) n).ToArray())
        Assert.Equal("", DirectoryHelper.GetPropertyValues(group, "info", False))
        ' The low half is negative as an Integer and must be taken as unsigned. (31520448 << 32)
        ' plus 0xA005C000 gives 135,379,296,000,000,000 hundred-nanosecond units since 1601, which
        ' is 2030-01-01 UTC. The expected text is that time shown as local time in the current
        ' culture.
        group.Properties("accountExpires").Value = New ActiveDs.LargeInteger With {.HighPart = 31520448, .LowPart = &HA005C000}
        Assert.Equal(New Date(2030, 1, 1, 0, 0, 0, DateTimeKind.Utc).ToLocalTime().ToString(), DirectoryHelper.GetFileTimePropertyValues(group, "accountExpires"))
    End Sub

    <Fact>
    Public Sub HiddenStringsDecodeAndTheSettingsFileReadsBack()
        Assert.Equal("Hh", TextDecoder.DecodeText("72 1 10 52 2 20"))
        Assert.Equal({"_EDIT_", "_EDIT_"}, {TextDecoder.ᙂ, TextDecoder.ᙢ})
        LicenseStore.GetLicenseFilePath()
        LicenseStore.WriteLicense("user{}secret{}CORP{}server{}")
        ' The written password must not appear as plain text in the settings file.
        Assert.DoesNotContain("secret", IO.File.ReadAllText(LicenseStore.GetLicenseFilePath()))
        ' CheckLicense reads the file back and returns 401 here. It leaves the restored fields,
        ' with their "{}" separators, in _LicStatus.
        Assert.Equal(401, LicenseStore.CheckLicense())
        Assert.Equal("user{}secret{}CORP{}server{}", LicenseStore._LicStatus)
    End Sub

End Class
