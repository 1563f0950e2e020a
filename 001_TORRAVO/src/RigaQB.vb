''' <summary>
''' Holds one contributions-owed row, and each property stores whatever it is given without checks,
''' so negative or zero counts and sums are kept as passed.
''' </summary>
Public Class RigaQB
    Private m_Riga As Integer
    Private m_CodiceQB As String
    Private m_NumDip As Integer
    Private m_NumGG As Integer
    ''' <summary>
    ''' Pay and sums due are Integer, so only whole amounts can be stored here.
    ''' </summary>
    Private m_Retribuzioni As Integer
    Private m_SommeADebito As Integer

    Public Property Riga() As Integer
        Get
            Return m_Riga
        End Get
        Set(ByVal Value As Integer)
            m_Riga = Value
        End Set
    End Property
    Public Property CodiceQB() As String
        Get
            Return m_CodiceQB
        End Get
        Set(ByVal Value As String)
            m_CodiceQB = Value
        End Set
    End Property
    Public Property NumDip() As Integer
        Get
            Return m_NumDip
        End Get
        Set(ByVal Value As Integer)
            m_NumDip = Value
        End Set
    End Property
    Public Property NumGG() As Integer
        Get
            Return m_NumGG
        End Get
        Set(ByVal Value As Integer)
            m_NumGG = Value
        End Set
    End Property
    Public Property Retribuzioni() As Integer
        Get
            Return m_Retribuzioni
        End Get
        Set(ByVal Value As Integer)
            m_Retribuzioni = Value
        End Set
    End Property
    Public Property SommeADebito() As Integer
        Get
            Return m_SommeADebito
        End Get
        Set(ByVal Value As Integer)
            m_SommeADebito = Value
        End Set
    End Property
    ''' <summary>
    ''' Leaves Riga and the numeric fields at 0 and CodiceQB at Nothing until the properties are
    ''' set.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The parameters share their properties' names, and VB ignores case, so inside this body those
    ''' names mean the parameters; that is why the fields are assigned directly.
    ''' </summary>
    Public Sub New(ByVal riga As Integer, ByVal CodiceQB As String, ByVal NumDip As Integer, ByVal NumGG As Integer, ByVal Retribuzioni As Integer, ByVal SommeADebito As Integer)
        m_Riga = riga
        m_CodiceQB = CodiceQB
        m_NumDip = NumDip
        m_NumGG = NumGG
        m_Retribuzioni = Retribuzioni
        m_SommeADebito = SommeADebito
    End Sub
End Class
