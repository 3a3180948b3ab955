' Reads and writes Active Directory groups, users, contacts and computers through
' System.DirectoryServices, binding every operation with the path and credentials given to the
' constructor. The public and Friend methods open a fresh root entry through GetDirectoryEntry,
' run a subtree DirectorySearcher, and turn each hit into a DirectoryGroup, DirectoryUser, Contact
' or ComputerEntry through the Get...Info mappers, which are built on GetProperty. Writes go the
' other way through the Set...Properties mappers and SetProperty, then CommitChanges. Membership,
' delete and rename operations first resolve objects with FindGroup, FindUser or FindContact, then
' call ADSI methods through Invoke. Every caller-supplied value placed in a search filter passes
' through EscapeFilterValue first.
Imports System.DirectoryServices

Public Class DirectoryManager

    ''' <summary>
    ''' Passed as the DirectoryEntry path on every bind, so it must be a bindable ADsPath. The user
    ''' name and password beside it are reused unchanged for each bind.
    ''' </summary>
    Private _domainName As String
    Private _userName As String
    Private _password As String

    ''' <summary>
    ''' Only stores the three values and makes no directory call, so a wrong path or password first
    ''' shows up when a later search or commit binds an entry.
    ''' </summary>
    Public Sub New(ByVal domainName As String, ByVal userName As String, ByVal password As String)
        _domainName = domainName
        _userName = userName
        _password = password
    End Sub

    ''' <summary>
    ''' Builds a new, unshared entry on each call, using Secure authentication. Callers own the
    ''' entry they get here, which is why the public methods close their rootEntry when they finish.
    ''' </summary>
    Private Function GetDirectoryEntry() As DirectoryEntry
        Return New DirectoryEntry(_domainName, _userName, _password, AuthenticationTypes.Secure)
    End Function

    ''' <summary>
    ''' Returns only the first value as text, so extra values of a multi-valued attribute are
    ''' ignored. An absent attribute yields String.Empty rather than Nothing, so the mappers never
    ''' fill a field with null.
    ''' </summary>
    Private Function GetProperty(ByVal de As DirectoryEntry, ByVal [property] As String) As String
        If de.Properties.Contains([property]) Then Return de.Properties([property])(0).ToString()
        Return String.Empty
    End Function

    ''' <summary>
    ''' Null or empty values are skipped entirely, so the mappers can add or replace an attribute
    ''' but never clear one. An existing attribute has only its first value replaced, and a missing
    ''' one gets the value added. Changes stay pending until the caller commits the entry.
    ''' </summary>
    Private Sub SetProperty(ByVal de As DirectoryEntry, ByVal [property] As String, ByVal value As String)
        If Not String.IsNullOrEmpty(value) Then
            If de.Properties.Contains([property]) Then
                de.Properties([property])(0) = value
            Else
                de.Properties([property]).Add(value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The backslash must be replaced first, or the backslashes added by the later replacements
    ''' would be escaped a second time. For example, a*b becomes a\2ab and (x) becomes \28x\29.
    ''' Nothing is returned unchanged, and VB string concatenation then treats it as an empty
    ''' string.
    ''' </summary>
    Private Shared Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ControlChars.NullChar, "\00")
    End Function

    ''' <summary>
    ''' FindGroup, FindUser and FindContact differ only in the TextDecoder prefix and suffix placed
    ''' around the escaped value. Each returns the entry of the first subtree hit, or Nothing when
    ''' the search finds no match.
    ''' </summary>
    Private Function FindGroup(ByVal cn As String) As DirectoryEntry
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = TextDecoder.GroupFilterStart + EscapeFilterValue(cn) + TextDecoder.GroupFilterEnd
        adSearcher.SearchScope = SearchScope.Subtree
        Dim rs As SearchResult = adSearcher.FindOne()
        If rs IsNot Nothing Then Return rs.GetDirectoryEntry()
        Return Nothing
    End Function

    Private Function FindUser(ByVal cn As String) As DirectoryEntry
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = TextDecoder.UserFilterStart + EscapeFilterValue(cn) + TextDecoder.UserFilterEnd
        adSearcher.SearchScope = SearchScope.Subtree
        Dim rs As SearchResult = adSearcher.FindOne()
        If rs IsNot Nothing Then Return rs.GetDirectoryEntry()
        Return Nothing
    End Function

    Private Function FindContact(ByVal cn As String) As DirectoryEntry
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = TextDecoder.ContactFilterStart + EscapeFilterValue(cn) + TextDecoder.ContactFilterEnd
        adSearcher.SearchScope = SearchScope.Subtree
        Dim rs As SearchResult = adSearcher.FindOne()
        If rs IsNot Nothing Then Return rs.GetDirectoryEntry()
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the description is written. An empty description leaves the stored one unchanged
    ''' because SetProperty ignores it.
    ''' </summary>
    Private Sub SetGroupProperties(ByVal de As DirectoryEntry, ByVal group As DirectoryGroup)
        Me.SetProperty(de, TextDecoder.GroupSetDescription, group.Description)
    End Sub

    ''' <summary>
    ''' The value read under TextDecoder.GroupGetName becomes the constructor argument. A missing
    ''' attribute arrives as an empty string, not Nothing.
    ''' </summary>
    Private Function GetGroupInfo(ByVal de As DirectoryEntry) As DirectoryGroup
        Dim group As New DirectoryGroup(GetProperty(de, TextDecoder.GroupGetName))
        group.Description = GetProperty(de, TextDecoder.GroupGetDescription)
        Return group
    End Function

    Private Sub SetComputerProperties(ByVal de As DirectoryEntry, ByVal computer As ComputerEntry)
        Me.SetProperty(de, TextDecoder.ComputerSetDescription, computer.Description)
    End Sub

    ''' <summary>
    ''' ListADComputer and ListADGroupComputer build their ComputerEntry objects inline, reading the
    ''' attribute names name and description, rather than calling this mapper.
    ''' </summary>
    Private Function GetComputerInfo(ByVal de As DirectoryEntry) As ComputerEntry
        Dim computer As New ComputerEntry(GetProperty(de, TextDecoder.ComputerGetName))
        computer.Description = GetProperty(de, TextDecoder.ComputerGetDescription)
        Return computer
    End Function

    ''' <summary>
    ''' City is read straight from the LDAP attribute l, while the other fields go through
    ''' TextDecoder names. Each field is a separate GetProperty lookup on the same entry, so any
    ''' absent attribute becomes an empty string.
    ''' </summary>
    Private Function GetContactInfo(ByVal de As DirectoryEntry) As Contact
        Dim contact As New Contact(GetProperty(de, TextDecoder.ContactGetName))
        contact.GivenName = GetProperty(de, TextDecoder.ContactGetGivenName)
        contact.Surname = GetProperty(de, TextDecoder.ContactGetSurname)
        contact.DisplayName = GetProperty(de, TextDecoder.ContactGetDisplayName)
        contact.Email = GetProperty(de, TextDecoder.ContactGetEmail)
        contact.Phone = GetProperty(de, TextDecoder.ContactGetPhone)
        contact.Mobile = GetProperty(de, TextDecoder.ContactGetMobile)
        contact.Fax = GetProperty(de, TextDecoder.ContactGetFax)
        contact.Company = GetProperty(de, TextDecoder.ContactGetCompany)
        contact.Title = GetProperty(de, TextDecoder.ContactGetTitle)
        contact.City = GetProperty(de, "l")
        contact.Street = GetProperty(de, TextDecoder.ContactGetStreet)
        contact.PostalCode = GetProperty(de, TextDecoder.ContactGetPostalCode)
        contact.State = GetProperty(de, TextDecoder.ContactGetState)
        contact.Office = GetProperty(de, TextDecoder.ContactGetOffice)
        contact.HomePhone = GetProperty(de, TextDecoder.ContactGetHomePhone)
        contact.Pager = GetProperty(de, TextDecoder.ContactGetPager)
        contact.Website = GetProperty(de, TextDecoder.ContactGetWebsite)
        contact.Notes = GetProperty(de, TextDecoder.ContactGetNotes)
        contact.Department = GetProperty(de, TextDecoder.ContactGetDepartment)
        contact.Manager = GetProperty(de, TextDecoder.ContactGetManager)
        contact.Description = GetProperty(de, TextDecoder.ContactGetDescription)
        contact.Info = GetProperty(de, TextDecoder.ContactGetInfo)
        contact.Surname = GetProperty(de, TextDecoder.ContactGetSecondSurname)
        Return contact
    End Function

    ''' <summary>
    ''' Null or empty fields are skipped, so applying a partly filled Contact leaves the remaining
    ''' attributes as they are. Nothing is committed here, and the writes stay pending until
    ''' CommitChanges is called on userDE.
    ''' </summary>
    Private Sub SetContactProperties(ByVal userDE As DirectoryEntry, ByVal contact As Contact)
        Me.SetProperty(userDE, TextDecoder.ContactSetGivenName, contact.GivenName)
        Me.SetProperty(userDE, TextDecoder.ContactSetSurname, contact.Surname)
        Me.SetProperty(userDE, TextDecoder.ContactSetDisplayName, contact.DisplayName)
        Me.SetProperty(userDE, TextDecoder.ContactSetEmail, contact.Email)
        Me.SetProperty(userDE, TextDecoder.ContactSetPhone, contact.Phone)
        Me.SetProperty(userDE, TextDecoder.ContactSetMobile, contact.Mobile)
        Me.SetProperty(userDE, TextDecoder.ContactSetFax, contact.Fax)
        Me.SetProperty(userDE, TextDecoder.ContactSetCompany, contact.Company)
        Me.SetProperty(userDE, TextDecoder.ContactSetTitle, contact.Title)
        Me.SetProperty(userDE, "l", contact.City)
        Me.SetProperty(userDE, TextDecoder.ContactSetStreet, contact.Street)
        Me.SetProperty(userDE, TextDecoder.ContactSetPostalCode, contact.PostalCode)
        Me.SetProperty(userDE, TextDecoder.ContactSetState, contact.State)
        ' The c attribute gets only the first two characters, and only when State is longer than
        ' two. Texas writes Te, while a two-letter value such as TX leaves c untouched.
        If Not String.IsNullOrEmpty(contact.State) AndAlso contact.State.Length > 2 Then
            Me.SetProperty(userDE, "c", contact.State.Substring(0, 2))
        End If
        Me.SetProperty(userDE, TextDecoder.ContactSetOffice, contact.Office)
        Me.SetProperty(userDE, TextDecoder.ContactSetHomePhone, contact.HomePhone)
        Me.SetProperty(userDE, TextDecoder.ContactSetPager, contact.Pager)
        Me.SetProperty(userDE, TextDecoder.ContactSetWebsite, contact.Website)
        Me.SetProperty(userDE, TextDecoder.ContactSetNotes, contact.Notes)
        Me.SetProperty(userDE, TextDecoder.ContactSetDepartment, contact.Department)
        Me.SetProperty(userDE, TextDecoder.ContactSetManager, contact.Manager)
        Me.SetProperty(userDE, TextDecoder.ContactSetDescription, contact.Description)
        Me.SetProperty(userDE, TextDecoder.ContactSetInfo, contact.Info)
    End Sub

    ''' <summary>
    ''' Reads the same fields that SetUserProperties writes. Company is the exception: it is read
    ''' with TextDecoder.CompanyReadKey, while the writer uses CompanyWriteKey.
    ''' </summary>
    Private Function GetUserInfo(ByVal de As DirectoryEntry) As DirectoryUser
        Dim user As New DirectoryUser(GetProperty(de, TextDecoder.UserGetName))
        user.ScriptPath = GetProperty(de, TextDecoder.UserGetScriptPath)
        user.Country = GetProperty(de, TextDecoder.UserGetCountry)
        user.ProfilePath = GetProperty(de, TextDecoder.UserGetProfilePath)
        user.LogonName = GetProperty(de, TextDecoder.UserGetLogonName)
        user.HomeDirectory = GetProperty(de, TextDecoder.UserGetHomeDirectory)
        user.Description = GetProperty(de, TextDecoder.UserGetDescription)
        user.PostalCode = GetProperty(de, TextDecoder.UserGetPostalCode)
        user.State = GetProperty(de, TextDecoder.UserGetState)
        user.DisplayName = GetProperty(de, TextDecoder.UserGetDisplayName)
        user.Company = GetProperty(de, TextDecoder.CompanyReadKey)
        user.City = GetProperty(de, TextDecoder.UserGetCity)
        user.Surname = GetProperty(de, TextDecoder.UserGetSurname)
        user.GivenName = GetProperty(de, TextDecoder.UserGetGivenName)
        user.Fax = GetProperty(de, TextDecoder.UserGetFax)
        user.Mobile = GetProperty(de, TextDecoder.UserGetMobile)
        user.Phone = GetProperty(de, TextDecoder.UserGetPhone)
        user.Office = GetProperty(de, TextDecoder.UserGetOffice)
        user.Manager = GetProperty(de, TextDecoder.UserGetManager)
        user.Title = GetProperty(de, TextDecoder.UserGetTitle)
        user.Department = GetProperty(de, TextDecoder.UserGetDepartment)
        user.Email = GetProperty(de, TextDecoder.UserGetEmail)
        user.StreetAddress = GetProperty(de, TextDecoder.UserGetStreetAddress)
        user.Country = GetProperty(de, TextDecoder.UserGetSecondCountry)
        Return user
    End Function

    ''' <summary>
    ''' Follows the same skip rule as the contact writer: empty fields leave their attributes
    ''' unchanged, and nothing is committed here.
    ''' </summary>
    Private Sub SetUserProperties(ByVal userDE As DirectoryEntry, ByVal user As DirectoryUser)
        Me.SetProperty(userDE, TextDecoder.UserSetScriptPath, user.ScriptPath)
        Me.SetProperty(userDE, TextDecoder.UserSetCountry, user.Country)
        Me.SetProperty(userDE, TextDecoder.UserSetProfilePath, user.ProfilePath)
        Me.SetProperty(userDE, TextDecoder.UserSetLogonName, user.LogonName)
        Me.SetProperty(userDE, TextDecoder.UserSetHomeDirectory, user.HomeDirectory)
        Me.SetProperty(userDE, TextDecoder.UserSetDescription, user.Description)
        Me.SetProperty(userDE, TextDecoder.UserSetPostalCode, user.PostalCode)
        Me.SetProperty(userDE, TextDecoder.UserSetState, user.State)
        Me.SetProperty(userDE, TextDecoder.UserSetDisplayName, user.DisplayName)
        Me.SetProperty(userDE, TextDecoder.CompanyWriteKey, user.Company)
        Me.SetProperty(userDE, TextDecoder.UserSetCity, user.City)
        Me.SetProperty(userDE, TextDecoder.UserSetSurname, user.Surname)
        Me.SetProperty(userDE, TextDecoder.UserSetGivenName, user.GivenName)
        ' Country has already been written in full through UserSetCountry above. The c attribute
        ' gets its first two characters only when Country is longer than two, so Spain gives Sp
        ' and ES leaves c alone.
        If Not String.IsNullOrEmpty(user.Country) AndAlso user.Country.Length > 2 Then
            Me.SetProperty(userDE, "c", user.Country.Substring(0, 2))
        End If
        Me.SetProperty(userDE, TextDecoder.UserSetFax, user.Fax)
        Me.SetProperty(userDE, TextDecoder.UserSetMobile, user.Mobile)
        Me.SetProperty(userDE, TextDecoder.UserSetPhone, user.Phone)
        Me.SetProperty(userDE, TextDecoder.UserSetOffice, user.Office)
        Me.SetProperty(userDE, TextDecoder.UserSetManager, user.Manager)
        Me.SetProperty(userDE, TextDecoder.UserSetTitle, user.Title)
        Me.SetProperty(userDE, TextDecoder.UserSetDepartment, user.Department)
        Me.SetProperty(userDE, TextDecoder.UserSetEmail, user.Email)
        Me.SetProperty(userDE, TextDecoder.UserSetStreetAddress, user.StreetAddress)
    End Sub

    ''' <summary>
    ''' Repeats FindGroup's kind of search with an inline objectClass=group and cn filter and maps
    ''' the first hit. It returns Nothing when no group matches, and the root entry is closed
    ''' whether or not a group was found.
    ''' </summary>
    Public Function GetADGroup(ByVal groupName As String) As DirectoryGroup
        Dim group As DirectoryGroup = Nothing
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(&(objectClass=group)(cn=" + EscapeFilterValue(groupName) + "))"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim adGroup As SearchResult = adSearcher.FindOne()
        If adGroup IsNot Nothing Then
            group = Me.GetGroupInfo(adGroup.GetDirectoryEntry())
        End If
        rootEntry.Close()
        Return group
    End Function

    ''' <summary>
    ''' Resolves the group's distinguished name first, because memberOf holds full DNs rather than a
    ''' cn. An unknown group yields an empty list rather than Nothing, and the group entry must
    ''' carry distinguishedName, since index 0 is read directly.
    ''' </summary>
    Public Function ListADGroupUser(ByVal groupName As String) As List(Of DirectoryUser)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        If groupDE Is Nothing Then Return New List(Of DirectoryUser)
        Dim distinguishedName As String = groupDE.Properties("distinguishedName")(0).ToString
        Dim userList As New List(Of DirectoryUser)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        ' The DN is escaped as well, because names may contain parentheses: CN=Sales (EU),OU=x
        ' becomes CN=Sales \28EU\29,OU=x inside the filter. objectCategory=person keeps computer
        ' accounts out, even though they also carry objectClass user.
        adSearcher.Filter = "(&(objectClass=user)(objectCategory=person)(memberOf=" + EscapeFilterValue(distinguishedName) + "))"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim resultColl As SearchResultCollection = Nothing
        ' The Finally block disposes the result collection and closes the root even if mapping a
        ' result throws. resultColl starts as Nothing, so Dispose is skipped when FindAll itself
        ' fails.
        Try
            resultColl = adSearcher.FindAll()

            If resultColl.Count > 0 Then
                For Each sr As SearchResult In resultColl
                    userList.Add(Me.GetUserInfo(sr.GetDirectoryEntry()))
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return userList
    End Function

    ''' <summary>
    ''' Uses the same group, DN and memberOf flow as ListADGroupUser, with the same person filter,
    ''' but maps each hit through GetContactInfo.
    ''' </summary>
    Friend Function ListADGroupContact(ByVal groupName As String) As List(Of Contact)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        If groupDE Is Nothing Then Return New List(Of Contact)
        Dim distinguishedName As String = groupDE.Properties("distinguishedName")(0).ToString
        Dim contactList As New List(Of Contact)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(&(objectClass=user)(objectCategory=person)(memberOf=" + EscapeFilterValue(distinguishedName) + "))"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim resultColl As SearchResultCollection = Nothing
        Try
            resultColl = adSearcher.FindAll()

            If resultColl.Count > 0 Then
                For Each sr As SearchResult In resultColl
                    contactList.Add(Me.GetContactInfo(sr.GetDirectoryEntry()))
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return contactList
    End Function

    ''' <summary>
    ''' Lists the groups the search returns anywhere beneath the bound root, each mapped through
    ''' GetGroupInfo. When nothing matches, the result is an empty list.
    ''' </summary>
    Public Function ListADGroup() As List(Of DirectoryGroup)
        Dim groupList As New List(Of DirectoryGroup)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(objectClass=group)"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim resultColl As SearchResultCollection = Nothing
        Try
            resultColl = adSearcher.FindAll()

            If resultColl.Count > 0 Then
                For Each sr As SearchResult In resultColl
                    groupList.Add(Me.GetGroupInfo(sr.GetDirectoryEntry()))
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return groupList
    End Function

    ''' <summary>
    ''' Runs a two-stage search on one searcher. First it finds the first entry anywhere below the
    ''' root whose OU equals containerName, then it moves SearchRoot to that entry and collects
    ''' every group beneath it. Without a matching OU, the list comes back empty.
    ''' </summary>
    Public Function ListADGroup(ByVal containerName As String) As List(Of DirectoryGroup)
        Dim groupList As New List(Of DirectoryGroup)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(OU=" + EscapeFilterValue(containerName) + ")"
        Dim resultColl As SearchResultCollection = Nothing
        Try
            Dim adOU As SearchResult = adSearcher.FindOne()
            ' Returning inside Try still runs Finally, so the root is closed. resultColl is still
            ' Nothing at this point, so Dispose is skipped.
            If adOU Is Nothing Then Return groupList
            adSearcher.SearchRoot = adOU.GetDirectoryEntry()
            adSearcher.Filter = "(objectClass=group)"
            adSearcher.SearchScope = SearchScope.Subtree
            resultColl = adSearcher.FindAll()

            If resultColl.Count > 0 Then
                For Each sr As SearchResult In resultColl
                    groupList.Add(Me.GetGroupInfo(sr.GetDirectoryEntry()))
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return groupList
    End Function

    ''' <summary>
    ''' New groups go into the first entry whose cn is Users, found anywhere in the subtree. If no
    ''' such entry exists, the call does nothing. The new RDN is CN= followed by GroupName as given.
    ''' </summary>
    Public Sub CreateADGroup(ByVal group As DirectoryGroup)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(cn=Users)"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim adUsers As SearchResult = adSearcher.FindOne()
        If Not adUsers Is Nothing Then
            Dim rootUsers As DirectoryEntry = adUsers.GetDirectoryEntry()
            Dim groupDE As DirectoryEntry = rootUsers.Children.Add("CN=" + group.GroupName, "Group")
            ' Properties are set before the new entry's CommitChanges, so the description is sent
            ' together with the creation.
            SetGroupProperties(groupDE, group)
            rootUsers.CommitChanges()
            rootUsers.Close()
            groupDE.CommitChanges()
            groupDE.Close()
        End If
        rootEntry.Close()
    End Sub

    ''' <summary>
    ''' Follows the same creation steps as the Users overload, but the target container is the first
    ''' entry whose OU equals OUName. If nothing matches, no group is created.
    ''' </summary>
    Public Sub CreateADGroup(ByVal group As DirectoryGroup, ByVal OUName As String)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(OU=" + EscapeFilterValue(OUName) + ")"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim adOU As SearchResult = adSearcher.FindOne()
        If Not adOU Is Nothing Then
            Dim rootOU As DirectoryEntry = adOU.GetDirectoryEntry()
            Dim groupDE As DirectoryEntry = rootOU.Children.Add("CN=" + group.GroupName, "Group")
            SetGroupProperties(groupDE, group)
            rootOU.CommitChanges()
            rootOU.Close()
            groupDE.CommitChanges()
            groupDE.Close()
        End If
        rootEntry.Close()
    End Sub

    ''' <summary>
    ''' Uses the parent container's ADSI Delete with class "group" and an RDN built from groupName.
    ''' groupName must therefore equal the group's cn exactly. If the group is not found, nothing is
    ''' deleted.
    ''' </summary>
    Public Sub DeleteADGroup(ByVal groupName As String)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        If groupDE Is Nothing Then Return
        If groupDE.Parent IsNot Nothing Then
            Dim parent As DirectoryEntry = groupDE.Parent
            parent.Invoke("Delete", New Object() {"group", "cn=" + groupName})
        End If
        groupDE.Close()
    End Sub

    ''' <summary>
    ''' MoveHere into the same parent changes only the RDN, so this renames the group in place. The
    ''' object keeps its identity and its memberships. If the group is not found, nothing is renamed.
    ''' </summary>
    Public Sub RenameADGroup(ByVal oldName As String, ByVal newName As String)
        Dim groupDE As DirectoryEntry = FindGroup(oldName)
        If groupDE Is Nothing Then Return
        Dim groupParentDE As DirectoryEntry = groupDE.Parent
        groupParentDE.Invoke("MoveHere", New Object() {groupDE.Path, "CN=" + newName})
        groupDE.Close()
    End Sub

    ''' <summary>
    ''' The group is located by its GroupName, so the name itself cannot change here; RenameADGroup
    ''' does that. Only the description is written and committed, and an empty description leaves
    ''' the stored one as it was.
    ''' </summary>
    Public Sub UpdateADGroup(ByVal group As DirectoryGroup)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(&(objectClass=group)(cn=" + EscapeFilterValue(group.GroupName) + "))"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim adGroup As SearchResult = adSearcher.FindOne()
        If adGroup IsNot Nothing Then
            Dim groupDE As DirectoryEntry = adGroup.GetDirectoryEntry()
            SetGroupProperties(groupDE, group)
            groupDE.CommitChanges()
            groupDE.Close()
        End If
        rootEntry.Close()
    End Sub

    ''' <summary>
    ''' Reads name and description by their literal attribute names. GetDirectoryEntry is called on
    ''' each result twice, and each call returns a separate entry object for the same directory
    ''' object.
    ''' </summary>
    Friend Function ListADComputer() As List(Of ComputerEntry)
        Dim computerList As New List(Of ComputerEntry)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(objectClass=computer)"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim resultColl As SearchResultCollection = Nothing
        Try
            resultColl = adSearcher.FindAll()

            If resultColl.Count > 0 Then
                Dim computer As ComputerEntry
                For Each sr As SearchResult In resultColl
                    computer = New ComputerEntry(GetProperty(sr.GetDirectoryEntry(), "name"))
                    computer.Description = GetProperty(sr.GetDirectoryEntry(), "description")
                    computerList.Add(computer)
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return computerList
    End Function

    ''' <summary>
    ''' Uses the same DN and memberOf flow as ListADGroupUser, filtered to objectClass computer. An
    ''' unknown group gives an empty list.
    ''' </summary>
    Friend Function ListADGroupComputer(ByVal groupName As String) As List(Of ComputerEntry)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        If groupDE Is Nothing Then Return New List(Of ComputerEntry)
        Dim distinguishedName As String = groupDE.Properties("distinguishedName")(0).ToString
        Dim computerList As New List(Of ComputerEntry)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim adSearcher As New DirectorySearcher
        adSearcher.SearchRoot = rootEntry
        adSearcher.Filter = "(&(objectClass=computer)(memberOf=" + EscapeFilterValue(distinguishedName) + "))"
        adSearcher.SearchScope = SearchScope.Subtree
        Dim resultColl As SearchResultCollection = Nothing
        Try
            resultColl = adSearcher.FindAll()
            If resultColl.Count > 0 Then
                Dim computer As ComputerEntry
                For Each sr As SearchResult In resultColl
                    computer = New ComputerEntry(GetProperty(sr.GetDirectoryEntry(), "name"))
                    computer.Description = GetProperty(sr.GetDirectoryEntry(), "description")
                    computerList.Add(computer)
                Next
            End If
        Finally
            If resultColl IsNot Nothing Then resultColl.Dispose()
            rootEntry.Close()
        End Try
        Return computerList
    End Function

    ''' <summary>
    ''' ADSI group Add takes the member's ADsPath. The contact is located by cn through FindContact.
    ''' If the group or the contact is not found, nothing is changed.
    ''' </summary>
    Public Sub CreateADGroupContact(ByVal contactName As String, ByVal groupName As String)
        ' Both lookups run before the null check, so the contact is searched for even when the
        ' group does not exist.
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        Dim userDE As DirectoryEntry = FindContact(contactName)
        If groupDE Is Nothing OrElse userDE Is Nothing Then Return
        groupDE.Invoke("Add", New Object() {userDE.Path})
        groupDE.Close()
        userDE.Close()
    End Sub

    ''' <summary>
    ''' The removal counterpart of CreateADGroupContact: it passes the contact's ADsPath to the
    ''' group's ADSI Remove. A missing group or contact makes the call do nothing.
    ''' </summary>
    Public Sub DeleteADGroupContact(ByVal contactName As String, ByVal groupName As String)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        Dim userDE As DirectoryEntry = FindContact(contactName)
        If groupDE Is Nothing OrElse userDE Is Nothing Then Return
        groupDE.Invoke("Remove", New Object() {userDE.Path})
        groupDE.Close()
        userDE.Close()
    End Sub

    ''' <summary>
    ''' Works like CreateADGroupContact, except that the member is found through FindUser's filter.
    ''' Both searches run before the null check, and nothing changes if either one misses.
    ''' </summary>
    Public Sub CreateADGroupUser(ByVal userName As String, ByVal groupName As String)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        Dim userDE As DirectoryEntry = FindUser(userName)
        If groupDE Is Nothing OrElse userDE Is Nothing Then Return
        groupDE.Invoke("Add", New Object() {userDE.Path})
        groupDE.Close()
        userDE.Close()
    End Sub

    ''' <summary>
    ''' The removal counterpart of CreateADGroupUser. A missing group or user leaves group
    ''' membership untouched.
    ''' </summary>
    Public Sub DeleteADGroupUser(ByVal userName As String, ByVal groupName As String)
        Dim groupDE As DirectoryEntry = FindGroup(groupName)
        Dim userDE As DirectoryEntry = FindUser(userName)
        If groupDE Is Nothing OrElse userDE Is Nothing Then Return
        groupDE.Invoke("Remove", New Object() {userDE.Path})
        groupDE.Close()
        userDE.Close()
    End Sub

End Class
