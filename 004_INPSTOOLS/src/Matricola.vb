''' <summary>
''' Matricola aziendale INPS: 10 cifre, le prime due sono la sede provinciale (mai "00"), che con
''' la sede zonale forma la sede competente (INPSextXSLT.NodoUniEMensCC).
''' </summary>
Public Class Matricola
    Private m_MatricolaValidata As String = ""
    Public Function MatricolaEsatta(ByVal sMatricola As String) As Boolean
        m_MatricolaValidata = Trim(sMatricola)
        Return m_MatricolaValidata Like "##########" AndAlso Left(m_MatricolaValidata, 2) <> "00"
    End Function
    Public ReadOnly Property MatricolaValidata() As String
        Get
            Return m_MatricolaValidata
        End Get
    End Property
End Class
