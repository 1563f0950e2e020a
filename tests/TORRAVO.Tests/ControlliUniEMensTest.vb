Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports Xunit

''' <summary>
''' The Controlli stylesheets of the extended checks and the outputs (UNIEMens.xslt, UniEMens_Output,
''' LogErrDM10, HelpErrori, GeneraDM10flat, Errori.xml), through the forms that use them: one test a
''' job (7, 9, 12, 13, 14). The modal windows are driven by GuidaMaschere.
''' </summary>
<Collection("Cartelle dell'eseguibile")>
Public Class ControlliUniEMensTest

    ''' <summary>
    ''' The valid return passes the four phases of GestUniEMens; phase 4 writes
    ''' Temp\&lt;name&gt;_OK.xml with the versions (UniEMens_Output) and the package in output\.
    ''' The panel lies inside the form (under Mono too).
    ''' </summary>
    <Fact>
    Public Sub GestUniEMens_DenunciaValida_Impacchettata()
        Dim uni As String = AiutoProve.Copia("CtlUniEMens_OK.xml")
        Dim sControllo As String = ""
        Dim bPannelloNellaFinestra As Boolean
        For Each f As String In Directory.GetFiles(AiutoProve.Cartella("output"), "CtlUniEMens_OK_*")
            File.Delete(f)
        Next
        AiutoProve.Cartella("backup")
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.GestUniEMens)(
                Sub(f)
                    bPannelloNellaFinestra = f.Panel1.Left >= 0 AndAlso f.Panel1.Right <= f.ClientSize.Width
                    f.ChKPrelevaCC.Checked = False
                    f.btnOK.PerformClick()
                    f.Enabled = True
                    sControllo = f.lblControllo.Text
                    f.btnEsci.PerformClick()
                End Sub)
            g.PassoDialogoFile()
            Call New TORRAVO.GestUniEMens().Display(uni)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal(": esito positivo.", sControllo)
        Assert.True(bPannelloNellaFinestra)
        Assert.Equal(0, AiutoProve.Log().SelectNodes("/Log/Errore").Count)
        Dim ok As New XmlDocument
        ok.Load(Path.Combine(AiutoProve.Cartella("Temp"), "CtlUniEMens_OK_OK.xml"))
        Assert.Equal("1.0", ok.DocumentElement.GetAttribute("VersioneControlli"))
        Assert.Equal("1.0", ok.DocumentElement.GetAttribute("VersioneProtocollo"))
        Assert.Equal("3", ok.SelectSingleNode("//Riga68NumDip").InnerText)
        Assert.Single(Directory.GetFiles(AiutoProve.Cartella("output"), "CtlUniEMens_OK_*.INPSu1"))
    End Sub

    ''' <summary>
    ''' Forceable errors (gravita 2, context DM10-Quadro) suspend phase 3; LogGravita lists
    ''' them, GestGravita shows those of the DM10 (LogErrDM10) with its buttons inside the form, and
    ''' "Forza DM10" writes &lt;cc&gt;_Forz.xml, which phase 4 packages under the name _FZ_.
    ''' </summary>
    <Fact>
    Public Sub ErroriForzabili_GestGravitaForzaIlDM10()
        Dim uni As String = AiutoProve.Copia("CtlUniEMens_KO.xml")
        Dim sControllo As String = "", sPagina As String = "", sQuanti As String = ""
        Dim bPulsantiNellaFinestra As Boolean
        For Each f As String In Directory.GetFiles(AiutoProve.Cartella("output"), "CtlUniEMens_KO_*")
            File.Delete(f)
        Next
        AiutoProve.Cartella("backup")
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.GestUniEMens)(
                Sub(f)
                    f.ChKPrelevaCC.Checked = False
                    f.btnOK.PerformClick()
                    sControllo = f.lblControllo.Text
                    f.btn_ctrl1.PerformClick()
                    f.Enabled = True
                    f.btn_Gest1.PerformClick()
                    f.Enabled = True
                    f.btnEsci.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.LogGravita)(Sub(f) f.btnContinua.PerformClick())
            g.Passo(Of TORRAVO.GestGravita)(
                Sub(f)
                    sPagina = f.wbLog.Text
                    sQuanti = f.lblQuanti.Text
                    bPulsantiNellaFinestra = {f.btnContinua, f.btnAnnulla, f.btnEsc}.All(Function(b) f.ClientRectangle.Contains(b.Bounds))
                    f.btnContinua.PerformClick()
                End Sub)
            g.PassoDialogoFile()
            Call New TORRAVO.GestUniEMens().Display(uni)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal(": presenti errori nel file.", sControllo)
        Dim log As XmlDocument = AiutoProve.Log()
        Assert.Equal("5,15", String.Join(",", log.SelectNodes("/Log/Errore[@gravita='2']/chiave[@valore='Cod. Errore']").Cast(Of XmlNode).Select(Function(n) n.InnerText)))
        Assert.Equal("Forzatura del DM10 n. 1 di 1 errati", sQuanti)
        Assert.True(bPulsantiNellaFinestra)
        Assert.Contains("Errori del DM10 - matricola 1234567890 - periodo 2010-07", sPagina)
        Assert.Contains("Assente Somma a credito", sPagina)
        Dim forz As New XmlDocument
        forz.Load(Path.Combine(AiutoProve.Cartella("Temp"), "CtlUniEMens_KO_UNIEMensTCTL_Forz.xml"))
        Assert.Equal("1", forz.SelectSingleNode("//DM10/@Forzato").Value)
        Assert.Single(Directory.GetFiles(AiutoProve.Cartella("output"), "CtlUniEMens_KO_FZ_*.INPSu1"))
    End Sub

    ''' <summary>HelpErrori shows Errori.xml through HelpErrori.xslt.</summary>
    <Fact>
    Public Sub HelpErrori_MostraICodici()
        Dim sPagina As String = ""
        AiutoProve.Cartella("Temp")
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.HelpErrori)(
                Sub(f)
                    sPagina = f.wbLog.Text
                    f.btnTorna.PerformClick()
                End Sub)
            Assert.True(New TORRAVO.HelpErrori().Display())
            Assert.Empty(g.Errori)
        End Using
        Assert.Contains("1500" & vbTab & "Bloccante" & vbTab & "Autorizzazione CIG formalmente errata", sPagina)
        Assert.Contains("4" & vbTab & "Segnalazione" & vbTab & "Numero dipendenti non richiesto", sPagina)
    End Sub

    ''' <summary>
    ''' A valid flat DM10 without the sender record passes phases 1-3 of Util_GestDM10 and
    ''' "Continua" writes &lt;name&gt;_OK&lt;ext&gt; beside it: the same 120-column records, which
    ''' cFlat_XML reads again, after a sender record from which phase 4 has removed the placeholders
    ''' Util_SceltaFile put in (tax code XYZABC80A01H501K, company name, office).
    ''' </summary>
    <Fact>
    Public Sub ControlloDM_GeneraIlDM10Piatto()
        Dim flat As String = AiutoProve.Copia("CtlDM10_OK.txt")
        File.WriteAllText(flat, String.Join(vbCrLf, File.ReadAllLines(flat).Skip(1)) & vbCrLf)
        Dim sControllo As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_GestDM10)(
                Sub(f)
                    f.ChKPrelevaCC.Checked = False
                    f.btnOK.PerformClick()
                    sControllo = f.lblControllo.Text
                    f.btnContinua.PerformClick()
                    f.btnEsci.PerformClick()
                End Sub)
            Call New TORRAVO.Util_GestDM10().Display(AiutoProve.UniEMensDaFlat(flat), flat)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal(" esito positivo.", sControllo)
        Dim uscita As String = Path.Combine(Path.GetDirectoryName(flat), "CtlDM10_OK_OK.txt")
        Assert.Equal("1" & New String(" "c, 76) & "00001", File.ReadAllLines(uscita)(0).TrimEnd())
        Assert.Equal(File.ReadAllLines(flat), File.ReadAllLines(uscita).Skip(1))
        Dim msg As String = ""
        Dim xml As String = Path.Combine(AiutoProve.Cartella("Temp"), "CtlDM10_OK_OK.xml")
        Assert.True(New IXSAREN.cFlat_XML().CreaFileXML(uscita, xml, msg), msg)
        Dim doc As New XmlDocument
        doc.Load(xml)
        Assert.Equal("701234567890", doc.SelectSingleNode("//RigaQF/NumAutorizzazione").InnerText)
        Assert.Equal("50", doc.SelectSingleNode("//RigaQB[CodiceQB='**10']/SommeADebito").InnerText)
    End Sub

    ''' <summary>
    ''' From Util_GestDM10 "Gestione DM10" the DM10 is corrected in Util_ModifDM10: the rows
    ''' of quadri B, D and F are numbered and shown, a new B row takes the next number, and
    ''' "Ricontrolla" runs phase 3 again on the corrected file, now without errors.
    ''' </summary>
    <Fact>
    Public Sub ModificaDM10_NumeraLeRigheERicontrolla()
        Dim flat As String = AiutoProve.Copia("CtlDM10_KO.txt")
        Dim righe As New List(Of String)
        Dim sControllo As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_GestDM10)(
                Sub(f)
                    f.ChKPrelevaCC.Checked = False
                    f.btnOK.PerformClick()
                    f.btn_Gest1.PerformClick()
                    f.Enabled = True
                    sControllo = f.lblControllo.Text
                    f.btnEsci.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_ModifDM10)(
                Sub(f)
                    f.dgDM10.Rows(0).Selected = True
                    AiutoProve.Clic(f.dgDM10)
                    righe.Add(AiutoProve.Colonne(f.dgQB))
                    For i As Integer = 1 To 2
                        f.dgQB.Rows(0).Selected = True
                        AiutoProve.Clic(f.dgQB)
                        f.Enabled = True
                    Next
                    f.btnNuovaB.PerformClick()
                    f.Enabled = True
                    f.btnNuovaD.PerformClick()
                    f.Enabled = True
                    f.btnNuovaF.PerformClick()
                    f.Enabled = True
                    righe.Add(AiutoProve.Colonne(f.dgQB))
                    righe.Add(AiutoProve.Colonne(f.dgQD))
                    righe.Add(AiutoProve.Colonne(f.dgQF))
                    f.btnOK.PerformClick()
                    f.btnControlla.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_RigaQB)(Sub(f) f.btnElimina.PerformClick())
            g.Passo(Of TORRAVO.Util_RigaQB)(
                Sub(f)
                    f.txtNumDip.Text = "5"
                    f.btnOK.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_RigaQB)(
                Sub(f)
                    f.txtCodice.Text = "300"
                    f.txtNumDip.Text = "1"
                    f.txtNumGg.Text = "20"
                    f.txtRetribuzione.Text = "4000"
                    f.btnOK.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_RigaQD)(
                Sub(f)
                    f.txtCodice.Text = "L023"
                    f.txtSommeaCred.Text = "70"
                    f.btnOK.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_RigaQF)(
                Sub(f)
                    f.txtNumAut.Text = "701234567890"
                    f.rbtStraordinaria.Checked = True
                    f.txtNumOre.Text = "8"
                    f.btnOK.PerformClick()
                End Sub)
            Call New TORRAVO.Util_GestDM10().Display(AiutoProve.UniEMensDaFlat(flat), flat)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal({"1 X999|2 1000", "1 1000|2 3000", "1 L023", "1 701234567890"}, righe.ToArray())
        Assert.Equal(" esito positivo.", sControllo)
    End Sub

End Class

''' <summary>
''' Drives the modal windows in the tests: a Timer on the test's thread runs each step in order
''' when a window of the expected type, opened on that thread, is visible. A new Timer starts before
''' each step (under Mono a Timer does not fire while its handler runs), so the following steps run
''' inside the ShowDialog calls the step opens too. Handler exceptions and overlong waits go into
''' Errori; after an exception or 30 s of waiting the open windows are closed.
''' </summary>
Friend Class GuidaMaschere
    Implements IDisposable

    Private ReadOnly m_Passi As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private m_Timer As Timer
    Private m_Scadenza As DateTime = Now.AddSeconds(30)
    Public ReadOnly Errori As New List(Of String)

    Public Sub New()
        AddHandler Application.ThreadException, AddressOf Eccezione
        NuovoTimer()
    End Sub

    Public Sub Passo(Of T As Form)(ByVal azione As Action(Of T))
        m_Passi.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) azione(CType(f, T))))
    End Sub

    ''' <summary>The save dialog (phase 4 of GestUniEMens), a Mono internal window, is cancelled.</summary>
    Public Sub PassoDialogoFile()
        m_Passi.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
                        Function(f) f.GetType().Namespace = "System.Windows.Forms", Sub(f) f.DialogResult = DialogResult.Cancel))
    End Sub

    Private Sub NuovoTimer()
        m_Timer = New Timer With {.Interval = 100}
        AddHandler m_Timer.Tick, AddressOf Scatto
        m_Timer.Start()
    End Sub

    Private Sub Eccezione(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Errori.Add(e.Exception.ToString())
    End Sub

    Private Sub Scatto(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse()
            If m_Passi.Count > 0 AndAlso f.Visible AndAlso Not f.InvokeRequired AndAlso m_Passi.Peek().Key(f) Then
                Dim azione As Action(Of Form) = m_Passi.Dequeue().Value
                CType(sender, Timer).Stop()
                NuovoTimer()
                m_Scadenza = Now.AddSeconds(30)
                Try
                    f.Enabled = True
                    azione(f)
                Catch ex As Exception
                    Errori.Add(f.GetType().Name & ": " & ex.ToString())
                    Chiudi()
                End Try
                Exit Sub
            End If
        Next
        If Now > m_Scadenza AndAlso Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible) Then
            Errori.Add("Tempo scaduto: " & m_Passi.Count & " passi non eseguiti")
            Chiudi()
        End If
    End Sub

    Private Sub Chiudi()
        m_Passi.Clear()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
            f.Dispose()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Stop()
        RemoveHandler Application.ThreadException, AddressOf Eccezione
        Assert.Empty(m_Passi.Select(Function(p) "passo non eseguito"))
    End Sub
End Class

''' <summary>Steps shared by the tests, on the folders under the executable.</summary>
Friend NotInheritable Class AiutoProve

    Public Shared ReadOnly Base As String = AppDomain.CurrentDomain.BaseDirectory

    Public Shared Function Cartella(ByVal nome As String) As String
        Dim d As String = Path.Combine(Base, nome)
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Copies Dati\name into a new folder (the jobs write beside the file).</summary>
    Public Shared Function Copia(ByVal nome As String) As String
        Dim d As String = Path.Combine(Cartella("Temp"), "Ctl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        File.Copy(Path.Combine(Base, "Dati", nome), Path.Combine(d, nome))
        Return Path.Combine(d, nome)
    End Function

    Public Shared Function Log() As XmlDocument
        Log = New XmlDocument
        Log.Load(Path.Combine(Cartella("Temp"), "LogVal.xml"))
    End Function

    ''' <summary>The extended checks as in GestUniEMens.ControlliOK: UNIEMens.xslt through Transform, log beside.</summary>
    Public Shared Function Controlla(ByVal uni As String) As String
        Dim log As String = Path.ChangeExtension(uni, ".log.xml")
        Dim args As New Xsl.XsltArgumentList
        args.AddParam("oggi", "", Format(Now, "yyyy-MM-ddTHH:mm:ss"))
        args.AddParam("vers", "", "1.0.0")
        Dim tr As New Validatore.New2005.Transform(Path.Combine(Base, "Controlli\XSLT\UNIEMens.xslt"))
        Using w As XmlWriter = New XmlTextWriter(log, Text.Encoding.UTF8)
            Assert.True(tr.TransformXML(uni, w, args))
        End Using
        tr.Dispose()
        Return log
    End Function

    ''' <summary>A user's click on a control without PerformClick (grids).</summary>
    Public Shared Sub Clic(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The first two columns of a grid, "row code|row code".</summary>
    Public Shared Function Colonne(ByVal dg As DataGridView) As String
        Return String.Join("|", dg.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(1).Value))
    End Function

    ''' <summary>
    ''' The steps of Util_SceltaFile.Elabora (CartelleOK, Flat_XML, the merge, CompilaXMLDatiMittente)
    ''' up to UNIEMens_Unif\UNiEMens.xml. The merge is called here with the path joined by
    ''' Path.Combine: under xunit BaseDirectory does not end with the separator UnisciFile_Uni assumes.
    ''' </summary>
    Public Shared Function UniEMensDaFlat(ByVal flat As String) As String
        Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim uni As String = Path.Combine(Cartella("UNIEMens_Unif"), "UNiEMens.xml")
        Using s As New TORRAVO.Util_SceltaFile
            s.GetType().GetField("m_NomeFileDM10_FLAT", Flags).SetValue(s, flat)
            Assert.True(CBool(s.GetType().GetMethod("CartelleOK", Flags).Invoke(s, Nothing)))
            Assert.True(CBool(s.GetType().GetMethod("Flat_XML", Flags).Invoke(s, Nothing)))
            Dim dm As String = CStr(s.GetType().GetField("m_NomeFileDM10_XML", Flags).GetValue(s))
            Assert.True(New IXSAREN.bsFusioneFile().GeneraUniemens(uni, dm, "", Path.Combine(Base, "Controlli\XSLT\DM_EM_UniEMens.xslt")))
            s.GetType().GetField("m_NomeFileUNIEMENS", Flags).SetValue(s, uni)
            Assert.True(CBool(s.GetType().GetMethod("CompilaXMLDatiMittente", Flags).Invoke(s, Nothing)))
        End Using
        Return uni
    End Function

End Class
