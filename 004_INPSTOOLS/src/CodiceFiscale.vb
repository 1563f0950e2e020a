''' <summary>SKELETON: da completare.</summary>
Public Class CodiceFiscale
    Private m_CodiceFiscale As String = ""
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
            Throw New NotImplementedException()
        End Get
    End Property
    Public ReadOnly Property CodiceFiscaleValidato() As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class
