Imports System.DirectoryServices
Imports System.Runtime.InteropServices

''' <summary>
''' Class reading and writing any property of an Active Directory user.
''' </summary>
Friend Class ADUserQuery

    ''' <summary>
    ''' Escapes the characters that carry meaning inside an LDAP search filter, so the account name
    ''' is matched literally. The backslash must be replaced first. Done later, it would re-escape
    ''' the backslashes just added, and "*" would become "\5c2a" instead of "\2a". Example: "a*(b)"
    ''' becomes "a\2a\28b\29".
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(ByVal Value As String) As String
        ' Nothing comes back as Nothing, and concatenating it into the filter gives
        ' "(sAMAccountName=)".
        If Value Is Nothing Then Return Value
        Return Value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

    ''' <summary>
    ''' Property getter (single value string) for the given user and domain
    ''' </summary>
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        ' Declared outside the Try so the Finally can dispose it. It is still Nothing if anything
        ' fails before FindAll, hence the check there.
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            ' In Visual Basic a Nothing DomainUser also equals "", so both take the Else branch
            ' and bind with the calling process's credentials. DomainPassword is then ignored.
            If DomainUser <> "" Then
                ' Secure authentication is requested only when explicit credentials are supplied.
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            ' Matches objects of class user whose account name equals the escaped name. For
            ' example, ADUserName "user1" gives "(&(objectClass=user)(sAMAccountName=user1))".
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            ' Subtree covers the bound object and everything beneath it, so the account is found
            ' in any container under the domain root.
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            ' If no account matches, the collection is empty and indexing it throws, which the
            ' Catch below wraps. If several match, only the first is used.
            Dim objSearchResult As SearchResult = objSearchResults(0)

            ' Rebinds to the found object, so the attribute is read from the directory entry
            ' itself. GetAllProperties and GetMultiValuedStringProperty instead read the search
            ' result's returned properties.
            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            ' The presence check and the value both come from the directory entry. Only the first
            ' value is returned.
            If objTmpDirectoryEntry.Properties.Contains(PropertyName) Then
                Return objTmpDirectoryEntry.Properties.Item(PropertyName)(0).ToString
            Else
                ' A missing attribute and a stored empty string look the same to the caller.
                Return String.Empty
            End If

        Catch ex As Exception
            ' The message becomes "[ADQueryUser].[GetStringProperty].[original message]", and the
            ' caught exception is kept as InnerException.
            Throw New Exception("[ADQueryUser].[GetStringProperty]." & "[" & ex.Message & "]", ex)
        Finally
            ' Only the result collection is disposed here. It is disposed whether the method
            ' returned or threw.
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Property getter (single value string) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String, ByVal ADUserName As String) As String
        Try
            ' Empty credentials make the full overload bind as the current process. The domain is
            ' whatever the UserDomain environment variable holds.
            Return GetStringProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            ' Only the message text is rethrown. The caught exception is not attached as
            ' InnerException, so callers see the bracketed tag but cannot reach the underlying
            ' exception or its stack.
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (single value string) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String) As String
        Try
            ' Both the account name and the domain come from environment variables, so the target
            ' is whatever account those variables name for this process.
            Return GetStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

#Region "Get All Properties"

    ''' <summary>
    ''' Builds a readable dump of every attribute the search returned for the user. It reads from
    ''' the search result rather than from a rebound directory entry.
    ''' </summary>
    Public Overloads Shared Function GetAllProperties(ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            ' No SearchScope is set here. DirectorySearcher's default scope is Subtree, so the
            ' lookup reaches the same objects as the other methods.
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            ' Only attributes present in the search result appear in the dump.
            Dim props As ResultPropertyCollection = objSearchResult.Properties

            Dim s As String = ""
            Dim prop As String
            ' Layout trace: an attribute "cn" with the single value "Ann" yields the line
            ' "Property - cn", then "Values:", then eleven spaces and "Ann". Two more newlines
            ' follow, which leave two blank lines before the next attribute.
            For Each prop In props.PropertyNames
                s = s & "Property - " & prop & Environment.NewLine
                s = s & "Values: " & Environment.NewLine
                For Each value As Object In props.Item(prop)
                    ' ToString on a byte-array value prints the type name "System.Byte[]", not its
                    ' contents.
                    s = s & "           " & value.ToString & Environment.NewLine
                Next
                s = s & Environment.NewLine & Environment.NewLine
            Next

            Return s

        Catch ex As Exception
            ' Same wrapping as the other full overloads, tagged with this method's name.
            Throw New Exception("[ADQueryUser].[GetAllProperties]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Function

    Public Overloads Shared Function GetAllProperties(ByVal ADUserName As String) As String
        Try
            ' Only the domain comes from the environment here; the account name is the caller's.
            Return GetAllProperties(ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    Public Overloads Shared Function GetAllProperties() As String
        Try
            ' Dumps the attributes of the account named by the UserName environment variable.
            Return GetAllProperties(System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Property getter (byte()) for the given user and domain
    ''' </summary>
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As Byte()
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            ' The search setup matches GetStringProperty, so the same first-match and no-match
            ' rules apply.
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            ' Rebinds to the found object, so the value comes from the directory entry, as in
            ' GetStringProperty.
            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            If objTmpDirectoryEntry.Properties.Contains(PropertyName) Then
                ' Value returns the single stored object, or an Object array when the attribute
                ' holds several values. DirectCast succeeds only for a Byte array. Anything else
                ' throws InvalidCastException, which the Catch below wraps.
                Dim b As Byte() = DirectCast(objTmpDirectoryEntry.Properties.Item(PropertyName).Value, Byte())
                Return b
            Else
                ' An absent attribute gives a zero-length array rather than Nothing, so callers
                ' can test Length.
                Return New Byte() {}
            End If

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[GetByteProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Property getter (byte()) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String, ByVal ADUserName As String) As Byte()
        Try
            ' Empty credentials and the UserDomain variable select the process's own binding.
            Return GetByteProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (byte()) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String) As Byte()
        Try
            ' Account and domain both come from the environment.
            Return GetByteProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (multiple values string) for the given user and domain, values are delimited by "|"character
    ''' </summary>
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            ' The first matching account is used. An empty result throws here and is wrapped
            ' below.
            Dim objSearchResult As SearchResult = objSearchResults(0)

            Dim s As String = ""

            ' Reads from the search result, not a rebound entry. Each value is followed by "|", so
            ' values "a" and "b" give "a|b|". The setter's split drops the trailing empty piece.
            If objSearchResult.Properties.Contains(PropertyName) Then
                For Each item As Object In objSearchResult.Properties(PropertyName)
                    s &= item.ToString & "|"
                Next
                Return s
            Else
                ' An absent attribute returns an empty string, not "|".
                Return String.Empty
            End If

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[GetMultiValuedStringProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Property getter (multiple values string) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String, ByVal ADUserName As String) As String
        Try
            ' The domain is filled in from UserDomain, with empty credentials.
            Return GetMultiValuedStringProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (multiple values string) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String) As String
        Try
            ' Targets the account and domain named by the environment variables.
            Return GetMultiValuedStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (long) for the given user and domain
    ''' </summary>
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As Long
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            ' Rebinds to the found object, so the COM value comes from the directory entry.
            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            If objTmpDirectoryEntry.Properties.Contains(PropertyName) Then

                Dim lRetVal As Long = 0

                Dim largeInt As ActiveDs.IADsLargeInteger
                ' The stored value is assigned to the ActiveDs large-integer interface. It exposes
                ' the 64-bit number as two signed 32-bit halves.
                largeInt = objTmpDirectoryEntry.Properties(PropertyName).Value

                ' LowPart is masked with &HFFFFFFFFL so it counts as unsigned, 0 to 4294967295,
                ' while HighPart keeps its sign. The Long literal keeps the product in 64 bits.
                ' Example: HighPart 1 and LowPart -1 give 4294967296 + 4294967295 = 8589934591.
                ' HighPart -1 and LowPart -1 give -4294967296 + 4294967295 = -1.
                lRetVal = largeInt.HighPart * 4294967296L + (largeInt.LowPart And &HFFFFFFFFL)

                Return lRetVal
            Else
                ' An absent attribute returns 0, the same as a stored zero.
                Return 0
            End If

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[GetLargeIntProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Property getter (long) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String, ByVal ADUserName As String) As Long
        Try
            ' The domain comes from UserDomain, and the account is the caller's.
            Return GetLargeIntProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property getter (long) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String) As Long
        Try
            ' Reads the large integer for the account named by UserName.
            Return GetLargeIntProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Property setter (single value string) for the given user and domain
    ''' </summary>
    Public Overloads Shared Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            ' The search setup and first-match rule are the same as in the getters.
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            Try
                ' Properties(PropertyName) returns a collection even for an absent attribute, so
                ' Count separates the two cases. An existing first value is overwritten in place,
                ' and any further values are left as they are. An empty attribute gets the value
                ' added.
                If objTmpDirectoryEntry.Properties(PropertyName).Count > 0 Then
                    objTmpDirectoryEntry.Properties(PropertyName)(0) = Value
                Else
                    objTmpDirectoryEntry.Properties(PropertyName).Add(Value)
                End If

                ' Nothing reaches the directory until CommitChanges. The edits above change only
                ' the entry's local property cache.
                objTmpDirectoryEntry.CommitChanges()
            Catch ex2 As Exception
                ' The outer Catch wraps this again, so the final message reads
                ' "[ADQueryUser].[SetStringProperty].[Error occured while setting property.
                ' original message]".
                Throw New Exception("Error occured while setting property. " & ex2.Message)
            End Try

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[SetStringProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (single value string) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String)
        Try
            ' Writes to the named account in the UserDomain domain with the process's credentials.
            SetStringProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (single value string) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String)
        Try
            ' Writes to the account named by UserName.
            SetStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (byte()) for the given user and domain
    ''' </summary>
    Public Overloads Shared Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte(), ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            Try
                ' Clear followed by Add replaces every existing value with the one array.
                ' SetStringProperty, by contrast, keeps values after the first.
                objTmpDirectoryEntry.Properties(PropertyName).Clear()
                objTmpDirectoryEntry.Properties(PropertyName).Add(Value)

                ' Both the clear and the add are sent together by this single commit.
                objTmpDirectoryEntry.CommitChanges()
            Catch ex2 As Exception
                ' The outer Catch adds the method tag around this message.
                Throw New Exception("Error Occured While Setting Property. " & ex2.Message)
            End Try

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[SetByteProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (byte()) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte(), ByVal ADUserName As String)
        Try
            ' The domain comes from the environment, and the account is the caller's.
            SetByteProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (byte()) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte())
        Try
            ' Both account and domain come from the environment.
            SetByteProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (multiple values strings) for the given user and domain. "|" is the delimiter character
    ''' </summary>
    Public Overloads Shared Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            Try

                ' Each non-empty "|"-separated piece becomes one value. For example, "a|b|", as the
                ' getter returns it, splits into "a" and "b". A Nothing Value throws here, before
                ' any change is made.
                Dim parts As String() = Value.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)

                ' Clear followed by AddRange replaces the whole value set. If the split yields no
                ' parts, as for "" or "||", the attribute is left with no values once committed.
                objTmpDirectoryEntry.Properties(PropertyName).Clear()
                objTmpDirectoryEntry.Properties(PropertyName).AddRange(parts)

                ' The clear and the new values are written in one commit.
                objTmpDirectoryEntry.CommitChanges()

            Catch ex2 As Exception
                Throw New Exception("Error Occured While Setting Property. " & ex2.Message)
            End Try

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[SetMultiValuedStringProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (multiple values strings) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String)
        Try
            ' The domain is filled in from UserDomain.
            SetMultiValuedStringProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (multiple values strings) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String)
        Try
            ' Targets the account named by UserName.
            SetMultiValuedStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Property setter (long) for the given user and domain
    ''' </summary>
    Public Overloads Shared Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        Dim objSearchResults As SearchResultCollection = Nothing
        Try
            Dim objDirectoryEntry As DirectoryEntry = Nothing

            If DomainUser <> "" Then
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                objDirectoryEntry = New DirectoryEntry("LDAP://" & DomainName)
            End If

            Dim objDirectorySearcher As DirectorySearcher = New DirectorySearcher(objDirectoryEntry)
            objDirectorySearcher.Filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(ADUserName) & "))"
            objDirectorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

            objSearchResults = objDirectorySearcher.FindAll
            Dim objSearchResult As SearchResult = objSearchResults(0)

            Dim objTmpDirectoryEntry As System.DirectoryServices.DirectoryEntry = objSearchResult.GetDirectoryEntry

            Try
                Dim largeInt As ActiveDs.IADsLargeInteger
                largeInt = New ActiveDs.LargeInteger
                ' The >> operator on a Long is an arithmetic shift, so the high half keeps the
                ' sign and always fits in an Integer.
                largeInt.HighPart = CInt(Value >> 32)
                ' The mask gives the low 32 bits as 0 to 4294967295. The Xor and subtraction of
                ' &H80000000 map them to the signed value with the same bit pattern, so CInt
                ' cannot overflow. Example: 8589934591 gives HighPart 1 and low bits 4294967295.
                ' The Xor gives 2147483647, and subtracting 2147483648 gives LowPart -1, which
                ' GetLargeIntProperty turns back into 8589934591.
                largeInt.LowPart = CInt(((Value And &HFFFFFFFFL) Xor &H80000000L) - &H80000000L)
                ' Assigning Value replaces any existing values with this single large integer.
                objTmpDirectoryEntry.Properties(PropertyName).Value = largeInt

                objTmpDirectoryEntry.CommitChanges()
            Catch ex2 As Exception
                Throw New Exception("Error occured while setting property. " & ex2.Message)
            End Try

        Catch ex As Exception
            Throw New Exception("[ADQueryUser].[SetLargeIntProperty]." & "[" & ex.Message & "]", ex)
        Finally
            If objSearchResults IsNot Nothing Then objSearchResults.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (long) for the given user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long, ByVal ADUserName As String)
        Try
            ' Uses UserDomain and the process's credentials.
            SetLargeIntProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Property setter (long) for the current (executing) user and current domain
    ''' </summary>
    Public Overloads Shared Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long)
        Try
            ' Writes the value to the account named by UserName in UserDomain.
            SetLargeIntProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")
        Catch e As Exception
            Throw New Exception(e.Message)
        End Try
    End Sub

End Class
