''' <summary>
''' Settimane e giorni di un mese. Le settimane del mese sono quelle da domenica a sabato che ne
''' toccano almeno un giorno: la 1 contiene il giorno 1, l'ultima l'ultimo giorno (4, 5 o 6 in
''' tutto). AnnoMese e' "YYYY-MM", assunzione e cessazione interi yyyymmdd, le altre date
''' "YYYY-MM-DD". Con assunzione (o inizio commessa) valgono le settimane che finiscono da quel
''' giorno in poi, con cessazione quelle che cominciano fino a quel giorno.
''' </summary>
Public Class GestoreSettimane

    ' Domenica con cui comincia la settimana IdSettimana del mese
    Private Function Domenica(ByVal IdSettimana As Integer, ByVal AnnoMese As String) As Date
        Dim Primo As Date = Data(AnnoMese)
        Return Primo.AddDays(7 * (IdSettimana - 1) - Weekday(Primo) + 1)
    End Function

    Private Function AMG(ByVal Giorno As Date) As Integer
        Return Giorno.Year * 10000 + Giorno.Month * 100 + Giorno.Day
    End Function

    Public Function SettimanaMese(ByVal IdSettimana As Integer, ByVal AnnoMese As String) As Boolean
        Return IdSettimana >= 1 AndAlso IdSettimana <= QuanteSettimaneMese(AnnoMese)
    End Function
    Public Function SettimanaMeseConAss(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Assunzione As Integer) As Boolean
        Return SettimanaMese(IdSettimana, AnnoMese) AndAlso AMG(Domenica(IdSettimana, AnnoMese).AddDays(6)) >= Assunzione
    End Function
    Public Function SettimanaMeseConCess(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Cessazione As Integer) As Boolean
        Return SettimanaMese(IdSettimana, AnnoMese) AndAlso AMG(Domenica(IdSettimana, AnnoMese)) <= Cessazione
    End Function
    Public Function SettimanaMeseConAssCess(ByVal IdSettimana As Integer, ByVal AnnoMese As String, ByVal Assunzione As Integer, ByVal Cessazione As Integer) As Boolean
        Return SettimanaMeseConAss(IdSettimana, AnnoMese, Assunzione) AndAlso SettimanaMeseConCess(IdSettimana, AnnoMese, Cessazione)
    End Function
    Public Function SettimanaLavoratoriDomicilio(ByVal IdSettimana As Integer, ByVal InizioCommessa As String, ByVal AnnoMese As String) As Boolean
        Return SettimanaMeseConAss(IdSettimana, AnnoMese, AMG(Data(InizioCommessa)))
    End Function

    ''' <summary>Le domeniche con cui cominciano le settimane del mese.</summary>
    Public Function SettimaneDelMese(ByVal AnnoMese As String) As Array
        Dim Settimane(QuanteSettimaneMese(AnnoMese) - 1) As Date
        For i As Integer = 0 To UBound(Settimane)
            Settimane(i) = Domenica(i + 1, AnnoMese)
        Next
        Return Settimane
    End Function

    ''' <summary>Giorni da Dal ad Al, estremi compresi.</summary>
    Public Function QuantiGiorni(ByVal Dal As String, ByVal Al As String) As Integer
        Return DateDiff(DateInterval.Day, Data(Dal), Data(Al)) + 1
    End Function
    ''' <summary>Settimane (domenica-sabato) toccate dai giorni da Dal ad Al.</summary>
    Public Function QuanteSettimane(ByVal Dal As String, ByVal Al As String) As Integer
        Return (QuantiGiorni(Dal, Al) + Weekday(Data(Dal)) - 1 + 7 - Weekday(Data(Al))) \ 7
    End Function
    Public Function QuanteSettimaneMese(ByVal AnnoMese As String) As Integer
        Return QuanteSettimane(AnnoMese & "-01", AnnoMese & "-" & Date.DaysInMonth(Left(AnnoMese, 4), Mid(AnnoMese, 6, 2)))
    End Function
End Class
