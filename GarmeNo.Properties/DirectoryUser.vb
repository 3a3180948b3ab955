''' <summary>
''' Editable user record held in memory; nothing here reads or writes the directory. Only the
''' constructor sets the name, so every other property is Nothing until assigned, unlike
''' DirectoryGroup.Description. No property validates its value.
''' </summary>
Public Class DirectoryUser
    ''' <summary>
    ''' No member writes this field after construction, so UserName and GetUserName's base version
    ''' both report the value passed to New for the object's whole life.
    ''' </summary>
    Private _UserName As String
    Private _LogonName As String
    Private _ProfilePath As String
    Private _LogonScript As String
    Private _HomeDirectory As String
    Private _Description As String
    Private _Street As String
    Private _Country As String
    Private _ZipCode As String
    Private _State As String
    Private _City As String
    Private _Company As String
    Private _DisplayName As String
    Private _LastName As String
    Private _FirstName As String
    Private _Fax As String
    Private _Mobile As String
    Private _Telephone As String
    Private _Office As String
    Private _Manager As String
    Private _Title As String
    Private _Department As String
    ''' <summary>
    ''' VB names ignore case, so a field called EMail would clash with the Email property; the
    ''' leading underscore is what keeps the two names apart.
    ''' </summary>
    Private _EMail As String

    ''' <summary>
    ''' Nothing and an empty string stay distinct here, as in every property: the getter returns
    ''' exactly what was last set, so a caller testing for a missing value must check both.
    ''' </summary>
    Public Property Email() As String
        Get
            Return _EMail
        End Get
        Set(ByVal value As String)
            _EMail = value
        End Set
    End Property

    Public Property Department() As String
        Get
            Return _Department
        End Get
        Set(ByVal value As String)
            _Department = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    ''' <summary>
    ''' Manager is plain text with no link to another DirectoryUser object, so changing it affects
    ''' no other record and renaming that other user does not update it.
    ''' </summary>
    Public Property Manager() As String
        Get
            Return _Manager
        End Get
        Set(ByVal value As String)
            _Manager = value
        End Set
    End Property

    Public Property Office() As String
        Get
            Return _Office
        End Get
        Set(ByVal value As String)
            _Office = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _Telephone. GivenName, Surname, PostalCode, StreetAddress and ScriptPath likewise
    ''' use fields with different names.
    ''' </summary>
    Public Property Phone() As String
        Get
            Return _Telephone
        End Get
        Set(ByVal value As String)
            _Telephone = value
        End Set
    End Property

    Public Property Mobile() As String
        Get
            Return _Mobile
        End Get
        Set(ByVal value As String)
            _Mobile = value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal value As String)
            _Fax = value
        End Set
    End Property

    ''' <summary>
    ''' GivenName, Surname and DisplayName are separate fields, and DisplayName is never built from
    ''' the other two, so setting the name parts leaves DisplayName as it was.
    ''' </summary>
    Public Property GivenName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property

    Public Property Surname() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Set(ByVal value As String)
            _DisplayName = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return _Company
        End Get
        Set(ByVal value As String)
            _Company = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property

    Public Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' PostalCode is kept as a String, so leading zeros, letters and spaces survive exactly as
    ''' entered; no numeric conversion takes place.
    ''' </summary>
    Public Property PostalCode() As String
        Get
            Return _ZipCode
        End Get
        Set(ByVal value As String)
            _ZipCode = value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property

    Public Property StreetAddress() As String
        Get
            Return _Street
        End Get
        Set(ByVal value As String)
            _Street = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' HomeDirectory, ScriptPath and ProfilePath are only text here; nothing checks them against a
    ''' file system or network share, so a stored path may not exist.
    ''' </summary>
    Public Property HomeDirectory() As String
        Get
            Return _HomeDirectory
        End Get
        Set(ByVal value As String)
            _HomeDirectory = value
        End Set
    End Property

    Public Property ScriptPath() As String
        Get
            Return _LogonScript
        End Get
        Set(ByVal value As String)
            _LogonScript = value
        End Set
    End Property

    Public Property ProfilePath() As String
        Get
            Return _ProfilePath
        End Get
        Set(ByVal value As String)
            _ProfilePath = value
        End Set
    End Property

    ''' <summary>
    ''' LogonName is independent of UserName: setting it does not change UserName, which only the
    ''' constructor can set, so the two may hold different values.
    ''' </summary>
    Public Property LogonName() As String
        Get
            Return _LogonName
        End Get
        Set(ByVal value As String)
            _LogonName = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only; the value comes only from the constructor and never changes afterwards.
    ''' </summary>
    Public ReadOnly Property UserName() As String
        Get
            Return _UserName
        End Get
    End Property

    ''' <summary>
    ''' The name is stored as given, including Nothing or empty.
    ''' </summary>
    Public Sub New(ByVal name As String)
        ' Being the only constructor, it makes the name argument mandatory, so the class cannot be
        ' created without passing one.
        _UserName = name
    End Sub

    ''' <summary>
    ''' Returns the same value as UserName unless a subclass overrides it.
    ''' </summary>
    Public Overridable Function GetUserName() As String
        ' Reads the field directly, so an override of this function changes only what the function
        ' returns; UserName is not Overridable and keeps returning the constructor's value.
        Return _UserName
    End Function
End Class
