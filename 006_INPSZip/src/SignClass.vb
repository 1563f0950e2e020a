Imports System.IO

''' <summary>SKELETON: da completare.</summary>
Public Class SignClass
    Public Function ExecuteSign(ByVal data As Stream, ByVal sig As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function VerifySign(ByVal data As Stream, ByVal sig As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
