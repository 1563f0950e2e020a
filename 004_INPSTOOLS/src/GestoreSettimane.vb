''' <summary>
''' Weeks and days of a month. The weeks of the month are the Sunday-to-Saturday weeks that touch
''' at least one of its days: week 1 holds day 1, the last one the last day (4, 5 or 6 in
''' all). AnnoMese is "YYYY-MM", hiring and cessation are yyyymmdd integers, the other dates
''' "YYYY-MM-DD". With hiring (or job start) the weeks ending on that day or later count,
''' with cessation those starting up to that day.
''' </summary>
Public Class GestoreSettimane

    ' Sunday on which week IdSettimana of the month starts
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

    ''' <summary>The Sundays on which the weeks of the month start.</summary>
    Public Function SettimaneDelMese(ByVal AnnoMese As String) As Array
        Dim Settimane(QuanteSettimaneMese(AnnoMese) - 1) As Date
        For i As Integer = 0 To UBound(Settimane)
            Settimane(i) = Domenica(i + 1, AnnoMese)
        Next
        Return Settimane
    End Function

    ''' <summary>Days from Dal to Al, both included.</summary>
    Public Function QuantiGiorni(ByVal Dal As String, ByVal Al As String) As Integer
        Return DateDiff(DateInterval.Day, Data(Dal), Data(Al)) + 1
    End Function
    ''' <summary>Weeks (Sunday-Saturday) touched by the days from Dal to Al.</summary>
    Public Function QuanteSettimane(ByVal Dal As String, ByVal Al As String) As Integer
        Return (QuantiGiorni(Dal, Al) + Weekday(Data(Dal)) - 1 + 7 - Weekday(Data(Al))) \ 7
    End Function
    Public Function QuanteSettimaneMese(ByVal AnnoMese As String) As Integer
        Return QuanteSettimane(AnnoMese & "-01", AnnoMese & "-" & Date.DaysInMonth(Left(AnnoMese, 4), Mid(AnnoMese, 6, 2)))
    End Function
End Class
