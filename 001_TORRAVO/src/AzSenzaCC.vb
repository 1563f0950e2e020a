''' <summary>SKELETON: da completare.</summary>
Public Class AzSenzaCC
    Inherits System.Windows.Forms.Form
    Private m_bContinua As Boolean
    Public Function Display(ByVal sNomeFile As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public ReadOnly Property ContinuaElaborazione() As Boolean
        Get
            Return m_bContinua
        End Get
    End Property
End Class
