Imports System.IO

''' <summary>SKELETON: da completare.</summary>
Public Class ZipClass
    Public Function ExecuteZip(ByVal entryName As String, ByVal src As Stream, ByVal dest As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function ExecuteZip(ByVal names() As String, ByVal srcs() As Stream, ByVal dest As Stream) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function ExecuteSingleUnZip(ByVal src As Stream, ByVal dest As Stream, ByRef entryName As String, ByVal index As Integer) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
