''' <summary>
''' INPS company Matricola: 10 digits, the first two are the provincial office (never "00"), which with
''' the zonal office forms the competent office (INPSextXSLT.NodoUniEMensCC).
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
