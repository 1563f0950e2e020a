''' <summary>SKELETON: da completare.</summary>
Public Class LogGravita
    Inherits System.Windows.Forms.Form
    Private m_bContinua As Boolean
    Public Function Display(ByVal sNomeFileLog As String, ByVal iGravita As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
    Public ReadOnly Property Continua() As Boolean
        Get
            Return m_bContinua
        End Get
    End Property
End Class
