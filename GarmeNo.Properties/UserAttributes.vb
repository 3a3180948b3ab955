Namespace Global.DomainsInfo.DomainsInfo

    ''' <summary>
    ''' The Active Directory attribute names of the user fields ContactDialog edits.
    ''' </summary>
    Friend NotInheritable Class UserAttributes
        ''' <summary>
        ''' Each constant is an LDAP attribute name of the user object, passed as the property name
        ''' when the attribute is read or written. Changing a value changes which directory
        ''' attribute ContactDialog edits.
        ''' </summary>
        Friend Const FirstName As String = "givenName"
        Friend Const Initials As String = "initials"
        ''' <summary>
        ''' sn is the X.500 surname attribute, the counterpart of givenName.
        ''' </summary>
        Friend Const LastName As String = "sn"
        Friend Const DisplayName As String = "displayName"
        Friend Const Description As String = "description"
        Friend Const Office As String = "physicalDeliveryOfficeName"
        Friend Const Phone As String = "telephoneNumber"
        Friend Const Email As String = "mail"
        ''' <summary>
        ''' LDAP matches attribute names case-insensitively, so this mixed casing still finds the
        ''' attribute.
        ''' </summary>
        Friend Const Url As String = "wWWHomePage"
        Friend Const Street_Address As String = "streetAddress"
        Friend Const PO_Box As String = "postOfficeBox"
        Friend Const State As String = "st"
        Friend Const Postal_Code As String = "postalCode"
        ''' <summary>
        ''' co holds the country as text; the two-letter country code is the separate attribute c.
        ''' </summary>
        Friend Const Country As String = "co"
        Friend Const Home_Phone As String = "homePhone"
        Friend Const Pager As String = "pager"
        Friend Const MobilePhone As String = "mobile"
        Friend Const Fax As String = "facsimileTelephoneNumber"
        Friend Const SIP_Phone As String = "ipPhone"
        ' The other fields (messengers, birthday, car park, ...) joined with "@@".
        Friend Const UserAttributes As String = "comment"
        ''' <summary>
        ''' These fields are stored on the same user object as the address and phone attributes.
        ''' </summary>
        Friend Const Company As String = "company"
        Friend Const Title As String = "title"
        Friend Const Department As String = "department"
        ''' <summary>
        ''' The notes text is stored in info, not in an attribute named for notes.
        ''' </summary>
        Friend Const Notes As String = "info"
    End Class

End Namespace
