''' <summary>
''' This machine's and the logged-on user's membership of a Windows domain.
''' </summary>
Friend NotInheritable Class NetworkInformation

    ''' <summary>
    ''' True when the machine carries a domain name; "(none)" is what an unset one reads as.
    ''' </summary>
    Friend Shared Function IsDomainComputer() As Boolean
        Dim domainName As String = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
        Return Not String.IsNullOrEmpty(domainName) AndAlso domainName <> "(none)"
    End Function

    ''' <summary>
    ''' A local account's domain is the machine itself; a domain account's is the domain.
    ''' </summary>
    Friend Shared Function IsDomainUser() As Boolean
        Return Not String.Equals(Environment.UserDomainName, Environment.MachineName, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
