Imports System.Xml
Imports System.Xml.Xsl

Namespace New2005

    ''' <summary>
    ''' Applica un foglio XSLT (SKELETON: da completare).
    ''' </summary>
    Public Class Transform
        Implements IDisposable

        Private m_xslt As String

        Public Sub New(ByVal xsltPath As String)
            m_xslt = xsltPath
        End Sub

        Public Function TransformXML(ByVal xmlPath As String, ByVal output As XmlWriter, ByVal args As XsltArgumentList) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
