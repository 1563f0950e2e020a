''' <summary>
''' Funzioni di utilita' comuni ai controlli: un valore e' numerico quando e' una stringa non vuota
''' di sole cifre, di qualunque lunghezza.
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
