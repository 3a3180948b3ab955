' Stand-in for the Active DS type library's interop types (ActiveDs), which no registry serves:
' the 64-bit large integer that ADSI hands over in two 32-bit halves.
Namespace ActiveDs

    Public Interface IADsLargeInteger
        Property HighPart As Integer
        Property LowPart As Integer
    End Interface

    Public Class LargeInteger
        Implements IADsLargeInteger

        Public Property HighPart As Integer Implements IADsLargeInteger.HighPart
        Public Property LowPart As Integer Implements IADsLargeInteger.LowPart

        ''' <summary>
        ''' The whole value in decimal, as a directory attribute of large-integer syntax holds it.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ((CLng(HighPart) << 32) Or (LowPart And &HFFFFFFFFL)).ToString()
        End Function
    End Class

    Public Class LargeIntegerClass
        Inherits LargeInteger
    End Class

End Namespace
