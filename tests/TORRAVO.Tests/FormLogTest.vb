' Each test writes its input to a temporary file and queues GuidaMaschere steps before calling
' Display, because Display blocks in ShowDialog and the steps run inside it. The steps copy the
' rows and labels of the shown form into local variables, which are asserted only after the Using
' block ends. The last test lets GestConn write Conn.xml, runs GestAmbiente.Init against it, and
' puts back the process-wide proxy in Finally.
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Log, LogGravita, AzSenzaCC (modal windows driven by GuidaMaschere while ShowDialog is open)
''' and GestAmbiente.Init.
''' </summary>
Public Class FormLogTest

    ''' <summary>
    ''' The three errors cover the shapes the Log form must handle: gravita 1 with two keys and an
    ''' arg, gravita 2 with one key, and one with no attributes and no keys, which gives a row with
    ''' empty columns.
    ''' </summary>
    Private Const LogErrori As String =
        "<Log>" &
        "<Errore gravita=""1"" contesto=""DM10-QuadroB""><chiave valore=""Matricola"">1234567890</chiave>" &
        "<chiave valore=""AnnoMeseDenuncia"">2024-03</chiave><Msg>Numero dipendenti incongruente</Msg><arg>12</arg></Errore>" &
        "<Errore gravita=""2"" contesto=""DM10-QuadroA""><chiave valore=""Matricola"">9876543210</chiave><Msg>Importo errato</Msg></Errore>" &
        "<Errore><Msg>Elemento non previsto</Msg></Errore>" &
        "</Log>"

    ''' <summary>
    ''' Only the first position has a CSC, so AzSenzaCC should list only 9876543210, paired with the
    ''' company's AnnoMeseDenuncia.
    ''' </summary>
    Private Const UniEMens As String =
        "<DenunceMensili><Azienda><AnnoMeseDenuncia>2024-03</AnnoMeseDenuncia>" &
        "<PosContributiva><Matricola>1234567890</Matricola><CaratteristicheContributive><CSC>11101</CSC></CaratteristicheContributive></PosContributiva>" &
        "<PosContributiva><Matricola>9876543210</Matricola></PosContributiva>" &
        "</Azienda></DenunceMensili>"

    ''' <summary>
    ''' GetTempFileName creates an empty file with a unique name, and WriteAllText replaces its
    ''' content; each test deletes the file at its end.
    ''' </summary>
    Private Shared Function FileTemp(ByVal sContenuto As String) As String
        Dim sFile As String = Path.GetTempFileName()
        File.WriteAllText(sFile, sContenuto)
        Return sFile
    End Function

    <Fact>
    Public Sub Log_Fase1_MostraGliErroriDelLog()
        Dim sLog As String = FileTemp(LogErrori)
        Dim righe As New List(Of String)
        Dim sTitolo As String = "", sQuanti As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Log)(
                Sub(f)
                    For Each r As ListViewItem In f.lvErrori.Items
                        ' The subitems are joined with "|" in column order: gravita, contesto, the
                        ' keys as "name: value" separated by "; ", Msg and arg.
                        righe.Add(String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                    Next
                    sTitolo = f.Text
                    sQuanti = f.lblQuanti.Text
                    f.btnTorna.PerformClick()
                End Sub)
            Dim fLog As New TORRAVO.Log
            ' The title is set before Display, and the test checks that the shown form keeps it.
            fLog.Text = "Visualizzazione errori"
            ' With these arguments all three errors are listed, including the one without gravita.
            Assert.True(fLog.Display(sLog, 1, ""))
        End Using
        Assert.Equal("Visualizzazione errori", sTitolo)
        Assert.Equal("Errori presenti: 3", sQuanti)
        Assert.Equal(3, righe.Count)
        Assert.Equal("1|DM10-QuadroB|Matricola: 1234567890; AnnoMeseDenuncia: 2024-03|Numero dipendenti incongruente|12", righe(0))
        Assert.Equal("2|DM10-QuadroA|Matricola: 9876543210|Importo errato|", righe(1))
        Assert.Equal("|||Elemento non previsto|", righe(2))
        File.Delete(sLog)
    End Sub

    <Fact>
    Public Sub LogGravita_MostraLaGravitaScelta_ContinuaSeAccettato()
        Dim sLog As String = FileTemp(LogErrori)
        Dim fGrav As New TORRAVO.LogGravita
        Dim matricole As New List(Of String)
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.LogGravita)(
                Sub(f)
                    For Each r As ListViewItem In f.lvErrori.Items
                        ' SubItems(2) is the keys column, the same one Log shows.
                        matricole.Add(r.SubItems(2).Text)
                    Next
                    f.btnContinua.PerformClick()
                End Sub)
            ' With 2 only the gravita 2 error is listed, so the gravita 1 row and the row without
            ' attributes are both left out.
            fGrav.Display(sLog, 2)
        End Using
        Assert.Equal({"Matricola: 9876543210"}, matricole.ToArray())
        Assert.True(fGrav.Continua)
        File.Delete(sLog)
    End Sub

    ''' <summary>AzSenzaCC lists the positions without CSC; "continua" goes on.</summary>
    <Fact>
    Public Sub AzSenzaCC_ElencaLePosizioniSenzaCSC()
        Dim sFile As String = FileTemp(UniEMens)
        Dim fAz As New TORRAVO.AzSenzaCC
        Dim righe As New List(Of String)
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.AzSenzaCC)(
                Sub(f)
                    For Each r As ListViewItem In f.lvPosizioni.Items
                        ' r.Text holds the matricola and SubItems(1) holds the period.
                        righe.Add(r.Text & " " & r.SubItems(1).Text)
                    Next
                    f.btnContinua.PerformClick()
                End Sub)
            fAz.Display(sFile)
        End Using
        Assert.Equal({"9876543210 2024-03"}, righe.ToArray())
        Assert.True(fAz.ContinuaElaborazione)
        File.Delete(sFile)
    End Sub

    ''' <summary>
    ''' GestConn (from Utilita') writes Conn.xml; GestAmbiente.Init creates the working
    ''' folders and applies the connection parameters as the proxy.
    ''' </summary>
    <Fact>
    Public Sub GestAmbiente_Init_CreaLeCartelleEApplicaConnXml()
        Dim sBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim sConn As String = Path.Combine(sBase, "Conn.xml")
        ' Init changes WebRequest.DefaultWebProxy for the whole process, so the old value is kept
        ' here and restored in Finally.
        Dim ProxyPrima As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Dim cartelle As String() = {"Temp", "EMens_Val", "UNIEMens_Unif", "output", "backup"}
        ' Skip(1) leaves Temp in place. The other folders are removed so that finding them
        ' afterwards shows that Init created them.
        For Each sDir As String In cartelle.Skip(1)
            If Directory.Exists(Path.Combine(sBase, sDir)) Then Directory.Delete(Path.Combine(sBase, sDir), True)
        Next
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.GestConn)(
                Sub(f)
                    f.txtServer.Text = "proxy.locale"
                    f.txtPorta.Text = "3128"
                    f.btnOK.PerformClick()
                End Sub)
            Call New TORRAVO.GestConn().Display(sConn, True)
        End Using
        Try
            Dim amb As New TORRAVO.GestAmbiente
            amb.Init()
            Assert.True(amb.ComponentiInizializzati)
            amb.Dispose()
            For Each sDir As String In cartelle
                Assert.True(Directory.Exists(Path.Combine(sBase, sDir)), sDir)
            Next
            Assert.Equal(New Uri("http://proxy.locale:3128/"), CType(Net.WebRequest.DefaultWebProxy, Net.WebProxy).Address)
        Finally
            File.Delete(sConn)
            Net.WebRequest.DefaultWebProxy = ProxyPrima
        End Try
    End Sub

End Class
