Imports System.Xml
Imports System.Xml.Xsl

Namespace New2005

    ''' <summary>
    ''' Applies an XSLT stylesheet. The INPSextXSLT functions are available to the stylesheet under
    ''' the namespace urn:INPSextXSLT (xmlns:ext="urn:INPSextXSLT").
    ''' </summary>
    Public Class Transform
        Implements IDisposable

        Private Const NamespaceEstensioni As String = "urn:INPSextXSLT"

        Private m_xslt As XslCompiledTransform

        Public Sub New(ByVal xsltPath As String)
            m_xslt = New XslCompiledTransform
            'document() and scripts disabled
            m_xslt.Load(xsltPath, XsltSettings.Default, New XmlUrlResolver)
        End Sub

        'Transforms the file xmlPath into the writer output; on error the exception goes to the caller
        Public Function TransformXML(ByVal xmlPath As String, ByVal output As XmlWriter, ByVal args As XsltArgumentList) As Boolean
            Dim oExt As New INPSEXTXSLT.INPSextXSLT

            If args Is Nothing Then args = New XsltArgumentList
            args.AddExtensionObject(NamespaceEstensioni, oExt)
            Try
                m_xslt.Transform(xmlPath, args, output)
                output.Flush()
                Return True
            Finally
                args.RemoveExtensionObject(NamespaceEstensioni)
                oExt.Dispose()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_xslt = Nothing
        End Sub

    End Class

End Namespace
