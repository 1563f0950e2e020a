Imports System.Xml
Imports System.Xml.Schema

Namespace New2005

    ''' <summary>
    ''' Validates an XML file against an XSD schema and writes the errors found as a log
    ''' document: root Log, one Errore element (gravita 3, contesto Validazione) per error.
    ''' </summary>
    Public Class Validatore
        Implements IDisposable

        Private m_xsd As String
        Private m_Log As XmlWriter
        Private m_NumErrori As Integer

        Public Sub New(ByVal xsdPath As String)
            m_xsd = xsdPath
        End Sub

        'Returns True if the file conforms to the schema; the log writer is closed in any case
        Public Function Validate(ByVal xmlPath As String, ByVal log As XmlWriter) As Boolean
            Dim settings As New XmlReaderSettings

            m_Log = log
            m_NumErrori = 0
            settings.ValidationType = ValidationType.Schema
            settings.Schemas.Add(Nothing, m_xsd)
            AddHandler settings.ValidationEventHandler, AddressOf ErroreValidazione

            m_Log.WriteStartDocument()
            m_Log.WriteStartElement("Log")
            Try
                Using reader As XmlReader = XmlReader.Create(xmlPath, settings)
                    While reader.Read()
                    End While
                End Using
            Catch ex As XmlException
                'file not well-formed: reading stops at the first error
                ScriviErrore(ex.Message)
            End Try
            m_Log.WriteEndElement()
            m_Log.WriteEndDocument()
            m_Log.Close()

            Return m_NumErrori = 0
        End Function

        Private Sub ErroreValidazione(ByVal sender As Object, ByVal e As ValidationEventArgs)
            ScriviErrore(e.Message & " (riga " & e.Exception.LineNumber & ", posizione " & e.Exception.LinePosition & ")")
        End Sub

        Private Sub ScriviErrore(ByVal msg As String)
            m_NumErrori += 1
            m_Log.WriteStartElement("Errore")
            m_Log.WriteAttributeString("gravita", "3")
            m_Log.WriteAttributeString("contesto", "Validazione")
            m_Log.WriteElementString("Msg", msg)
            m_Log.WriteEndElement()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Log = Nothing
            m_xsd = Nothing
        End Sub

    End Class

End Namespace
