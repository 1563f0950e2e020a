''' <summary>
''' Holds one authorised-hours row, with ordinary and overtime hours kept as separate whole numbers;
''' nothing here checks them or relates one to the other.
''' </summary>
Public Class RigaQF
    Private m_Riga As Integer
    ''' <summary>
    ''' Kept as a String, so the authorisation value is stored exactly as passed, leading zeros
    ''' included.
    ''' </summary>
    Private m_AutorizzazioneQF As String
    Private m_OreOrdQF As Integer
    Private m_OreStraordQF As Integer

    Public Property Riga() As Integer
        Get
            Return m_Riga
        End Get
        Set(ByVal Value As Integer)
            m_Riga = Value
        End Set
    End Property
    Public Property AutorizzazioneQF() As String
        Get
            Return m_AutorizzazioneQF
        End Get
        Set(ByVal Value As String)
            m_AutorizzazioneQF = Value
        End Set
    End Property
    Public Property OreOrdQF() As Integer
        Get
            Return m_OreOrdQF
        End Get
        Set(ByVal Value As Integer)
            m_OreOrdQF = Value
        End Set
    End Property
    Public Property OreStraordQF() As Integer
        Get
            Return m_OreStraordQF
        End Get
        Set(ByVal Value As Integer)
            m_OreStraordQF = Value
        End Set
    End Property
    ''' <summary>
    ''' Leaves Riga and both hour counts at 0 and AutorizzazioneQF at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Sets the fields directly, since the same-named parameters hide the properties here; ordinary
    ''' hours come before overtime in the argument order.
    ''' </summary>
    Public Sub New(ByVal riga As Integer, ByVal AutorizzazioneQF As String, ByVal OreOrdQF As Integer, ByVal OreStraordQF As Integer)
        m_Riga = riga
        m_AutorizzazioneQF = AutorizzazioneQF
        m_OreOrdQF = OreOrdQF
        m_OreStraordQF = OreStraordQF
    End Sub
End Class
