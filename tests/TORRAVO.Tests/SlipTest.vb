Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports Xunit

''' <summary>
''' Faults mended in TORRAVO's forms, each checked on the job where it shows.
''' </summary>
<Collection("Cartelle dell'eseguibile")>
Public Class SlipTest

    ''' <summary>
    ''' In GestDM10Flat "SI" opens SceltaTipoElab; "Ritorno" without a choice must bring back
    ''' the SI/NO buttons (TipoFile left Nothing made TipoFile.Trim throw).
    ''' </summary>
    <Fact>
    Public Sub SceltaTipoElab_RitornoSenzaScelta_TornanoIPulsanti()
        Dim flat As String = AiutoProve.Copia("CtlDM10_OK.txt")
        AiutoProve.Cartella("UNIEMens_Unif")
        Dim bSI As Boolean
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.GestDM10Flat)(
                Sub(f)
                    f.btnOK_EM.PerformClick()
                    f.btnSI_DM.PerformClick()
                    f.Enabled = True
                    bSI = f.btnSI_DM.Visible
                    f.Dispose()
                End Sub)
            g.Passo(Of TORRAVO.SceltaTipoElab)(Sub(f) f.btnEsci.PerformClick())
            Call New TORRAVO.GestDM10Flat().Display(flat)
            Assert.Empty(g.Errori)
        End Using
        Assert.True(bSI)
    End Sub

    ''' <summary>
    ''' In GestEMens "SI" opens SceltaTipoElab; an XML file whose root is neither
    ''' DenunceMensili nor DenunceRetributiveMensili is refused, and "Ritorno" brings back the SI/NO
    ''' buttons instead of taking that file as the DM10.
    ''' </summary>
    <Fact>
    Public Sub SceltaTipoElab_XmlDiAltroTipo_Rifiutato()
        Dim emens As String = AiutoProve.Copia("EMens_OK.xml")
        AiutoProve.Cartella("EMens_Val")
        Dim bSI As Boolean
        Dim sMsg As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.GestEMens)(
                Sub(f)
                    f.btnOK_EM.PerformClick()
                    f.btnSI_EM.PerformClick()
                    f.Enabled = True
                    bSI = f.btnSI_EM.Visible
                    f.Dispose()
                End Sub)
            g.Passo(Of TORRAVO.SceltaTipoElab)(
                Sub(f)
                    f.txtNomeFile.Text = Path.Combine(AiutoProve.Base, "Controlli", "XML", "Errori.xml")
                    f.btnOK.PerformClick()
                    sMsg = f.lblMsgErr.Text
                    f.btnEsci.PerformClick()
                End Sub)
            Call New TORRAVO.GestEMens().Display(emens)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal("Non è stato possibile determinare la tipologia del file", sMsg)
        Assert.True(bSI)
    End Sub

    ''' <summary>
    ''' On resizing, the browser stays at the top left of the window, not at the
    ''' window's position on the screen (Me.Left, Me.Top).
    ''' </summary>
    <Fact>
    Public Sub HelpErroriEGestGravita_BrowserNellaFinestra()
        Dim posizioni As New List(Of Drawing.Point)
        Dim Ridimensiona As Action(Of Form, Control) = _
            Sub(f, wb)
                f.Location = New Drawing.Point(120, 80)
                f.Size = New Drawing.Size(f.Width + 20, f.Height + 10)
                posizioni.Add(wb.Location)
            End Sub
        Dim uni As String = AiutoProve.Copia("CtlUniEMens_KO.xml")
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.HelpErrori)(
                Sub(f)
                    Ridimensiona(f, f.wbLog)
                    f.btnTorna.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.GestGravita)(
                Sub(f)
                    Ridimensiona(f, f.wbLog)
                    f.btnEsc.PerformClick()
                End Sub)
            Call New TORRAVO.HelpErrori().Display()
            Assert.True(New TORRAVO.GestGravita().CaricaErroriDM10(AiutoProve.Controlla(uni), uni))
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal({New Drawing.Point(0, 30), New Drawing.Point(0, 100)}, posizioni.ToArray())
    End Sub

    ''' <summary>
    ''' With a blocking DM10 error (unknown code, gravita 3) and a forceable one, LogGravita
    ''' lists both, and neither accepting it nor checking again after "Gestione DM10" without a
    ''' correction enables Continua (PresentiErroriBloccanti must read the log, not the return).
    ''' </summary>
    <Fact>
    Public Sub UtilGestDM10_ErroreBloccante_ContinuaRestaDisabilitato()
        Dim flat As String = AiutoProve.Copia("CtlDM10_KO.txt")
        Dim abilitato As New List(Of Boolean)
        Dim elencati As New List(Of String)
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_GestDM10)(
                Sub(f)
                    f.ChKPrelevaCC.Checked = False
                    f.btnOK.PerformClick()
                    f.btn_ctrl1.PerformClick()
                    f.Enabled = True
                    abilitato.Add(f.btnContinua.Enabled)
                    f.btn_Gest1.PerformClick()
                    f.Enabled = True
                    abilitato.Add(f.btnContinua.Enabled)
                    f.btnEsci.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.LogGravita)(
                Sub(f)
                    For Each r As ListViewItem In f.lvErrori.Items
                        elencati.Add(r.Text & " " & r.SubItems(2).Text)
                    Next
                    f.btnContinua.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_ModifDM10)(
                Sub(f)
                    f.dgDM10.Rows(0).Selected = True
                    AiutoProve.Clic(f.dgDM10)
                    f.btnOK.PerformClick()
                    f.btnControlla.PerformClick()
                End Sub)
            Call New TORRAVO.Util_GestDM10().Display(AiutoProve.UniEMensDaFlat(flat), flat)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal({False, False}, abilitato.ToArray())
        Assert.Equal(2, elencati.Count)
        Assert.Contains(elencati, Function(s) s.StartsWith("3 ") AndAlso s.Contains("Cod. Errore: 14"))
    End Sub

    ''' <summary>
    ''' Util_ModifDM10 loads Riga68NumDip into its box and keeps it when the DM10 is
    ''' confirmed, and reads the date of enforceability back as DD/MM/YYYY, as it shows it, in any
    ''' culture.
    ''' </summary>
    <Fact>
    Public Sub UtilModifDM10_Riga68NumDipEDataEsecutivita_Conservati()
        Dim uni As String = AiutoProve.Copia("CtlUniEMens_OK.xml")
        Dim sCasella As String = "", sSalvato As String = ""
        Dim CulturaPrima As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_ModifDM10)(
                Sub(f)
                    f.dgDM10.Rows(0).Selected = True
                    AiutoProve.Clic(f.dgDM10)
                    sCasella = f.txtNumDipRiga68.Text
                    f.btnOK.PerformClick()
                    f.btnControlla.PerformClick()
                    sSalvato = f.NomeFileDaControllare
                End Sub)
            Call New TORRAVO.Util_ModifDM10().CaricaSource(uni)
            Assert.Empty(g.Errori)
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = CulturaPrima
        Dim doc As New XmlDocument
        doc.Load(sSalvato)
        Assert.Equal("3", sCasella)
        Assert.Equal("3", doc.SelectSingleNode("//DM10/Riga68NumDip").InnerText)
        Assert.Equal("2010-08-15", doc.SelectSingleNode("//DM10/DataEsecutivita").InnerText)
    End Sub

    ''' <summary>
    ''' In the B and D row editors a code typed in lower case is upper-cased before it is
    ''' kept, so "Forza" saves the row instead of running the checks again.
    ''' </summary>
    <Fact>
    Public Sub RigheQBeQD_ForzaConCodiceMinuscolo_SalvaLaRiga()
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_RigaQB)(
                Sub(f)
                    f.txtCodice.Text = "m010"
                    f.txtRetribuzione.Text = "100"
                    f.btnOK.PerformClick()
                    f.btnContinua.PerformClick()
                    If Not f.IsDisposed Then f.btnESC.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Util_RigaQD)(
                Sub(f)
                    f.txtCodice.Text = "l001"
                    f.btnOK.PerformClick()
                    f.btnContinua.PerformClick()
                    If Not f.IsDisposed Then f.btnESC.PerformClick()
                End Sub)
            Dim rb As TORRAVO.RigaQB = Nothing
            Call New TORRAVO.Util_RigaQB().Display(rb, "07/2010", True)
            Dim rd As TORRAVO.RigaQD = Nothing
            Call New TORRAVO.Util_RigaQD().Display(rd, "07/2010", True)
            Assert.Empty(g.Errori)
            Assert.Equal("M010", rb?.CodiceQB)
            Assert.Equal("L001", rd?.CodiceQD)
        End Using
    End Sub

    ''' <summary>
    ''' The help of an F row error is looked up in Errori.xml by error code (not by NumAut),
    ''' so the full help text shows.
    ''' </summary>
    <Fact>
    Public Sub RigaQF_AiutoDellErrore_DaErrori()
        Dim sAiuto As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_RigaQF)(
                Sub(f)
                    f.btnOK.PerformClick()
                    f.dgErrori.Rows(0).Selected = True
                    AiutoProve.Clic(f.dgErrori)
                    sAiuto = f.lblHelpErr.Text
                    f.btnESC.PerformClick()
                End Sub)
            Dim rf As TORRAVO.RigaQF = Nothing
            Call New TORRAVO.Util_RigaQF().Display(rf, True)
            Assert.Empty(g.Errori)
        End Using
        Assert.StartsWith("Numero autorizzazione assente: la riga del quadro F", sAiuto)
    End Sub

    ''' <summary>
    ''' An F row with ordinary hours, saved with the extraordinary option, keeps only the
    ''' extraordinary hours.
    ''' </summary>
    <Fact>
    Public Sub RigaQF_DaOrdinarieAStraordinarie_UnSoloTipoDiOre()
        Dim rf As New TORRAVO.RigaQF(1, "701234567890", 8, 0)
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Util_RigaQF)(
                Sub(f)
                    f.rbtStraordinaria.Checked = True
                    f.btnOK.PerformClick()
                End Sub)
            Call New TORRAVO.Util_RigaQF().Display(rf, False)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal(0, rf.OreOrdQF)
        Assert.Equal(8, rf.OreStraordQF)
    End Sub

End Class
