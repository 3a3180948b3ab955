Imports System.ComponentModel
Imports System.DirectoryServices

''' <summary>
''' Reads, creates, updates and deletes directory entries as Contact objects. Every operation opens
''' its own root entry from the path and credentials held in the fields, searches the subtree below
''' it, and maps attributes through the TextDecoder key names.
''' </summary>
Class ContactDirectory
    ''' <summary>
    ''' Passed as the path argument of each DirectoryEntry this class opens, so it decides where
    ''' every search starts.
    ''' </summary>
    Dim _domainName As String
    Dim _userName As String
    Dim _password As String

    Public Sub New(ByVal domainName As String, ByVal userName As String, ByVal password As String)
        _domainName = domainName
        _userName = userName
        _password = password
    End Sub

#Region "Private Methods"

    ''' <summary>
    ''' Returns a new, unopened entry on each call, bound with Secure authentication and the stored
    ''' user name and password. The caller owns it; the public methods close the root they get here.
    ''' </summary>
    Private Function GetDirectoryEntry() As DirectoryEntry
        Dim dirEntry As New DirectoryEntry(_domainName, _userName, _password, AuthenticationTypes.Secure)
        Return dirEntry
    End Function

    ''' <summary>
    ''' Reads only the first value of a possibly multi-valued attribute. It returns an empty string
    ''' instead of Nothing when the attribute is absent, so CreateADContact never leaves a Contact
    ''' field Nothing.
    ''' </summary>
    Private Function GetProperty(ByVal dirEntry As DirectoryEntry, ByVal propertyName As String) As String
        If dirEntry.Properties.Contains(propertyName) Then
            Return dirEntry.Properties(propertyName)(0).ToString()
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Nothing or empty values are skipped, so this method can't clear an attribute that is already
    ''' set. An existing attribute has its first value replaced; a missing one gets the value added.
    ''' Changes are only staged until CommitChanges runs on the entry.
    ''' </summary>
    Private Sub SetProperty(ByVal dirEntry As DirectoryEntry, ByVal propertyName As String, ByVal propertyValue As String)
        If Not String.IsNullOrEmpty(propertyValue) Then
            If dirEntry.Properties.Contains(propertyName) Then
                dirEntry.Properties(propertyName)(0) = propertyValue
            Else
                dirEntry.Properties(propertyName).Add(propertyValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escapes LDAP filter metacharacters so user input can't change the filter's structure, e.g.
    ''' "a*(b)" becomes "a\2a\28b\29". Nothing and empty input come back unchanged.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then
            Return value
        End If
        ' The backslash must be replaced first; otherwise the backslashes added for the later
        ' characters would be escaped again, turning "*" into "\5c2a" instead of "\2a".
        Return value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

    ''' <summary>
    ''' Returns the first match in the subtree under a fresh root, or Nothing if there is none. The
    ''' filter's prefix and suffix come from TextDecoder, and only the name between them is escaped.
    ''' </summary>
    Private Function FindGroup(ByVal groupName As String) As DirectoryEntry
        Dim dirEntry As DirectoryEntry = GetDirectoryEntry()
        Dim dirSearcher As New DirectorySearcher()
        dirSearcher.SearchRoot = dirEntry
        dirSearcher.Filter = TextDecoder.GroupFilterStart + EscapeFilterValue(groupName) + TextDecoder.GroupFilterEnd
        dirSearcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = dirSearcher.FindOne()
        If result IsNot Nothing Then
            Return result.GetDirectoryEntry()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Works like FindGroup but uses the TextDecoder contact filter. DeleteContact and the group
    ''' methods use this lookup; GetContact and UpdateContact use their own user/person filter.
    ''' </summary>
    Private Function FindContact(ByVal contactName As String) As DirectoryEntry
        Dim dirEntry As DirectoryEntry = GetDirectoryEntry()
        Dim dirSearcher As New DirectorySearcher()
        dirSearcher.SearchRoot = dirEntry
        dirSearcher.Filter = TextDecoder.ContactFilterStart + EscapeFilterValue(contactName) + TextDecoder.ContactFilterEnd
        dirSearcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = dirSearcher.FindOne()
        If result IsNot Nothing Then
            Return result.GetDirectoryEntry()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a Contact whose ContactName is the entry's common name, then copies each attribute
    ''' through GetProperty, so any missing attribute becomes an empty string.
    ''' </summary>
    Private Function CreateADContact(ByVal dirEntry As DirectoryEntry) As Contact
        Dim adContact As New Contact(GetProperty(dirEntry, TextDecoder.CommonNameKey))
        adContact.GivenName = GetProperty(dirEntry, TextDecoder.GivenNameReadKey)
        adContact.Surname = GetProperty(dirEntry, TextDecoder.SurnameReadKey)
        adContact.DisplayName = GetProperty(dirEntry, TextDecoder.DisplayNameReadKey)
        adContact.Email = GetProperty(dirEntry, TextDecoder.EmailReadKey)
        adContact.Phone = GetProperty(dirEntry, TextDecoder.PhoneReadKey)
        adContact.Mobile = GetProperty(dirEntry, TextDecoder.MobileReadKey)
        adContact.Fax = GetProperty(dirEntry, TextDecoder.FaxReadKey)
        adContact.Company = GetProperty(dirEntry, TextDecoder.CompanyReadKey)
        adContact.Title = GetProperty(dirEntry, TextDecoder.TitleReadKey)
        ' The city is read from the literal attribute "l", the same name SetupADContact writes to.
        adContact.City = GetProperty(dirEntry, "l")
        adContact.Street = GetProperty(dirEntry, TextDecoder.StreetReadKey)
        adContact.PostalCode = GetProperty(dirEntry, TextDecoder.PostalCodeReadKey)
        adContact.State = GetProperty(dirEntry, TextDecoder.StateReadKey)
        adContact.Office = GetProperty(dirEntry, TextDecoder.OfficeReadKey)
        adContact.HomePhone = GetProperty(dirEntry, TextDecoder.HomePhoneReadKey)
        adContact.Pager = GetProperty(dirEntry, TextDecoder.PagerReadKey)
        adContact.Website = GetProperty(dirEntry, TextDecoder.WebsiteReadKey)
        adContact.Notes = GetProperty(dirEntry, TextDecoder.NotesReadKey)
        adContact.Department = GetProperty(dirEntry, TextDecoder.DepartmentReadKey)
        adContact.Manager = GetProperty(dirEntry, TextDecoder.ManagerReadKey)
        adContact.Description = GetProperty(dirEntry, TextDecoder.DescriptionReadKey)
        adContact.Info = GetProperty(dirEntry, TextDecoder.InfoReadKey)
        adContact.Surname = GetProperty(dirEntry, TextDecoder.SecondSurnameReadKey)

        Return adContact
    End Function

    ''' <summary>
    ''' Stages every non-empty Contact field on the entry through SetProperty. Nothing is saved
    ''' here; the caller must call CommitChanges afterwards. Empty fields leave the stored values as
    ''' they were.
    ''' </summary>
    Private Sub SetupADContact(ByVal dirEntry As DirectoryEntry, ByVal target As Contact)
        SetProperty(dirEntry, TextDecoder.GivenNameWriteKey, target.GivenName)
        SetProperty(dirEntry, TextDecoder.SurnameWriteKey, target.Surname)
        SetProperty(dirEntry, TextDecoder.DisplayNameWriteKey, target.DisplayName)
        SetProperty(dirEntry, TextDecoder.EmailWriteKey, target.Email)
        SetProperty(dirEntry, TextDecoder.PhoneWriteKey, target.Phone)
        SetProperty(dirEntry, TextDecoder.MobileWriteKey, target.Mobile)
        SetProperty(dirEntry, TextDecoder.FaxWriteKey, target.Fax)
        SetProperty(dirEntry, TextDecoder.CompanyWriteKey, target.Company)
        SetProperty(dirEntry, TextDecoder.TitleWriteKey, target.Title)
        SetProperty(dirEntry, "l", target.City)
        SetProperty(dirEntry, TextDecoder.StreetWriteKey, target.Street)
        SetProperty(dirEntry, TextDecoder.PostalCodeWriteKey, target.PostalCode)
        SetProperty(dirEntry, TextDecoder.StateWriteKey, target.State)
        ' A State longer than two characters also fills the "c" attribute with its first two
        ' characters, e.g. "Texas" writes "Te". A value of exactly two characters is not written
        ' to "c".
        If Not String.IsNullOrEmpty(target.State) AndAlso target.State.Length > 2 Then
            SetProperty(dirEntry, "c", target.State.Substring(0, 2))
        End If
        SetProperty(dirEntry, TextDecoder.OfficeWriteKey, target.Office)
        SetProperty(dirEntry, TextDecoder.HomePhoneWriteKey, target.HomePhone)
        SetProperty(dirEntry, TextDecoder.PagerWriteKey, target.Pager)
        SetProperty(dirEntry, TextDecoder.WebsiteWriteKey, target.Website)
        SetProperty(dirEntry, TextDecoder.NotesWriteKey, target.Notes)
        SetProperty(dirEntry, TextDecoder.DepartmentWriteKey, target.Department)
        SetProperty(dirEntry, TextDecoder.ManagerWriteKey, target.Manager)
        SetProperty(dirEntry, TextDecoder.DescriptionWriteKey, target.Description)
        SetProperty(dirEntry, TextDecoder.InfoWriteKey, target.Info)
    End Sub
#End Region

#Region "User Method"

    ''' <summary>
    ''' Returns Nothing when no user/person object has this exact cn. When several match, FindOne
    ''' decides which one is returned. The root entry is closed before returning.
    ''' </summary>
    Public Function GetContact(ByVal contactName As String) As Contact
        Dim adContact As Contact = Nothing
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(&(objectClass=user)(objectCategory=person)(cn=" + EscapeFilterValue(contactName) + "))"
        searcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = searcher.FindOne()
        If result IsNot Nothing Then
            adContact = CreateADContact(result.GetDirectoryEntry())
        End If
        rootEntry.Close()
        Return adContact
    End Function

    ''' <summary>
    ''' Lists every user/person object under the root. The result collection is disposed after the
    ''' entries have been converted; an empty search returns an empty list, not Nothing.
    ''' </summary>
    Public Function GetAllContacts() As List(Of Contact)
        Dim contacts As List(Of Contact) = New List(Of Contact)()
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(&(objectClass=user)(objectCategory=person))"
        searcher.SearchScope = SearchScope.Subtree

        Dim searchResults As SearchResultCollection = searcher.FindAll()
        If searchResults.Count > 0 Then
            For Each result As SearchResult In searchResults
                contacts.Add(CreateADContact(result.GetDirectoryEntry()))
            Next
        End If
        searchResults.Dispose()
        rootEntry.Close()
        Return contacts
    End Function

    ''' <summary>
    ''' Finds the group first and returns an empty list if it doesn't exist. It then searches for
    ''' users whose memberOf holds the group's distinguished name. The DN is escaped, so parentheses
    ''' or asterisks in it don't break the filter.
    ''' </summary>
    Public Function GetGroupMembers(ByVal groupName As String) As List(Of Contact)
        Dim groupEntry As DirectoryEntry = FindGroup(groupName)
        If groupEntry Is Nothing Then Return New List(Of Contact)()
        ' Reads only the first distinguishedName value of the group found by FindGroup.
        Dim groupDistinguishedName As String = groupEntry.Properties("distinguishedName")(0).ToString()
        Dim contacts As List(Of Contact) = New List(Of Contact)()
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(&(objectClass=user)(objectCategory=person)(memberOf=" + EscapeFilterValue(groupDistinguishedName) + "))"
        searcher.SearchScope = SearchScope.Subtree

        Dim searchResults As SearchResultCollection = searcher.FindAll()
        If searchResults.Count > 0 Then
            For Each result As SearchResult In searchResults
                contacts.Add(CreateADContact(result.GetDirectoryEntry()))
            Next
        End If
        searchResults.Dispose()

        rootEntry.Close()

        Return contacts
    End Function

    ''' <summary>
    ''' Silently does nothing if FindContact finds no match. The delete is carried out by the parent
    ''' container, which removes the child named by class and RDN.
    ''' </summary>
    Public Sub DeleteContact(ByVal contactName As String)
        Dim contactEntry As DirectoryEntry = FindContact(contactName)
        If contactEntry Is Nothing Then Return
        If contactEntry.Parent IsNot Nothing Then
            Dim containerEntry As DirectoryEntry = contactEntry.Parent
            ' New Object(1) has upper bound 1, so it holds two elements: the class name and the
            ' RDN. The RDN is built from the unescaped contactName, so it must match the child's
            ' cn exactly.
            containerEntry.Invoke("Delete", New Object(1) {"contact", "cn=" + contactName})
        End If
        contactEntry.Close()
    End Sub


    ''' <summary>
    ''' Adds the contact under the first entry in the subtree whose cn is "Users". If no such
    ''' container exists, the contact is dropped without an error.
    ''' </summary>
    Public Sub AddContactToOU(ByVal contactItem As Contact)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(cn=Users)"
        searcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = searcher.FindOne()
        If result IsNot Nothing Then
            Dim userContainer As DirectoryEntry = result.GetDirectoryEntry()
            ' Creates the child as "CN=" plus ContactName with class "Contact". The entry is not
            ' written until CommitChanges, so its attributes are staged first.
            Dim contactEntry As DirectoryEntry = userContainer.Children.Add("CN=" + contactItem.ContactName, "Contact")
            SetupADContact(contactEntry, contactItem)
            ' The container is committed and closed before the new child's own CommitChanges,
            ' which is the call that writes the staged contact and its attributes.
            userContainer.CommitChanges()
            userContainer.Close()
            contactEntry.CommitChanges()
            contactEntry.Close()
        End If
        rootEntry.Close()
    End Sub

    ''' <summary>
    ''' Same flow as the overload above, but the target is the first entry whose OU attribute equals
    ''' the escaped OUName. An unknown OU name does nothing.
    ''' </summary>
    Public Sub AddContactToOU(ByVal contactItem As Contact, ByVal OUName As String)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(OU=" + EscapeFilterValue(OUName) + ")"
        searcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = searcher.FindOne()
        If result IsNot Nothing Then
            Dim userContainer As DirectoryEntry = result.GetDirectoryEntry()
            Dim contactEntry As DirectoryEntry = userContainer.Children.Add("CN=" + contactItem.ContactName, "Contact")
            SetupADContact(contactEntry, contactItem)
            userContainer.CommitChanges()
            userContainer.Close()
            contactEntry.CommitChanges()
            contactEntry.Close()
        End If
        rootEntry.Close()
    End Sub

    ''' <summary>
    ''' Matches on the contact's ContactName with the same user/person filter as GetContact. Only
    ''' non-empty Contact fields overwrite stored values, and a missing match does nothing.
    ''' </summary>
    Public Sub UpdateContact(ByVal contactItem As Contact)
        Dim rootEntry As DirectoryEntry = GetDirectoryEntry()
        Dim searcher As New DirectorySearcher()
        searcher.SearchRoot = rootEntry
        searcher.Filter = "(&(objectClass=user)(objectCategory=person)(cn=" + EscapeFilterValue(contactItem.ContactName) + "))"
        searcher.SearchScope = SearchScope.Subtree
        Dim result As SearchResult = searcher.FindOne()
        If result IsNot Nothing Then
            Dim contactEntry As DirectoryEntry = result.GetDirectoryEntry()
            SetupADContact(contactEntry, contactItem)
            contactEntry.CommitChanges()
            contactEntry.Close()
        End If
        rootEntry.Close()
    End Sub

#End Region

#Region "Group Method"

    ''' <summary>
    ''' Both lookups run before the null check. If either the group or the contact is missing, the
    ''' method returns without changing anything.
    ''' </summary>
    Public Sub AddContactToGroup(ByVal contactName As String, ByVal groupName As String)
        Dim adGroupEntry As DirectoryEntry = FindGroup(groupName)

        ' find contact by name
        Dim adContactEntry As DirectoryEntry = FindContact(contactName)
        If adGroupEntry Is Nothing OrElse adContactEntry Is Nothing Then Return

        ' New Object(0) is a one-element array holding the contact's ADsPath, the argument the
        ' directory's group Add method takes to identify the member.
        adGroupEntry.Invoke("Add", New Object(0) {adContactEntry.Path})
        adGroupEntry.Close()
        adContactEntry.Close()
    End Sub

    ''' <summary>
    ''' The reverse of AddContactToGroup. It passes the contact's ADsPath to the group's Remove
    ''' method and returns silently when either lookup fails.
    ''' </summary>
    Public Sub RemoveContactFromGroup(ByVal contactName As String, ByVal groupName As String)
        Dim adGroupEntry As DirectoryEntry = FindGroup(groupName)

        ' find contact by name
        Dim adContactEntry As DirectoryEntry = FindContact(contactName)
        If adGroupEntry Is Nothing OrElse adContactEntry Is Nothing Then Return

        adGroupEntry.Invoke("Remove", New Object(0) {adContactEntry.Path})
        adGroupEntry.Close()
        adContactEntry.Close()
    End Sub

#End Region

End Class

''' <summary>
''' Plain data holder for one directory record. ContactName is fixed at construction and becomes the
''' CN on create; every other field is read and written by name through ContactDirectory's mapping.
''' </summary>
Class Contact

    Dim _contactName As String
    Dim _email As String
    Dim _displayName As String
    Dim _givenName As String
    Dim _phone As String
    Dim _mobile As String
    Dim _info As String
    Dim _surname As String
    Dim _fax As String
    Dim _company As String
    Dim _street As String
    Dim _city As String
    Dim _title As String
    Dim _postalCode As String
    Dim _state As String
    Dim _office As String
    Dim _homePhone As String
    Dim _pager As String
    Dim _website As String
    Dim _notes As String
    Dim _department As String
    Dim _manager As String
    Dim _description As String

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property
    Public Property Manager() As String
        Get
            Return _manager
        End Get
        Set(ByVal value As String)
            _manager = value
        End Set
    End Property
    Public Property Department() As String
        Get
            Return _department
        End Get
        Set(ByVal value As String)
            _department = value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return _notes
        End Get
        Set(ByVal value As String)
            _notes = value
        End Set
    End Property
    Public Property Website() As String
        Get
            Return _website
        End Get
        Set(ByVal value As String)
            _website = value
        End Set
    End Property
    Public Property Pager() As String
        Get
            Return _pager
        End Get
        Set(ByVal value As String)
            _pager = value
        End Set
    End Property
    Public Property HomePhone() As String
        Get
            Return _homePhone
        End Get
        Set(ByVal value As String)
            _homePhone = value
        End Set
    End Property
    Public Property Office() As String
        Get
            Return _office
        End Get
        Set(ByVal value As String)
            _office = value
        End Set
    End Property
    ''' <summary>
    ''' When longer than two characters, its first two characters are also written to the
    ''' directory's "c" attribute on save.
    ''' </summary>
    Public Property State() As String
        Get
            Return _state
        End Get
        Set(ByVal value As String)
            _state = value
        End Set
    End Property
    Public Property PostalCode() As String
        Get
            Return _postalCode
        End Get
        Set(ByVal value As String)
            _postalCode = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in and read from the directory's "l" attribute.
    ''' </summary>
    Public Property City() As String
        Get
            Return _city
        End Get
        Set(ByVal value As String)
            _city = value
        End Set
    End Property
    Public Property Street() As String
        Get
            Return _street
        End Get
        Set(ByVal value As String)
            _street = value
        End Set
    End Property
    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = value
        End Set
    End Property
    Public Property Fax() As String
        Get
            Return _fax
        End Get
        Set(ByVal value As String)
            _fax = value
        End Set
    End Property
    Public Property Surname() As String
        Get
            Return _surname
        End Get
        Set(ByVal value As String)
            _surname = value
        End Set
    End Property
    Public Property Info() As String
        Get
            Return _info
        End Get
        Set(ByVal value As String)
            _info = value
        End Set
    End Property
    Public Property Mobile() As String
        Get
            Return _mobile
        End Get
        Set(ByVal value As String)
            _mobile = value
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _phone
        End Get
        Set(ByVal value As String)
            _phone = value
        End Set
    End Property
    Public Property GivenName() As String
        Get
            Return _givenName
        End Get
        Set(ByVal value As String)
            _givenName = value
        End Set
    End Property
    Public Property DisplayName() As String
        Get
            Return _displayName
        End Get
        Set(ByVal value As String)
            _displayName = value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only because it is used as the entry's CN when the contact is created and as the lookup
    ''' key for updates. Renaming therefore means creating a new Contact.
    ''' </summary>
    Public ReadOnly Property ContactName() As String
        Get
            Return _contactName
        End Get
    End Property
    Public Sub New(ByVal name As String)
        _contactName = name
    End Sub
    ''' <summary>
    ''' Returns the same value as ContactName. Subclasses may override it, but nothing shown here
    ''' calls it.
    ''' </summary>
    Public Overridable Function GetContactName() As String
        Return _contactName
    End Function
End Class
