''' <summary>SKELETON: da completare.</summary>
Public Class Log
    Inherits System.Windows.Forms.Form
    Public Function Display(ByVal sNomeFile As String, ByVal iFase As Integer, ByVal sNomeFileOrig As String) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
