Imports System.DirectoryServices
Imports System.Runtime.InteropServices

''' <summary>
''' A computer record with a name fixed at construction and a description that can change.
''' </summary>
Class ComputerEntry
    Public ReadOnly Property ComputerName() As String
        Get
            Return mComputerName
        End Get
    End Property

    Public Property Description() As String
        Get
            Return mDescription
        End Get
        Set(ByVal value As String)
            mDescription = value
        End Set
    End Property

    Public Sub New(ByVal computerName As String)
        mComputerName = computerName
        ' The description starts as an empty string, not Nothing, so callers can use it without a
        ' null check.
        mDescription = ""
    End Sub

    ''' <summary>
    ''' This returns the same field as ComputerName. Only this method is Overridable, so in a
    ''' derived class the two can differ.
    ''' </summary>
    Public Overridable Function GetComputerName() As String
        Return mComputerName
    End Function

    Private mComputerName As String
    Private mDescription As String
End Class

''' <summary>
''' Every member is Shared and keeps no state, so each call builds its own directory entry and
''' search and then looks up the user again. The full overloads take domain and credentials. The
''' shorter ones fill these from the environment of the running process.
''' </summary>
Class ActiveDirectoryAttributes

#Region "Get AD User Properties"
    'gets a AD user property value
    'passing a property name
    'pass domain information if not located in the same domain as
    'the user that is running this method
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'user password is good for getting information, doesn't change info
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            ' The name is escaped so that characters such as * or parentheses in a CN match
            ' literally and cannot widen the filter.
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            ' Only the first match is used. If no user has this CN, indexing the empty collection
            ' throws, and the exception is wrapped below. There is no empty result for that case.
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry
            'check if the property exists
            If deResult.Properties.Contains(PropertyName) Then
                ' This returns only the first value, so a multi-valued attribute loses every value
                ' after the first here.
                Return deResult.Properties(PropertyName)(0).ToString()
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[GetStringProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Function

    'gets a AD user property value
    'passing a property name and a adusername
    'defaults domain to local domain
    'with current user login
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String, ByVal ADUserName As String) As String

        Try
            ' UserDomain comes from the process environment, so the lookup follows whoever started
            ' the process and not the target user.
            Return GetStringProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            ' Only the message text reaches the caller. It already carries the method prefix from
            ' the full overload, but the original exception is not attached as inner exception.
            Throw New Exception(ex.Message)
        End Try

    End Function

    'gets a AD user property value
    'passing a property name and defaults to local domain
    'with current user logged in
    Public Overloads Shared Function GetStringProperty(ByVal PropertyName As String) As String

        Try
            Return GetStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'write out all property values
    'passing a domain user name and domain users info if needed
    'default domain to current domain
    'with current login user
    Public Overloads Shared Function GetAllProperties(ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        Dim mResults As SearchResultCollection = Nothing
        Try

            Dim mDomainEntry As DirectoryEntry = Nothing
            'user password is good for getting information, doesn't change info
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            ' No scope is set here. DirectorySearcher defaults to Subtree, so this searches the
            ' same as the other methods.
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim props As ResultPropertyCollection = firstResult.Properties

            Dim resultStr As String = ""

            ' Each property is written as a header line and a "Values:" line, then one indented
            ' line per value, then two blank lines. A multi-valued attribute lists every value.
            For Each propName As String In props.PropertyNames
                resultStr += "Property - " & propName & Environment.NewLine
                resultStr += "Values: " & Environment.NewLine
                For Each propValue As [Object] In props(propName)
                    resultStr += "           " & propValue.ToString & Environment.NewLine
                Next
                resultStr += Environment.NewLine & Environment.NewLine
            Next
            Return resultStr

        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[GetAllProperties].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try

    End Function

    'write out all property values
    'passing a user name
    'default domain to current domain
    'in same domain as current login user
    Public Overloads Shared Function GetAllProperties(ByVal ADUserName As String) As String
        Try

            Return GetAllProperties(ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'write out all property values
    'default domain to current domain
    'with current login user
    Public Overloads Shared Function GetAllProperties() As String
        Try

            Return GetAllProperties(System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_OCTET_STRING
    'example: objectGUID
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As Byte()
        ' Reads a binary attribute through the DirectoryEntry and not the search result. The
        ' existence check and the value therefore come from the same property collection.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'user password is good for getting information, doesn't change info
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            'check if the property exists
            If deResult.Properties.Contains(PropertyName) Then
                ' Value is Nothing for no values, the single object for one value, and an object
                ' array for several. Only the single-value case casts to Byte(). A failed cast is
                ' wrapped like any other error.
                Dim value As [Object] = deResult.Properties(PropertyName).Value
                Return CType(value, Byte())
            Else
                ' A missing attribute gives an empty array, not Nothing, so callers can test
                ' Length.
                Return New Byte() {}
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[GetByteProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_OCTET_STRING
    'default domain to current domain
    'with current login user
    'example: objectGUID
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String, ByVal ADUserName As String) As Byte()
        Try

            Return GetByteProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_OCTET_STRING
    'default domain to current domain
    'with current login user
    'example: objectGUID
    Public Overloads Shared Function GetByteProperty(ByVal PropertyName As String) As Byte()
        Try

            Return GetByteProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_CASE_IGNORE_STRING
    'that is multi-valued in the schema
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As String
        ' Existence and values both come from the search result here, so no DirectoryEntry is
        ' opened for the read.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'user password is good for getting information, doesn't change info
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)

            Dim ResultStr As String = ""
            'check if the property exists
            If firstResult.Properties.Contains(PropertyName) Then
                ' Each value is followed by a pipe, including the last one. For example, the
                ' values "a" and "b" give "a|b|".
                For Each propValue As [Object] In firstResult.Properties(PropertyName)
                    ResultStr += propValue.ToString & "|"
                Next
                Return ResultStr
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[GetMultiValuedStringProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns a multi-valued ADSTYPE_CASE_IGNORE_STRING
    'default domain to current domain
    'with current login user
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String, ByVal ADUserName As String) As String
        Try

            Return GetMultiValuedStringProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns a multi-valued ADSTYPE_CASE_IGNORE_STRING
    'default domain to current domain
    'with current login user
    Public Overloads Shared Function GetMultiValuedStringProperty(ByVal PropertyName As String) As String
        Try

            Return GetMultiValuedStringProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_LARGE_INTEGER
    'example: pwdLastSet
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String) As Long
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'user password is good for getting information, doesn't change info
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            'check if the property exists
            If deResult.Properties.Contains(PropertyName) Then
                Dim value As Long = 0
                ' Large-integer attributes arrive as an ADSI COM object with two 32-bit halves,
                ' not as a Long, so the value is cast to that interface first.
                Dim largeInt As ActiveDs.IADsLargeInteger = CType(deResult.Properties(PropertyName).Value(), ActiveDs.IADsLargeInteger)
                ' LowPart is a signed 32-bit value, so the mask widens it without its sign. For
                ' example, HighPart 1 and LowPart -1 give 4294967296 + 4294967295 = 8589934591.
                ' Without the mask the result would be 4294967295.
                value = (largeInt.HighPart * CType(4294967296, Long)) + (largeInt.LowPart And &HFFFFFFFFL)
                Return value
            Else
                ' A missing attribute reads as 0, so a stored 0 and an absent attribute look the
                ' same to callers.
                Return 0
            End If
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[GetLargeIntProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_LARGE_INTEGER
    'example: pwdLastSet
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String, ByVal ADUserName As String) As Long
        Try

            Return GetLargeIntProperty(PropertyName, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    'overloaded method to return a AD user property
    'for any property that returns an ADSTYPE_LARGE_INTEGER
    'example: pwdLastSet
    Public Overloads Shared Function GetLargeIntProperty(ByVal PropertyName As String) As Long
        Try

            Return GetLargeIntProperty(PropertyName, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

#End Region

#Region "Set AD User Properties"

    'sets a AD user property value
    'passing a property name and the value
    Public Shared Overloads Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        ' The credentials need write rights on the user object. Without DomainUser, the write runs
        ' as the process account.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'with DomainUser info passed modify to shared directory entry of known Domain User
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            Try
                'check if the property exists
                If deResult.Properties(PropertyName).Count > 0 Then
                    deResult.Properties(PropertyName)(0) = Value
                Else
                    deResult.Properties(PropertyName).Add(Value)
                End If
                ' Changes sit in the entry's property cache until this call, and nothing reaches
                ' the directory if it throws.
                deResult.CommitChanges()
            Catch ex As Exception
                ' The outer catch wraps this again, so the final message reads
                ' "[ADQueryContact].[SetStringProperty].[Error occured while setting property.
                ' ...]".
                Throw New Exception("Error occured while setting property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[SetStringProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Sub

    'sets a AD user property value
    'passing a property name and the value
    'Default domain to current domain
    'with current user login
    Public Shared Overloads Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String)
        Try
            SetStringProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    'sets a AD user property value
    'passing only a property name, default domain to current domain,
    'user to current user login
    Public Shared Overloads Sub SetStringProperty(ByVal PropertyName As String, ByVal Value As String)

        Try

            SetStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    'sets a AD user property value
    Public Shared Overloads Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte(), ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        ' Writes the whole array as one binary value of the attribute.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'with DomainUser info passed modify to shared directory entry of known Domain User
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            Try
                ' Clearing first makes the array the only value, replacing every earlier value.
                deResult.Properties(PropertyName).Clear()
                deResult.Properties(PropertyName).Add(Value)
                deResult.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error Occured While Setting Property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[SetByteProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Sub

    'sets a AD user property value
    'Default domain to current domain
    'with current user login
    Public Shared Overloads Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte(), ByVal ADUserName As String)
        Try

            SetByteProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    'sets a AD user property value
    'default domain to current domain with current login user
    Public Shared Overloads Sub SetByteProperty(ByVal PropertyName As String, ByVal Value As Byte())

        Try

            SetByteProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    'sets a AD user property value
    'that is set with a pipe | delimmited string of values
    Public Shared Overloads Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        ' Value is a pipe-delimited list, in the same format that GetMultiValuedStringProperty
        ' returns.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'with DomainUser info passed modify to shared directory entry of known Domain User
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            Try
                ' Each non-empty pipe-separated piece becomes one value. For example, "a|b|", as
                ' the getter returns it, gives two values, and "" gives none. A Value of Nothing
                ' throws here and is wrapped.
                Dim ResultArr As String() = Value.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                ' Clear then AddRange makes the split list the whole new value set.
                deResult.Properties(PropertyName).Clear()
                deResult.Properties(PropertyName).AddRange(ResultArr)
                deResult.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error Occured While Setting Property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[SetMultiValuedStringProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Sub

    'sets a AD user property value
    'Default domain to current domain
    'with current user login
    Public Shared Overloads Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String, ByVal ADUserName As String)
        Try
            SetMultiValuedStringProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    'sets a AD user property value
    'default domain to current domain with current login user
    Public Shared Overloads Sub SetMultiValuedStringProperty(ByVal PropertyName As String, ByVal Value As String)

        Try

            SetMultiValuedStringProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    'sets a AD user property value
    'for any property that returns an ADSTYPE_LARGE_INTEGER
    'example: pwdLastSet
    Public Shared Overloads Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long, ByVal ADUserName As String, ByVal DomainName As String, ByVal DomainUser As String, ByVal DomainPassword As String)
        ' Writes a Long as an ADSI large integer, the reverse of GetLargeIntProperty.
        Dim mResults As SearchResultCollection = Nothing
        Try
            Dim mDomainEntry As DirectoryEntry = Nothing
            'with DomainUser info passed modify to shared directory entry of known Domain User
            If DomainUser <> "" Then
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName, DomainUser, DomainPassword, AuthenticationTypes.Secure)
            Else
                mDomainEntry = New DirectoryEntry("LDAP://" + DomainName)
            End If

            Dim mDirSearcher As New DirectorySearcher(mDomainEntry)
            mDirSearcher.Filter = "(&(objectClass=user)(CN=" + EscapeLdapFilterValue(ADUserName) + "))"
            mDirSearcher.SearchScope = SearchScope.Subtree

            mResults = mDirSearcher.FindAll()
            Dim firstResult As SearchResult = mResults(0)
            Dim deResult As DirectoryEntry = firstResult.GetDirectoryEntry

            Try
                ' A fresh COM large-integer object carries the two 32-bit halves, because the
                ' attribute is written in that form and not as a Long.
                Dim largeInt As ActiveDs.IADsLargeInteger = New ActiveDs.LargeIntegerClass
                ' The arithmetic shift keeps the sign in the high half, so Value -1 gives HighPart
                ' -1.
                largeInt.HighPart = CInt(Value >> 32)
                largeInt.LowPart = CInt(((Value And &HFFFFFFFFL) Xor &H80000000L) - &H80000000L)
                ' Assigning Value replaces whatever the attribute held before.
                deResult.Properties(PropertyName).Value = largeInt
                deResult.CommitChanges()
            Catch ex As Exception
                Throw New Exception("Error occured while setting property. " + ex.Message)
            End Try
        Catch ex As Exception
            Throw New Exception("[ADQueryContact].[SetLargeIntProperty].[" + ex.Message + "]", ex)
        Finally
            If mResults IsNot Nothing Then mResults.Dispose()
        End Try
    End Sub

    'sets a AD user property value
    'Default domain to current domain
    'with current user login
    Public Shared Overloads Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long, ByVal ADUserName As String)
        Try

            SetLargeIntProperty(PropertyName, Value, ADUserName, System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    'sets a AD user property value
    'default domain to current domain with current login user
    Public Shared Overloads Sub SetLargeIntProperty(ByVal PropertyName As String, ByVal Value As Long)
        Try

            SetLargeIntProperty(PropertyName, Value, System.Environment.GetEnvironmentVariable("UserName"), System.Environment.GetEnvironmentVariable("UserDomain"), "", "")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

#End Region

    'escapes a value for use inside an LDAP search filter (RFC 4515)
    Friend Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        ' Nothing passes through unchanged, and the string concatenation that builds the filter
        ' treats it as empty.
        If value Is Nothing Then Return value
        ' Each special character becomes a backslash and two hex digits. For example, "Smith
        ' (Admin)" becomes "Smith \28Admin\29".
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Select Case c
                ' The backslash is escaped too, so that any escape sequence already in the name is
                ' matched literally.
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ControlChars.NullChar
                    sb.Append("\00")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

End Class
