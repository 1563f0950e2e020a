Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Xunit

''' <summary>
''' The Controlli branch (schemas and stylesheets) as the forms use it: GestEMens "Continua"
''' (EMENS_TCTL + EMens.xsd), GestEMens_Zip on an .INPS package, the summary (LogDistinta.xslt).
''' The test data are in Dati\.
''' </summary>
<Collection("Cartelle dell'eseguibile")>
Public Class ControlliTest

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Private Shared Function Esegui(ByVal f As Object, ByVal metodo As String, ByVal ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(metodo, Flags).Invoke(f, args)
    End Function

    ''' <summary>
    ''' GestEMens "Continua" (without ShowDialog: CartelleOK_EM and the button's handler are
    ''' called). The valid EMens, normalised, goes to EMens_Val\&lt;name&gt;_EMensOK.xml; the wrong
    ''' one does not, and Temp\LogVal.xml reports its errors.
    ''' </summary>
    <Fact>
    Public Sub GestEMens_Continua_EMensValidoENonValido()
        AiutoProve.Cartella("Temp")
        For Each nome As String In {"EMens_OK", "EMens_KO"}
            Dim emensOK As String = Path.Combine(AiutoProve.Cartella("EMens_Val"), nome & "_EMensOK.xml")
            Using f As New TORRAVO.GestEMens
                f.GetType().GetField("m_NomeFileEMEns", Flags).SetValue(f, Dati.Percorso(nome & ".xml"))
                Assert.True(CBool(Esegui(f, "CartelleOK_EM")))
                Esegui(f, "btnOK_EM_Click", f, EventArgs.Empty)
            End Using
            Dim log As New XmlDocument
            log.Load(Path.Combine(AiutoProve.Cartella("Temp"), "LogVal.xml"))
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
    ''' An .INPS package made by Security.GeneraEMens goes through GestEMens_Zip (signature,
    ''' extraction, EMENS_TCTL, EMens.xsd) up to EMens_Val\&lt;name&gt;_EMensOK.xml.
    ''' </summary>
    <Fact>
    Public Sub GestEMensZip_Pacchetto_Validato()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ControlliTest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim sorgente As String = Path.Combine(dir, "EMensZip.xml")
        File.Copy(Dati.Percorso("EMens_OK.xml"), sorgente)
        Dim pacchetto As String = Path.Combine(dir, "EMensZip.INPS")
        Assert.True(New TORRAVO.Security().GeneraEMens(sorgente, pacchetto))

        AiutoProve.Cartella("Temp")
        Dim emensOK As String = Path.Combine(AiutoProve.Cartella("EMens_Val"), "EMensZip_EMensOK.xml")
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
    ''' DatiRiassuntivi on UNiEMens.xml made from DM10 + EMens counts the positions, and
    ''' "Visualizza" shows the summary (Log phase 2, LogDistinta.xslt): sender, companies,
    ''' positions and totals. With every sender field filled, no warning is shown.
    ''' </summary>
    <Fact>
    Public Sub DatiRiassuntivi_Distinta()
        Dim uni As String = Dati.Unisci(Dati.DM10XML(Dati.Percorso("DM10_OK.txt")), Dati.TCTL(Dati.Percorso("EMens_OK.xml"), "EMENS_TCTL.xslt"))
        Dim sPosizioni As String = "", sPagina As String = ""
        Dim bAvviso As Boolean = True
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.DatiRiassuntivi)(
                Sub(f)
                    sPosizioni = f.TxtPosContr.Text
                    bAvviso = f.lblMsgInit.Visible
                    f.btnVis.PerformClick()
                    f.Enabled = True
                    f.btnEsc.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Log)(
                Sub(f)
                    sPagina = f.wbLog.Text
                    f.btnTorna.PerformClick()
                End Sub)
            Call New TORRAVO.DatiRiassuntivi().Display(uni, "DM10_OK", "EMens_OK")
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal("2", sPosizioni)
        Assert.False(bAvviso)
        Assert.Contains("Ragione sociale mittente" & vbTab & "STUDIO ROSSI SRL", sPagina)
        Assert.Contains("Posizioni contributive" & vbTab & "2", sPagina)
        Assert.Contains("Totale somme a debito (quadro B)" & vbTab & "4200", sPagina)
        Assert.Contains("Totale somme a credito (quadro D)" & vbTab & "500", sPagina)
        Assert.Contains("1234567890" & vbTab & "11802", sPagina)
    End Sub

End Class

''' <summary>
''' The program's steps that the tests repeat, on the folders under the executable.
''' </summary>
Friend Module Dati

    Private ReadOnly Base As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function Percorso(ByVal nome As String) As String
        Return Path.Combine(Base, "Dati", nome)
    End Function

    Public Function Righe(ByVal nome As String) As List(Of String)
        Return New List(Of String)(File.ReadAllLines(Percorso(nome)))
    End Function

    ''' <summary>The line with valore written from column col (from 1) on.</summary>
    Public Function Campo(ByVal riga As String, ByVal col As Integer, ByVal valore As String) As String
        riga = riga.PadRight(col - 1 + valore.Length)
        Return riga.Substring(0, col - 1) & valore & riga.Substring(col - 1 + valore.Length)
    End Function

    ''' <summary>A flat DM10 with CR LF lines in Temp.</summary>
    Public Function Scrivi(ByVal nome As String, ByVal righe As List(Of String)) As String
        Dim f As String = Path.Combine(AiutoProve.Cartella("Temp"), nome)
        File.WriteAllText(f, String.Join(vbCrLf, righe) & vbCrLf)
        Return f
    End Function

    ''' <summary>As GestDM10Flat.Flat_XML: Temp\&lt;name&gt;_DM10XML.xml.</summary>
    Public Function DM10XML(ByVal flat As String) As String
        Dim msg As String = ""
        Dim f As String = Path.Combine(AiutoProve.Cartella("Temp"), Path.GetFileNameWithoutExtension(flat) & "_DM10XML.xml")
        Assert.True(New IXSAREN.cFlat_XML().CreaFileXML(flat, f, msg), msg)
        Return f
    End Function

    ''' <summary>
    ''' As GestEMens.ImpostaTCTL_EM and GestUniEMens.ImpostaTCTL: the normalisation (EMENS_TCTL or
    ''' UNIEMens_TCTL) into Temp\&lt;name&gt;_TCTL.xml.
    ''' </summary>
    Public Function TCTL(ByVal xml As String, ByVal xslt As String) As String
        Dim f As String = Path.Combine(AiutoProve.Cartella("Temp"), Path.GetFileNameWithoutExtension(xml) & "_TCTL.xml")
        Dim s As New XmlWriterSettings With {.Indent = True, .IndentChars = vbTab, .Encoding = System.Text.Encoding.UTF8}
        Dim tr As New Validatore.New2005.Transform(Path.Combine(Base, "Controlli\XSLT", xslt))
        Using w As XmlWriter = XmlWriter.Create(f, s)
            Assert.True(tr.TransformXML(xml, w, Nothing))
        End Using
        tr.Dispose()
        Return f
    End Function

    ''' <summary>As GestEMens.UnisciFile_Uni: UNIEMens_Unif\UNiEMens.xml with DM_EM_UniEMens.xslt.</summary>
    Public Function Unisci(ByVal dm10 As String, ByVal emens As String) As String
        Dim f As String = Path.Combine(AiutoProve.Cartella("UNIEMens_Unif"), "UNiEMens.xml")
        AiutoProve.Cartella("Temp")
        Assert.True(New IXSAREN.bsFusioneFile().GeneraUniemens(f, dm10, emens, Path.Combine(Base, "Controlli\XSLT\DM_EM_UniEMens.xslt")))
        Return f
    End Function

    ''' <summary>Validation as GestUniEMens.SchemaOK; returns the log's messages, "" when valid.</summary>
    Public Function Valida(ByVal xml As String, ByVal xsd As String) As String
        Dim fileLog As String = Path.Combine(AiutoProve.Cartella("Temp"), "LogVal.xml")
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
