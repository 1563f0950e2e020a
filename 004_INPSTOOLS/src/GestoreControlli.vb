Imports System.Xml

''' <summary>SKELETON: da completare.</summary>
Public Class GestoreControlli
    Public Function Compatibile(ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileTipoLav(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As String, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileTipoLav1(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As Object, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function IncompatibileQ3TC(ByVal Qual3 As String, ByVal TC As String, ByVal Qdata As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileMalattia(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileMaternita(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileL88(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileCig(ByVal strCC As String, ByVal Qual1 As String, ByVal CodEvento As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibileImponibile(ByVal strCC As String, ByVal Qual1 As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function NodoCodUffQB(ByVal cod As String, ByVal data As DateTime) As XmlNode
        Throw New NotImplementedException()
    End Function
    Public Function StringaCodUffQB(ByVal cod As String, ByVal data As DateTime) As String
        Throw New NotImplementedException()
    End Function
    Public Function NodoCodUffQD(ByVal cod As String, ByVal data As DateTime) As XmlNode
        Throw New NotImplementedException()
    End Function
    Public Function StringaCodUffQD(ByVal cod As String, ByVal data As DateTime) As String
        Throw New NotImplementedException()
    End Function
    Public Function EsisteCSC(ByVal csc As String) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function EsisteCA(ByVal ca As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibilitaCACA(ByVal ca As String, ByVal ca1 As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        Throw New NotImplementedException()
    End Function
    Public Function CompatibilitaCACSC(ByVal ca As String, ByVal csc As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
