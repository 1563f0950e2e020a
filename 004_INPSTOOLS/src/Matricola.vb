''' <summary>SKELETON: da completare.</summary>
Public Class Matricola
    Private m_MatricolaValidata As String = ""
    Public Function MatricolaEsatta(ByVal sMatricola As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public ReadOnly Property MatricolaValidata() As String
        Get
            Return m_MatricolaValidata
        End Get
    End Property
End Class
