Imports System.Web.Services
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory

Public Class ActiveDirectoryHelper

    ''' <summary>
    ''' Enumerates the domains of the forest of the current security context and returns their names
    ''' as plain strings in an ArrayList, in the order the DomainCollection yields them.
    ''' </summary>
    Public Shared Function GetForestDomainNames() As ArrayList
        Dim l As New ArrayList
        Dim currentForest As Forest = Forest.GetCurrentForest
        Dim forestDomains As DomainCollection = currentForest.Domains
        For Each forestDomain As Domain In forestDomains
            l.Add(forestDomain.Name)
        Next
        Return l
    End Function

    ''' <summary>
    ''' Builds a multi-line text report, one "Label: value" line per option, of the connection
    ''' settings of the entry at domainADsPath. The entry is disposed only after every option has
    ''' been read, because the options object reads from that live entry.
    ''' </summary>
    Public Shared Function GetConnectionOptionsSummary(ByVal domainADsPath As String) As String
        Dim d As New DirectoryEntry(domainADsPath)
        Dim options As DirectoryEntryConfiguration = d.Options
        Dim s As New System.Text.StringBuilder
        ' GetCurrentServerName gives the server the entry is bound to; the enum and numeric
        ' options below are rendered with ToString.
        s.AppendLine("Server: " + options.GetCurrentServerName())
        s.AppendLine("Page Size: " + options.PageSize.ToString)
        s.AppendLine("Password Encoding: " + options.PasswordEncoding.ToString)
        s.AppendLine("Password Port: " + options.PasswordPort.ToString)
        s.AppendLine("Referral: " + options.Referral.ToString)
        s.AppendLine("Security Masks: " + options.SecurityMasks.ToString)
        s.AppendLine("Is Mutually Authenticated: " + options.IsMutuallyAuthenticated().ToString)
        d.Dispose()
        Return s.ToString
    End Function

    ''' <summary>
    ''' Returns the first value of one computer attribute as text. At least one computer must match,
    ''' because taking index 0 of an empty result throws, and that error is rethrown wrapped. An
    ''' absent attribute returns String.Empty rather than Nothing.
    ''' </summary>
    Public Shared Function GetComputerStringProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String) As String

        ' Declared before Try so the Finally block can reach it; it stays Nothing if the bind or
        ' search fails before FindAll returns.
        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            ' In VB a Nothing string compares equal to "", so a Nothing or empty DomainUser both
            ' take the Else branch and bind as the process's own identity; otherwise user and
            ' password are sent with Secure authentication.
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            ' ComputerName is escaped, so it is matched literally against the Name attribute.
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            ' Subtree covers the whole domain below the bound entry, not just its direct children.
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            ' FindAll returns every match but only the first is used, so if several computers
            ' share a Name the one chosen depends on result order.
            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            ' Opening the object's own DirectoryEntry means Properties reflects the stored
            ' attribute rather than only what the search loaded.
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            If computerDirEntry.Properties.Contains(PropertyName) Then
                ' Only value 0 of a multi-valued attribute is returned, and a value of any type is
                ' converted with ToString.
                Return computerDirEntry.Properties(PropertyName)(0).ToString
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is framed, e.g.
            ' "[ADQueryComputer].[GetStringProperty].[<reason>]".
            Throw New Exception("[ADQueryComputer].[GetStringProperty].[" + ex.Message + "]", ex)
        Finally
            ' Runs on success and failure alike, so the search results are released even when the
            ' lookup throws.
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Function

    Public Shared Function GetComputerStringProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String) As String
        Try
            Return GetComputerStringProperty(PropertyName, ComputerName, _
                       System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the machine this process runs on, with both names read from the process
    ''' environment.
    ''' </summary>
    Public Shared Function GetComputerStringProperty(ByVal PropertyName As String) As String
        Try
            Return GetComputerStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("ComputerName"), _
                        System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Dumps every attribute the search returned for one computer as text. Each attribute becomes a
    ''' "Property - name" line, a "Values:" line, one indented line per value, then two blank lines.
    ''' For cn holding PC1 the block is "Property - cn", "Values:", an indented "PC1" and two empty
    ''' lines.
    ''' </summary>
    Public Shared Function GetAllComputerProperties(ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String) As String

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            ' SearchScope is left at the DirectorySearcher default, Subtree, so the scope matches
            ' the other lookups.
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            ' Reads the attributes loaded with the search result itself, unlike the
            ' single-attribute getters, which open the object's DirectoryEntry.
            Dim resultPropColl As ResultPropertyCollection = searchResult.Properties

            Dim propval As String = ""

            ' Each value passes through ToString, so a binary value appears as its type name,
            ' System.Byte[], not as its bytes.
            For Each propName As String In resultPropColl.PropertyNames()
                propval += "Property - " + propName + System.Environment.NewLine
                propval += "Values: " + System.Environment.NewLine
                For Each val As Object In resultPropColl(propName)
                    propval += "           " + val.ToString + System.Environment.NewLine
                Next
                propval += System.Environment.NewLine + System.Environment.NewLine

            Next

            Return propval
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[GetAllProperties].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Searches the UserDomain domain without credentials; only the message of any failure is
    ''' passed on.
    ''' </summary>
    Public Shared Function GetAllComputerProperties(ByVal ComputerName As String) As String
        Try
            Return GetAllComputerProperties(ComputerName, _
                       System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Dumps the attributes of the computer named by the ComputerName environment variable.
    ''' </summary>
    Public Shared Function GetAllComputerProperties() As String
        Try
            Return GetAllComputerProperties(System.Environment.GetEnvironmentVariable("ComputerName"), _
                         System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns an attribute's value cast to a Byte array. An absent attribute yields a zero-length
    ''' array, not Nothing, so callers can test Length. The cast expects exactly one binary value,
    ''' since Value hands back the bare value only when the attribute holds one.
    ''' </summary>
    Public Shared Function GetComputerByteProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String) As Byte()

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            If computerDirEntry.Properties.Contains(PropertyName) Then
                Dim propval As Byte() = CType(computerDirEntry.Properties(PropertyName).Value, Byte())
                Return propval
            Else
                Return New Byte() {}
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[GetByteProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same lookup in the UserDomain domain with empty credentials, so the process identity is
    ''' used.
    ''' </summary>
    Public Shared Function GetComputerByteProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String) As Byte()
        Try
            Return GetComputerByteProperty(PropertyName, ComputerName, _
                       System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Reads the attribute of the local machine, named by the ComputerName environment variable.
    ''' </summary>
    Public Shared Function GetComputerByteProperty(ByVal PropertyName As String) As Byte()
        Try
            Return GetComputerByteProperty(PropertyName, System.Environment.GetEnvironmentVariable("ComputerName"), _
                        System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Joins all values of an attribute into one string, each followed by "|", so "x" and "y" give
    ''' "x|y|". Values come from the search result's loaded properties, not from a DirectoryEntry.
    ''' An absent attribute gives String.Empty, the same as an attribute with no values.
    ''' </summary>
    Public Shared Function GetComputerMultiValuedStringProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String) As String

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim propval As String = ""

            If searchResult.Properties.Contains(PropertyName) Then
                ' Values are appended in the order the result collection holds them, and each is
                ' converted with ToString.
                For Each value As Object In searchResult.Properties(PropertyName)
                    propval += value.ToString() + "|"
                Next
                Return propval
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[GetMultiValuedStringProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads from the UserDomain domain as the process identity.
    ''' </summary>
    Public Shared Function GetComputerMultiValuedStringProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String) As String
        Try
            Return GetComputerMultiValuedStringProperty(PropertyName, ComputerName, _
                       System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Local-machine form: both the computer and domain names come from the environment.
    ''' </summary>
    Public Shared Function GetComputerMultiValuedStringProperty(ByVal PropertyName As String) As String
        Try
            Return GetComputerMultiValuedStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("ComputerName"), _
                        System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads a large-integer attribute, held as a COM object with signed 32-bit high and low
    ''' halves, and joins the halves into a Long. An absent attribute returns 0, which callers
    ''' cannot tell apart from a stored zero.
    ''' </summary>
    Public Shared Function GetComputerLargeIntProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String) As Long

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            If computerDirEntry.Properties.Contains(PropertyName) Then
                Dim propval As Long = 0
                Dim largeInt As ActiveDs.IADsLargeInteger = CType(computerDirEntry.Properties(PropertyName).Value, ActiveDs.IADsLargeInteger)

                ' LowPart is signed, so it is masked to its unsigned 32-bit value before adding.
                ' Example: HighPart 1 and LowPart -1 give 1 * 4294967296 + 4294967295 =
                ' 8589934591; unmasked, the sum would be 4294967295.
                propval = largeInt.HighPart * 4294967296L + (largeInt.LowPart And &HFFFFFFFFL)
                Return propval
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[GetLargeIntProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' UserDomain form of the large-integer read; failures keep only their message.
    ''' </summary>
    Public Shared Function GetComputerLargeIntProperty(ByVal PropertyName As String, _
        ByVal ComputerName As String) As Long
        Try
            Return GetComputerLargeIntProperty(PropertyName, ComputerName, _
                       System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Local-machine form of the large-integer read.
    ''' </summary>
    Public Shared Function GetComputerLargeIntProperty(ByVal PropertyName As String) As Long
        Try
            Return GetComputerLargeIntProperty(PropertyName, System.Environment.GetEnvironmentVariable("ComputerName"), _
                        System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes one string value and commits at once. If the attribute already has values, only the
    ''' first is replaced and any others stay; if it has none, Value is added.
    ''' </summary>
    Public Shared Sub SetComputerStringProperty(ByVal PropertyName As String, _
        ByVal Value As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String)

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            ' The inner catch keeps only the message of the original exception, and the outer
            ' catch then adds the tag, giving "[ADQueryComputer].[SetStringProperty].[Error
            ' occured while setting property. <reason>]".
            Try
                If computerDirEntry.Properties(PropertyName).Count > 0 Then
                    computerDirEntry.Properties(PropertyName)(0) = Value
                Else
                    computerDirEntry.Properties(PropertyName).Add(Value)
                End If

                ' CommitChanges sends the edit to the directory; until then the change exists only
                ' in the entry's local property cache.
                computerDirEntry.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error occured while setting property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[SetStringProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' UserDomain form of the string write, as the process identity.
    ''' </summary>
    Public Shared Sub SetComputerStringProperty(ByVal PropertyName As String, _
        ByVal Value As String, _
        ByVal ComputerName As String)

        Try
            SetComputerStringProperty(PropertyName, Value, ComputerName, _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the string attribute on the local machine's own computer object.
    ''' </summary>
    Public Shared Sub SetComputerStringProperty(ByVal PropertyName As String, _
        ByVal Value As String)

        Try
            SetComputerStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("ComputerName"), _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces all values of an attribute with one binary value and commits.
    ''' </summary>
    Public Shared Sub SetComputerByteProperty(ByVal PropertyName As String, _
        ByVal Value As Byte(), _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String)

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            Try
                ' Clearing first leaves the array as the only value; Add on its own would append
                ' it beside the old ones. The whole array goes in as a single value.
                computerDirEntry.Properties(PropertyName).Clear()
                computerDirEntry.Properties(PropertyName).Add(Value)
                computerDirEntry.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error Occured While Setting Property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[SetByteProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' UserDomain form of the binary write.
    ''' </summary>
    Public Shared Sub SetComputerByteProperty(ByVal PropertyName As String, _
        ByVal Value As Byte(), _
        ByVal ComputerName As String)

        Try
            SetComputerByteProperty(PropertyName, Value, ComputerName, _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the binary attribute on the local machine's computer object.
    ''' </summary>
    Public Shared Sub SetComputerByteProperty(ByVal PropertyName As String, _
        ByVal Value As Byte())

        Try
            SetComputerByteProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("ComputerName"), _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces all values of an attribute with the pieces of a "|"-separated string, the format
    ''' the multi-valued getter produces, so read output can be written back unchanged.
    ''' </summary>
    Public Shared Sub SetComputerMultiValuedStringProperty(ByVal PropertyName As String, _
        ByVal Value As String, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String)

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            Try
                ' Split drops empty pieces. "a|b|", as the getter returns it, gives "a" and "b",
                ' and an empty Value gives none. A single value cannot contain "|".
                Dim propval As Object() = Value.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                ' Clear followed by AddRange makes the pieces the complete new value set; with no
                ' pieces the attribute is left without values at commit.
                computerDirEntry.Properties(PropertyName).Clear()
                computerDirEntry.Properties(PropertyName).AddRange(propval)
                computerDirEntry.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error Occured While Setting Property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[SetMultiValuedStringProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' UserDomain form of the multi-valued write.
    ''' </summary>
    Public Shared Sub SetComputerMultiValuedStringProperty(ByVal PropertyName As String, _
        ByVal Value As String, _
        ByVal ComputerName As String)

        Try
            SetComputerMultiValuedStringProperty(PropertyName, Value, ComputerName, _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Multi-valued write on the local machine's computer object.
    ''' </summary>
    Public Shared Sub SetComputerMultiValuedStringProperty(ByVal PropertyName As String, _
        ByVal Value As String)

        Try
            SetComputerMultiValuedStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("ComputerName"), _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a Long into a large-integer attribute by splitting it into signed 32-bit halves, the
    ''' inverse of the getter's arithmetic, then commits.
    ''' </summary>
    Public Shared Sub SetComputerLargeIntProperty(ByVal PropertyName As String, _
        ByVal Value As Long, _
        ByVal ComputerName As String, _
        ByVal DomainName As String, _
        ByVal DomainUser As String, _
        ByVal DomainPassword As String)

        Dim searchResultCollection As SearchResultCollection = Nothing
        Try
            Dim domainDirEntry As DirectoryEntry = Nothing
            If DomainUser <> "" Then
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                domainDirEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim dirSearcher As New DirectorySearcher(domainDirEntry)
            dirSearcher.Filter = "(&(objectCategory=computer)(Name=" + ActiveDirectoryAttributes.EscapeLdapFilterValue(ComputerName) + "))"
            dirSearcher.SearchScope = System.DirectoryServices.SearchScope.Subtree

            searchResultCollection = dirSearcher.FindAll()
            Dim searchResult As SearchResult = searchResultCollection(0)
            Dim computerDirEntry As DirectoryEntry = searchResult.GetDirectoryEntry()
            Try
                Dim largeInt As ActiveDs.LargeInteger = New ActiveDs.LargeInteger
                ' The arithmetic shift keeps the sign, so the high half always fits in an Integer
                ' and CInt cannot overflow; -1 gives -1.
                largeInt.HighPart = CInt(Value >> 32)
                ' Masking gives the low 32 bits as 0 to 4294967295, which may not fit an Integer.
                ' Reading the first four of the eight bytes, which hold the low bits on
                ' little-endian hardware, reinterprets them as signed instead of overflowing.
                ' Example: 8589934591 gives HighPart 1 and LowPart -1, which the getter turns back
                ' into 8589934591.
                largeInt.LowPart = BitConverter.ToInt32(BitConverter.GetBytes(Value And &HFFFFFFFFL), 0)

                ' Assigning Value replaces whatever the attribute held with this single object.
                computerDirEntry.Properties(PropertyName).Value = largeInt
                computerDirEntry.CommitChanges()

            Catch ex As Exception
                Throw New Exception("Error occured while setting property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryComputer].[SetLargeIntProperty].[" + ex.Message + "]", ex)
        Finally
            If searchResultCollection IsNot Nothing Then searchResultCollection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' UserDomain form of the large-integer write.
    ''' </summary>
    Public Shared Sub SetComputerLargeIntProperty(ByVal PropertyName As String, _
        ByVal Value As Long, _
        ByVal ComputerName As String)

        Try
            SetComputerLargeIntProperty(PropertyName, Value, ComputerName, _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Large-integer write on the local machine's computer object.
    ''' </summary>
    Public Shared Sub SetComputerLargeIntProperty(ByVal PropertyName As String, _
        ByVal Value As Long)

        Try
            SetComputerLargeIntProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("ComputerName"), _
                    System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

End Class
