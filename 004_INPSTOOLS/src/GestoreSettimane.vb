''' <summary>SKELETON: da completare.</summary>
Public Class GestoreSettimane
    Public Function SettimanaMese(ByVal IdSettimana As Integer, ByVal AnnoMese As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function SettimanaMeseConAss(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Assunzione As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function SettimanaMeseConCess(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Cessazione As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function SettimanaMeseConAssCess(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Assunzione As Integer, ByVal Cessazione As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function SettimanaLavoratoriDomicilio(ByVal IdSettimana As Integer, ByVal InizioCommessa As String, ByVal AnnoMese As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function SettimaneDelMese(ByVal AnnoMese As String) As Array
        Throw New NotImplementedException()
    End Function
    Public Function QuantiGiorni(ByVal Dal As String, ByVal Al As String) As Integer
        Throw New NotImplementedException()
    End Function
    Public Function QuanteSettimane(ByVal Dal As String, ByVal Al As String) As Integer
        Throw New NotImplementedException()
    End Function
    Public Function QuanteSettimaneMese(ByVal AnnoMese As String) As Integer
        Throw New NotImplementedException()
    End Function
End Class
