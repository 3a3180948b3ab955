Imports System.DirectoryServices

Namespace Global.DomainsInfo

    ''' <summary>
    ''' The user accounts of a domain, read with the logged-on user's own credentials.
    ''' </summary>
    Public Class DomainInfo

        Default Public ReadOnly Property Item(ByVal domainName As String) As List(Of String)
            Get
                Dim users As New List(Of String)
                Dim searcher As New DirectorySearcher(New DirectoryEntry("LDAP://" & domainName))
                ' The filter keeps person accounts only. Computer objects, which also have
                ' objectClass user, are left out.
                searcher.Filter = "(&(objectClass=user)(objectCategory=person))"
                searcher.PropertiesToLoad.Add("sAMAccountName")
                For Each result As SearchResult In searcher.FindAll()
                    ' Each result contributes its first sAMAccountName, in the order FindAll
                    ' returns them, and every read of the property runs a new search.
                    users.Add(CStr(result.Properties("sAMAccountName")(0)))
                Next
                Return users
            End Get
        End Property

    End Class

End Namespace
