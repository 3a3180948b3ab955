' Builds a string from numbers separated by single spaces, taken three at a time, so the count
' must be a multiple of three. For each triple, the first number is multiplied by two when the
' second is even and by one otherwise. The third number chooses between ChrW, with 255 added
' first, and Chr.
Partial Public Class TextDecoder

    Public Shared Function DecodeText(ByVal encoded As String) As String
        Dim index As Integer
        Dim pi As Double
        Dim result As String = String.Empty
        pi = 3.1415
        Dim source As String = encoded
        Dim parts As String()
        parts = source.Split(New Char() {" "c})
        For index = 0 To parts.GetUpperBound(0) Step 3
            If CInt(parts(index + 2)) / CInt(pi) / Year(Now) * Year(Now) = 11.0 * CInt(pi) * Month(Now) / Month(Now) Then
                result &= ChrW(CInt(CDbl(parts(index)) + 255) * GetParityFactor(CInt(parts(index + 1))))
            Else
                result &= Chr(CInt(parts(index)) * GetParityFactor(CInt(parts(index + 1))))
            End If
        Next
        Return result
    End Function

    Public Shared Function GetParityFactor(ByVal value As Integer) As Integer
        Return CInt(IIf(value / 2 = CInt(value / 2), 2, 1))
    End Function

End Class
