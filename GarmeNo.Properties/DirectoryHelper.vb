' Reads an LDAP directory through System.DirectoryServices and formats attribute values as display
' text. CreateDirectoryEntry looks up a naming context on rootDSE and builds an entry for that
' path, with or without credentials. GetDnsHostNames and GetOrganizationalUnitMembers start from
' that entry and return Nothing when it cannot be created. The property formatters join every
' value of an attribute with "; ", give "" when there is none, and return "(error) " plus the
' message instead of throwing.
Imports System.DirectoryServices

Friend Class DirectoryHelper

    Friend Shared Function CreateDirectoryEntry(ByVal domain As String, ByVal namingContext As String, ByVal Username As String, ByVal Password As String) As DirectoryEntry

        Try
            ' Update the ADsPath using the NamingContext
            If domain <> "" Then domain += "/"
            If String.IsNullOrEmpty(Username) Then
                Return New DirectoryEntry("LDAP://" + domain + CStr(New DirectoryEntry("LDAP://" + domain + "rootDSE").Properties(namingContext).Value))
            Else
                Return New DirectoryEntry("LDAP://" + domain + CStr(New DirectoryEntry("LDAP://" + domain + "rootDSE", Username, Password).Properties(namingContext).Value), Username, Password)
            End If
        Catch

        End Try
        ' A failure reading rootDSE ends here as Nothing. The returned entry is only bound when it
        ' is first used, so errors on its own path show up later in the caller.
        Return Nothing
    End Function


    ' Description:
    '   Retrieves list of domain controllers in the forest
    Public Shared Function GetDnsHostNames(ByVal domain As String, ByVal Username As String, ByVal Password As String) As ArrayList
        ' Get the searchroot
        Dim searchRoot As DirectoryEntry = CreateDirectoryEntry(domain, "configurationNamingContext", Username, Password)

        If searchRoot Is Nothing Then
            Return Nothing
        End If
        ' The configuration partition holds one nTDSDSA object per domain controller, so the
        ' search runs under it.
        Dim dscSearcher As New DirectorySearcher(searchRoot)

        ' Filter out all configuration objects for domain controllers
        dscSearcher.Filter = "(objectClass=nTDSDSA)"

        ' Create the ArrayList to store the retrieval
        Dim dscFound As New ArrayList()

        Dim dc As DirectoryEntry
        Dim hostName As String

        ' Add the DC names into the ArrayList
        Dim results As SearchResultCollection = dscSearcher.FindAll()
        For Each result As SearchResult In results
            dc = result.GetDirectoryEntry()

            ' NTDS object does not have the dnshostname property
            ' Obtain from its parent instead
            If Not (dc Is Nothing) Then
                hostName = dc.Parent.Properties("DNSHostName").Value.ToString()
                dscFound.Add(hostName)
            End If
        Next
        ' The result collection holds unmanaged resources, so it is disposed together with the
        ' searcher and its root.
        results.Dispose()
        dscSearcher.Dispose()
        searchRoot.Dispose()
        Return dscFound
    End Function
    Public Shared Function GetDirectoryServers() As ArrayList
        Try

            ' Any exception from the forest lookup is swallowed and returned as Nothing.
            Return ActiveDirectoryHelper.GetForestDomainNames()
        Catch

        End Try
        Return Nothing
    End Function
    Public Shared Function GetOrganizationalUnitMembers(ByVal domain As String, ByVal type As String, ByVal Username As String, ByVal Password As String) As ArrayList

        Dim searchRoot As DirectoryEntry = CreateDirectoryEntry(domain, "defaultNamingContext", Username, Password)

        If searchRoot Is Nothing Then
            Return Nothing
        End If
        Dim names As New ArrayList
        For Each child As DirectoryEntry In searchRoot.Children
            ' Name is the relative name with its prefix, so type must look like "CN=Users" or
            ' "OU=Sales" to match.
            If child.Name = type Then
                For Each member As DirectoryEntry In child.Children
                    names.Add(CStr(member.Properties("name").Value))
                Next
                ' Only the first matching child is read. A match with no members gives an empty
                ' list, while no match gives Nothing below.
                Return names
            End If
        Next
        Return Nothing
    End Function
    Public Shared Function GetChildEntries(ByVal adspath As String) As Hashtable
        Try
            Dim htOUs As New Hashtable(1024, 0.5)
            Dim oParent As DirectoryEntry

            If adspath <> "" Then
                oParent = New DirectoryEntry(adspath)
            Else
                oParent = New DirectoryEntry()
            End If
            For Each oChild As DirectoryEntry In oParent.Children
                ' Add throws on a duplicate name, and that or any binding error makes the method
                ' return Nothing rather than a partial table.
                htOUs.Add(oChild.Name, oChild.Path)
            Next
            Return htOUs
        Catch
            Return Nothing
        End Try
    End Function
    Public Shared Function GetNameComponentType(ByVal adObject As String) As Integer
        ' "CN=Ann" gives 1, "OU=Sales" 2 and "DC=corp" 3; anything shorter than three characters,
        ' or with another prefix, gives 0.
        If adObject.Length < 3 OrElse adObject.Chars(2) <> "="c Then Return 0
        Select Case adObject.Substring(0, 2)
            Case "CN"
                Return 1
            Case "OU"
                Return 2
            Case "DC"
                Return 3
        End Select
        Return 0
    End Function
    Public Shared Function GetPropertyValues(ByVal de As DirectoryEntry, ByVal [property] As String, ByVal decorate As Boolean) As String
        Try
            Dim s As String = ""
            Dim ovalue As Object
            ' With decorate set, distinguished-name values are reduced to their common names.
            For Each ovalue In de.Properties([property])
                Dim value As String = ovalue.ToString()
                If decorate Then
                    s += ExtractCommonName(value) & "; "
                Else
                    s += value & "; "
                End If
            Next
            If s = "" Then
                Return ""
            End If
            ' The last two characters are the trailing "; ", so "a; b; " becomes "a; b".
            Return s.Substring(0, s.Length - 2)
        Catch ex As Exception
            Return "(error) " & ex.Message
        End Try
    End Function
    Public Shared Function GetBooleanPropertyValues(ByVal de As DirectoryEntry, ByVal [property] As String) As String
        Try
            Dim s As String = ""
            Dim ovalue As Boolean
            ' Each value is converted to Boolean; one that cannot be converted throws and is
            ' reported as "(error)".
            For Each ovalue In de.Properties([property])
                Dim value As String
                If ovalue = True Then
                    value = "Yes"
                Else
                    value = "No"
                End If
                s += value & "; "
            Next
            If s = "" Then
                Return ""
            End If
            Return s.Substring(0, s.Length - 2)
        Catch ex As Exception
            Return "(error) " & ex.Message
        End Try
    End Function
    Public Shared Function GetFileTimePropertyValues(ByVal de As DirectoryEntry, ByVal [property] As String) As String
        Try

            Dim s As String = ""
            Dim adsLargeInteger As ActiveDs.LargeInteger
            Dim convstr As String

            Dim ftimel As Long
            For Each ovalue As Object In de.Properties([property])
                ' TryCast gives Nothing for a value of another type, and reading its parts then
                ' throws into the outer handler.
                adsLargeInteger = TryCast(ovalue, ActiveDs.LargeInteger)
                ' HighPart 1 and LowPart 5 give 4294967301; the mask reads LowPart -1 as 4294967295.
                ftimel = ((CLng(adsLargeInteger.HighPart) << 32) + (adsLargeInteger.LowPart And &HFFFFFFFFL))
                Try

                    ' FromFileTime reads the count as 100-nanosecond intervals and returns local
                    ' time. An out-of-range count throws and leaves a blank.
                    convstr = Date.FromFileTime(ftimel).ToString
                Catch

                    convstr = " "
                End Try

                ' Blanks a zero file time, whatever the local format and offset.
                If ftimel = 0 Then
                    convstr = " "
                End If
                s += convstr + "; "
            Next
            If s = "" Then
                Return ""
            End If
            Return s.Substring(0, s.Length - 2)
        Catch ex As Exception
            Return "(error) " & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' "CN=Ann,OU=x" gives "Ann", and "CN=Smith\, Ann,OU=x" gives "Smith\, Ann", as an escaped comma
    ''' belongs to the name; text not starting with "CN=" is returned unchanged.
    ''' </summary>
    Public Shared Function ExtractCommonName(ByVal adObject As String) As String
        Dim ic As Integer = adObject.IndexOf(","c)
        ' This skips commas preceded by a backslash. In "CN=Smith\, Ann,OU=x" the comma at 9 is
        ' skipped and ic becomes 14. When no comma is left, ic stays -1.
        While ic > 0 AndAlso adObject.Chars(ic - 1) = "\"c
            ic = adObject.IndexOf(","c, ic + 1)
        End While
        If adObject.Length < 3 OrElse adObject.Substring(0, 3) <> "CN=" Then Return adObject
        If ic >= 0 Then
            Return adObject.Substring(3, ic - 3)
        Else
            ' Without an unescaped comma, everything after "CN=" is the name, so "CN=Ann" gives
            ' "Ann".
            Return adObject.Substring(3)
        End If
    End Function
End Class
