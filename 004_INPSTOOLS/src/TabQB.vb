''' <summary>SKELETON: da completare.</summary>
Public Class TabQB
    Public Function CodUffQB(ByVal codice As String, ByVal dal As Date, ByVal al As Date) As CodUffQB
        Throw New NotImplementedException()
    End Function
End Class

Public Class CodUffQB
    Public NumDipendenti As String
    Public NumGiornate As String
    Public Retribuzioni As String
    Public SommaADebito As String
    Public TempoUnitarioMax As Double
    Public TempoUnitarioMin As Double
End Class
