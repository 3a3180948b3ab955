''' <summary>
''' Holds a group's name, set only by the constructor, and an editable description that starts as an
''' empty string. GetGroupName is overridable, whereas GroupName always returns the stored name.
''' </summary>
Public Class DirectoryGroup
    Private _GroupName As String
    Private _Description As String

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public ReadOnly Property GroupName() As String
        Get
            Return _GroupName
        End Get
    End Property

    Public Sub New(ByVal name As String)
        _GroupName = name
        _Description = ""
    End Sub

    Public Overridable Function GetGroupName() As String
        Return _GroupName
    End Function
End Class
