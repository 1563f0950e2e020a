''' <summary>
''' Formal check of the tax code: 16 characters (surname, name, year, month, day, municipality,
''' with digits replaceable by the letters LMNPQRSTUV for omocodia, and the check character)
''' or 11 digits (numeric code of companies and bodies, with the check digit).
''' </summary>
Public Class CodiceFiscale
    Private m_CodiceFiscale As String = ""
    ' Value of the characters in odd positions: A or 0, B or 1, ... Z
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
                ' Even digits doubled (minus 9 if over 9), the eleventh completes the sum to a multiple of 10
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
