''' <summary>
''' Controllo formale del codice fiscale: 16 caratteri (cognome, nome, anno, mese, giorno, comune,
''' con le cifre sostituibili dalle lettere LMNPQRSTUV per omocodia, e il carattere di controllo)
''' oppure 11 cifre (codice numerico di societa' ed enti, con la cifra di controllo).
''' </summary>
Public Class CodiceFiscale
    Private m_CodiceFiscale As String = ""
    ' Valore dei caratteri in posizione dispari: A o 0, B o 1, ... Z
    Private Shared ReadOnly Dispari() As Integer = {1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}

    Public Property CodiceFiscale() As String
        Get
            Return m_CodiceFiscale
        End Get
        Set(ByVal value As String)
            m_CodiceFiscale = value
        End Set
    End Property

    Public ReadOnly Property Esatto() As Boolean
        Get
            Dim cf As String = CodiceFiscaleValidato
            Dim Somma, v As Integer
            Const N As String = "[0-9LMNPQRSTUV]"
            If cf Like "###########" Then
                ' Cifre pari raddoppiate (meno 9 se oltre 9), la undicesima completa la somma a un multiplo di 10
                For i As Integer = 1 To 10
                    v = CInt(Mid(cf, i, 1))
                    If i Mod 2 = 0 Then v = v * 2
                    If v > 9 Then v = v - 9
                    Somma = Somma + v
                Next
                Return (10 - Somma Mod 10) Mod 10 = CInt(Right(cf, 1))
            End If
            If Not cf Like "[A-Z][A-Z][A-Z][A-Z][A-Z][A-Z]" & N & N & "[ABCDEHLMPRST]" & N & N & "[A-Z]" & N & N & N & "[A-Z]" Then Return False
            For i As Integer = 1 To 15
                v = Asc(Mid(cf, i, 1))
                v = If(v < 65, v - 48, v - 65)
                Somma = Somma + If(i Mod 2 = 1, Dispari(v), v)
            Next
            Return Chr(65 + Somma Mod 26) = Right(cf, 1)
        End Get
    End Property

    Public ReadOnly Property CodiceFiscaleValidato() As String
        Get
            Return UCase(Trim(m_CodiceFiscale))
        End Get
    End Property
End Class
