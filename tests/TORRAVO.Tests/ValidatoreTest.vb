Imports System.IO
Imports System.Xml
Imports System.Xml.Xsl
Imports Xunit

''' <summary>
''' Validatore.New2005: validazione con il log come lo leggono le schermate (radice Log, Errore
''' gravita 3 contesto Validazione) e trasformazione con le funzioni di INPSextXSLT.
''' </summary>
Public Class ValidatoreTest

    Private ReadOnly m_Dir As String = Path.Combine(Path.GetTempPath(), "ValidatoreTest_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(m_Dir)
    End Sub

    Private Function Scrivi(ByVal nome As String, ByVal testo As String) As String
        Dim f As String = Path.Combine(m_Dir, nome)
        File.WriteAllText(f, testo)
        Return f
    End Function

    Private Function Schema() As String
        Return Scrivi("Prova.xsd", "<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema'>" &
            "<xs:element name='Denuncia'><xs:complexType><xs:sequence>" &
            "<xs:element name='AnnoMese' type='xs:gYearMonth'/></xs:sequence></xs:complexType></xs:element></xs:schema>")
    End Function

    ' Come GestEMens.SchemaOK: il writer e' chiuso dal chiamante solo su False, e il file di log
    ' e' riaperto subito dopo un True.
    Private Function Valida(ByVal xml As String, ByVal fileLog As String) As Boolean
        Dim logWriter As XmlWriter = New XmlTextWriter(fileLog, System.Text.Encoding.UTF8)
        Dim vv As New Validatore.New2005.Validatore(Schema())
        Dim ok As Boolean = vv.Validate(Scrivi("Denuncia.xml", xml), logWriter)
        If Not ok Then logWriter.Close()
        vv.Dispose()
        Return ok
    End Function

    <Fact>
    Public Sub Validate_FileValido_LogSenzaErrori()
        Dim fileLog As String = Path.Combine(m_Dir, "LogVal.xml")
        Assert.True(Valida("<Denuncia><AnnoMese>2010-07</AnnoMese></Denuncia>", fileLog))
        Dim doc As New XmlDocument
        doc.Load(fileLog)
        Assert.Equal("Log", doc.DocumentElement.Name)
        Assert.Equal(0, doc.SelectNodes("//Errore").Count)
        ' il file e' libero: il chiamante lo riapre
        Using w As New XmlTextWriter(fileLog, System.Text.Encoding.UTF8)
        End Using
    End Sub

    <Fact>
    Public Sub Validate_FileNonValido_ErroreNelLog()
        Dim fileLog As String = Path.Combine(m_Dir, "LogVal.xml")
        Assert.False(Valida("<Denuncia>" & vbLf & "<AnnoMese>luglio</AnnoMese></Denuncia>", fileLog))
        Dim doc As New XmlDocument
        doc.Load(fileLog)
        Dim err As XmlNodeList = doc.SelectNodes("/Log/Errore[@gravita='3'][@contesto='Validazione']")
        Assert.Equal(1, err.Count)
        Assert.Contains("AnnoMese", err(0).SelectSingleNode("Msg").InnerText)
        Assert.Contains("riga 2", err(0).SelectSingleNode("Msg").InnerText)
    End Sub

    <Fact>
    Public Sub TransformXML_FoglioConFunzioneINPSextXSLT()
        Dim xslt As String = Scrivi("Prova.xslt", "<xsl:stylesheet version='1.0' xmlns:xsl='http://www.w3.org/1999/XSL/Transform' xmlns:ext='urn:INPSextXSLT'>" &
            "<xsl:param name='vers'/><xsl:template match='/'><Esito vers='{$vers}'><xsl:value-of select='ext:AnnoMese(string(Denuncia/AnnoMese))'/></Esito></xsl:template></xsl:stylesheet>")
        Dim xml As String = Scrivi("Denuncia.xml", "<Denuncia><AnnoMese>2010-07</AnnoMese></Denuncia>")
        Dim fileOut As String = Path.Combine(m_Dir, "Esito.xml")
        Dim args As New XsltArgumentList
        args.AddParam("vers", "", "1.0.0")
        Dim doc As New XmlDocument
        For Each a As XsltArgumentList In {Nothing, args}
            Dim writer As XmlWriter = XmlWriter.Create(fileOut)
            Dim tr As New Validatore.New2005.Transform(xslt)
            Assert.True(tr.TransformXML(xml, writer, a))
            writer.Close()
            tr.Dispose()
            doc.Load(fileOut)
            Assert.Equal("201007", doc.DocumentElement.InnerText)
        Next
        Assert.Equal("1.0.0", doc.DocumentElement.GetAttribute("vers"))
    End Sub

End Class
