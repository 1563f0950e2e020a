''' <summary>
''' Quadro D codes (table QD of Controlli\XML\QuadroD.xml): CodUffQD is Nothing if the code
''' is not valid in the period.
''' </summary>
Public Class TabQD
    Public Function CodUffQD(ByVal codice As String, ByVal dal As Date, ByVal al As Date) As CodUffQD
        If Prima(Righe(Carica("QuadroD.xml").Tables("QD"), "codice = '" & codice & "'", dal, al)) Is Nothing Then Return Nothing
        Return New CodUffQD
    End Function
End Class

Public Class CodUffQD
End Class
