''' <summary>SKELETON: da completare.</summary>
Public Class GestAmbiente
    Implements IDisposable
    Private m_bComponentiInizializzati As Boolean
    Public Sub Init()
        m_bComponentiInizializzati = True
    End Sub
    Public ReadOnly Property ComponentiInizializzati() As Boolean
        Get
            Return m_bComponentiInizializzati
        End Get
    End Property
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
