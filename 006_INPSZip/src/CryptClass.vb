Imports System.IO

''' <summary>SKELETON: da completare.</summary>
Public Class CryptClass
    Public Function ExecuteCrypt(ByVal src As Stream, ByVal dest As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function ExecuteDecrypt(ByVal src As Stream, ByVal dest As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
