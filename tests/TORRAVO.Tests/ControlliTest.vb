Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Xunit

''' <summary>
''' Il ramo Controlli (schemi e fogli di stile) come lo usano le schermate: GestEMens "Continua"
''' (EMENS_TCTL + EMens.xsd), GestEMens_Zip su un pacchetto .INPS, la Distinta (LogDistinta.xslt).
''' I dati di prova sono in Dati\.
''' </summary>
<Collection("Cartelle dell'eseguibile")>
Public Class ControlliTest

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Private Shared Function Esegui(ByVal f As Object, ByVal metodo As String, ByVal ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(metodo, Flags).Invoke(f, args)
    End Function

    ''' <summary>
    ''' Job 2: GestEMens "Continua" (senza ShowDialog: si chiamano CartelleOK_EM e il gestore del
    ''' pulsante). L'EMens valido, normalizzato, va in EMens_Val\&lt;nome&gt;_EMensOK.xml; quello
    ''' errato no, e Temp\LogVal.xml ne riporta gli errori.
    ''' </summary>
    <Fact>
    Public Sub GestEMens_Continua_EMensValidoENonValido()
        Dati.Cartella("Temp")
        For Each nome As String In {"EMens_OK", "EMens_KO"}
            Dim emensOK As String = Path.Combine(Dati.Cartella("EMens_Val"), nome & "_EMensOK.xml")
            Using f As New TORRAVO.GestEMens
                f.GetType().GetField("m_NomeFileEMEns", Flags).SetValue(f, Dati.Percorso(nome & ".xml"))
                Assert.True(CBool(Esegui(f, "CartelleOK_EM")))
                Esegui(f, "btnOK_EM_Click", f, EventArgs.Empty)
            End Using
            Dim log As New XmlDocument
            log.Load(Path.Combine(Dati.Cartella("Temp"), "LogVal.xml"))
            If nome = "EMens_OK" Then
                Assert.Equal(0, log.SelectNodes("/Log/Errore").Count)
                Dim doc As New XmlDocument
                doc.Load(emensOK)
                Assert.Equal("STUDIO ROSSI SRL", doc.SelectSingleNode("//RagSocMittente").InnerText)
                Assert.Null(doc.SelectSingleNode("//Note"))
            Else
                Assert.False(File.Exists(emensOK))
                Assert.True(log.SelectNodes("/Log/Errore[@gravita='3']").Count >= 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Job 3: un pacchetto .INPS fatto da Security.GeneraEMens passa per GestEMens_Zip (firma,
    ''' estrazione, EMENS_TCTL, EMens.xsd) fino a EMens_Val\&lt;nome&gt;_EMensOK.xml.
    ''' </summary>
    <Fact>
    Public Sub GestEMensZip_Pacchetto_Validato()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ControlliTest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim sorgente As String = Path.Combine(dir, "EMensZip.xml")
        File.Copy(Dati.Percorso("EMens_OK.xml"), sorgente)
        Dim pacchetto As String = Path.Combine(dir, "EMensZip.INPS")
        Assert.True(New TORRAVO.Security().GeneraEMens(sorgente, pacchetto))

        Dati.Cartella("Temp")
        Dim emensOK As String = Path.Combine(Dati.Cartella("EMens_Val"), "EMensZip_EMensOK.xml")
        Using f As New TORRAVO.GestEMens_Zip
            f.GetType().GetField("m_NomeFileEMEnsZip", Flags).SetValue(f, pacchetto)
            Assert.True(CBool(Esegui(f, "CartelleOK_Zip")))
            Esegui(f, "btnOK_Click", f, EventArgs.Empty)
        End Using
        Dim doc As New XmlDocument
        doc.Load(emensOK)
        Assert.Equal("DenunceRetributiveMensili", doc.DocumentElement.Name)
        Assert.Equal("STUDIO ROSSI SRL", doc.SelectSingleNode("//RagSocMittente").InnerText)
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Job 6: la Distinta (Log fase 2) di UNiEMens.xml fatto da DM10 + EMens: mittente, aziende,
    ''' posizioni e totali, attraverso Transform come ogni foglio del programma.
    ''' </summary>
    <Fact>
    Public Sub LogDistinta_RiassumeLaDenuncia()
        Dim uni As String = Dati.Unisci(Dati.DM10XML(Dati.Percorso("DM10_OK.txt")), Dati.TCTL(Dati.Percorso("EMens_OK.xml"), "EMENS_TCTL.xslt"))
        Dim testo As New StringWriter
        Dim tr As New Validatore.New2005.Transform(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli\XSLT\LogDistinta.xslt"))
        Using w As XmlWriter = XmlWriter.Create(testo, New XmlWriterSettings With {.ConformanceLevel = ConformanceLevel.Fragment})
            Assert.True(tr.TransformXML(uni, w, Nothing))
        End Using
        tr.Dispose()
        Dim html As New XmlDocument
        html.LoadXml(testo.ToString())
        Dim Valore = Function(voce As String) html.SelectSingleNode("//tr[th='" & voce & "']/td").InnerText
        Assert.Equal("STUDIO ROSSI SRL", Valore("Ragione sociale mittente"))
        Assert.Equal("1", Valore("Aziende"))
        Assert.Equal("2", Valore("Posizioni contributive"))
        Assert.Equal("1", Valore("Denunce individuali"))
        Assert.Equal("4200", Valore("Totale somme a debito (quadro B)"))
        Assert.Equal("500", Valore("Totale somme a credito (quadro D)"))
        Assert.Equal("11802", html.SelectSingleNode("//tr[td='1234567890']/td[2]").InnerText)
    End Sub

End Class

''' <summary>
''' I passi del programma che le prove ripetono, sulle cartelle sotto l'eseguibile.
''' </summary>
Friend Module Dati

    Private ReadOnly Base As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function Percorso(ByVal nome As String) As String
        Return Path.Combine(Base, "Dati", nome)
    End Function

    ''' <summary>Cartella di lavoro sotto l'eseguibile (come la prepara GestAmbiente).</summary>
    Public Function Cartella(ByVal nome As String) As String
        Dim d As String = Path.Combine(Base, nome)
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public Function Righe(ByVal nome As String) As List(Of String)
        Return New List(Of String)(File.ReadAllLines(Percorso(nome)))
    End Function

    ''' <summary>La riga con valore scritto dalla colonna col (da 1) in avanti.</summary>
    Public Function Campo(ByVal riga As String, ByVal col As Integer, ByVal valore As String) As String
        riga = riga.PadRight(col - 1 + valore.Length)
        Return riga.Substring(0, col - 1) & valore & riga.Substring(col - 1 + valore.Length)
    End Function

    ''' <summary>Un DM10 piatto a righe CR LF in Temp.</summary>
    Public Function Scrivi(ByVal nome As String, ByVal righe As List(Of String)) As String
        Dim f As String = Path.Combine(Cartella("Temp"), nome)
        File.WriteAllText(f, String.Join(vbCrLf, righe) & vbCrLf)
        Return f
    End Function

    ''' <summary>Come GestDM10Flat.Flat_XML: Temp\&lt;nome&gt;_DM10XML.xml.</summary>
    Public Function DM10XML(ByVal flat As String) As String
        Dim msg As String = ""
        Dim f As String = Path.Combine(Cartella("Temp"), Path.GetFileNameWithoutExtension(flat) & "_DM10XML.xml")
        Assert.True(New IXSAREN.cFlat_XML().CreaFileXML(flat, f, msg), msg)
        Return f
    End Function

    ''' <summary>
    ''' Come GestEMens.ImpostaTCTL_EM e GestUniEMens.ImpostaTCTL: la normalizzazione (EMENS_TCTL o
    ''' UNIEMens_TCTL) in Temp\&lt;nome&gt;_TCTL.xml.
    ''' </summary>
    Public Function TCTL(ByVal xml As String, ByVal xslt As String) As String
        Dim f As String = Path.Combine(Cartella("Temp"), Path.GetFileNameWithoutExtension(xml) & "_TCTL.xml")
        Dim s As New XmlWriterSettings With {.Indent = True, .IndentChars = vbTab, .Encoding = System.Text.Encoding.UTF8}
        Dim tr As New Validatore.New2005.Transform(Path.Combine(Base, "Controlli\XSLT", xslt))
        Using w As XmlWriter = XmlWriter.Create(f, s)
            Assert.True(tr.TransformXML(xml, w, Nothing))
        End Using
        tr.Dispose()
        Return f
    End Function

    ''' <summary>Come GestEMens.UnisciFile_Uni: UNIEMens_Unif\UNiEMens.xml con DM_EM_UniEMens.xslt.</summary>
    Public Function Unisci(ByVal dm10 As String, ByVal emens As String) As String
        Dim f As String = Path.Combine(Cartella("UNIEMens_Unif"), "UNiEMens.xml")
        Cartella("Temp")
        Assert.True(New IXSAREN.bsFusioneFile().GeneraUniemens(f, dm10, emens, Path.Combine(Base, "Controlli\XSLT\DM_EM_UniEMens.xslt")))
        Return f
    End Function

    ''' <summary>Validazione come GestUniEMens.SchemaOK; restituisce i messaggi del log, "" se valido.</summary>
    Public Function Valida(ByVal xml As String, ByVal xsd As String) As String
        Dim fileLog As String = Path.Combine(Cartella("Temp"), "LogVal.xml")
        Dim vv As New Validatore.New2005.Validatore(Path.Combine(Base, "Controlli\XSD", xsd))
        Dim w As XmlWriter = New XmlTextWriter(fileLog, System.Text.Encoding.UTF8)
        Dim ok As Boolean = vv.Validate(xml, w)
        w.Close()
        vv.Dispose()
        If ok Then Return ""
        Dim log As New XmlDocument
        log.Load(fileLog)
        Return log.DocumentElement.InnerText
    End Function

End Module
