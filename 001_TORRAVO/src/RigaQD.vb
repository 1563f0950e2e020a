''' <summary>
''' Holds one credit-claimed row, pairing a row number and code with a credit amount that can only
''' be a whole number.
''' </summary>
Public Class RigaQD
    Private m_Riga As Integer
    Private m_CodiceQD As String
    Private m_SommeACredito As Integer

    Public Property Riga() As Integer
        Get
            Return m_Riga
        End Get
        Set(ByVal Value As Integer)
            m_Riga = Value
        End Set
    End Property
    Public Property CodiceQD() As String
        Get
            Return m_CodiceQD
        End Get
        Set(ByVal Value As String)
            m_CodiceQD = Value
        End Set
    End Property
    Public Property SommeACredito() As Integer
        Get
            Return m_SommeACredito
        End Get
        Set(ByVal Value As Integer)
            m_SommeACredito = Value
        End Set
    End Property
    ''' <summary>
    ''' Leaves Riga and SommeACredito at 0 and CodiceQD at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns the fields directly, because the same-named parameters hide the properties inside
    ''' this body.
    ''' </summary>
    Public Sub New(ByVal riga As Integer, ByVal CodiceQD As String, ByVal SommeACredito As Integer)
        m_Riga = riga
        m_CodiceQD = CodiceQD
        m_SommeACredito = SommeACredito
    End Sub
End Class
