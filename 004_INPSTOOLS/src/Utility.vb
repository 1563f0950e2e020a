''' <summary>
''' Utility functions shared by the checks: a value is numeric when it is a non-empty string
''' of digits only, of any length.
''' </summary>
Public Class Utility

    Public Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim sValore As String

        If Valore Is Nothing OrElse IsDBNull(Valore) Then Return False
        sValore = CStr(Valore)
        If sValore = "" Then Return False
        For Each c As Char In sValore
            If c < "0"c OrElse c > "9"c Then Return False
        Next
        Return True
    End Function

End Class
