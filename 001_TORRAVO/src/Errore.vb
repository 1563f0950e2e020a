''' <summary>
''' Holds one validation error, and like the row classes, its properties store any value, including
''' Nothing, without checks.
''' </summary>
Public Class Errore
    Private m_CodErr As String
    Private m_DatiErrati As String
    Private m_Descrizione As String
    Private m_Contesto As String
    ''' <summary>
    ''' This starts as an empty string, so Gravita reads as "" rather than Nothing when no severity
    ''' was set; the other strings start as Nothing.
    ''' </summary>
    Private m_Gravita As String = ""
    Public Property CodErr() As String
        Get
            Return m_CodErr
        End Get
        Set(ByVal Value As String)
            m_CodErr = Value
        End Set
    End Property
    Public Property Gravita() As String
        Get
            Return m_Gravita
        End Get
        Set(ByVal Value As String)
            m_Gravita = Value
        End Set
    End Property
    Public Property Contesto() As String
        Get
            Return m_Contesto
        End Get
        Set(ByVal Value As String)
            m_Contesto = Value
        End Set
    End Property
    Public Property DatiErrati() As String
        Get
            Return m_DatiErrati
        End Get
        Set(ByVal Value As String)
            m_DatiErrati = Value
        End Set
    End Property
    Public Property Descrizione() As String
        Get
            Return m_Descrizione
        End Get
        Set(ByVal Value As String)
            m_Descrizione = Value
        End Set
    End Property
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Contesto comes second, before DatiErrati, which differs from the field order, so callers
    ''' passing arguments by position must follow this signature; Gravita is not a parameter and
    ''' stays "" until set through its property.
    ''' </summary>
    Public Sub New(ByVal CodErr As String, ByVal Contesto As String, ByVal DatiErrati As String, ByVal Descrizione As String)
        m_CodErr = CodErr
        m_DatiErrati = DatiErrati
        m_Descrizione = Descrizione
        m_Contesto = Contesto
    End Sub
End Class
