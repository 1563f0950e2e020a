Imports System.Xml

Namespace New2005

    ''' <summary>
    ''' Valida un file XML rispetto a uno schema XSD (SKELETON: da completare).
    ''' </summary>
    Public Class Validatore
        Implements IDisposable

        Private m_xsd As String

        Public Sub New(ByVal xsdPath As String)
            m_xsd = xsdPath
        End Sub

        Public Function Validate(ByVal xmlPath As String, ByVal log As XmlWriter) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
