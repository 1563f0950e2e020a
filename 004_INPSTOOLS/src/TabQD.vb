''' <summary>SKELETON: da completare.</summary>
Public Class TabQD
    Public Function CodUffQD(ByVal codice As String, ByVal dal As Date, ByVal al As Date) As CodUffQD
        Throw New NotImplementedException()
    End Function
End Class

Public Class CodUffQD
End Class
