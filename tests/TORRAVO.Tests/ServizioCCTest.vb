Imports System.Net.Sockets
Imports System.Reflection
Imports System.Xml
Imports Xunit

''' <summary>
''' Avvia lo stand-in CCUniEMensServer (copiato accanto ai test dal riferimento di progetto) sotto
''' mono, sulla porta dell'indirizzo predefinito di App.config, per la durata della classe di test.
''' </summary>
Public Class ServerCCFixture
    Implements IDisposable

    Private m_Server As Process

    Public Sub New()
        ' Sotto Mono il primo client SOAP sostituisce il sistema di configurazione con quello web, che
        ' legge il .config dell'eseguibile (qui xunit.console.exe.config) e non TORRAVO.Tests.dll.config.
        ' Lo si fa accadere qui una volta e si rimette l'originale (la sostituzione non si ripete).
        ' TORRAVO.exe ha il suo .config come file del dominio: nel programma non serve.
        Dim Campo As FieldInfo = GetType(Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim Originale As Object = Campo?.GetValue(Nothing)
        Try
            Dim ws As New TORRAVO.CCUniEMens.WS_UniEMensCC
        Catch
        End Try
        If Campo IsNot Nothing Then Campo.SetValue(Nothing, Originale)

        Dim Porta As Integer = New Uri(Configuration.ConfigurationManager.AppSettings("TORRAVO.CCUniEMens.WS_UniEMensCC")).Port
        Dim Exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CCUniEMensServer.exe")
        m_Server = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ " & Porta) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        m_Server.BeginOutputReadLine()
        For i As Integer = 1 To 150
            Try
                Using c As New TcpClient("127.0.0.1", Porta)
                End Using
                Exit Sub
            Catch
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New Exception("CCUniEMensServer non risponde sulla porta " & Porta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Server.HasExited Then m_Server.Kill()
        m_Server.WaitForExit()
    End Sub
End Class

Public Class ServizioCCTest
    Implements IClassFixture(Of ServerCCFixture)

    ''' <summary>La richiesta come la costruisce la fase 2: tabella Table1 con Matricola e AnnoMeseGiorno.</summary>
    Private Shared Function Richiesta(ByVal AnnoMeseGiorno As Integer, ByVal ParamArray Matricole() As String) As DataSet
        Dim tab As New DataTable
        tab.Columns.Add("Matricola", GetType(String))
        tab.Columns.Add("AnnoMeseGiorno", GetType(Integer))
        For Each m As String In Matricole
            tab.Rows.Add(m, AnnoMeseGiorno)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(tab)
        Return ds
    End Function

    <Fact>
    Public Sub Proxy_RigheSoloPerLePosizioniNote()
        Dim ws As New TORRAVO.CCUniEMens.WS_UniEMensCC
        Dim tab As DataTable = ws.CarContrAziendeHost(Richiesta(20100701, "1234567890", "9999999999", "5000123456")).Tables(0)
        Assert.Equal("PosContributiva", tab.TableName)
        Assert.Equal(2, tab.Rows.Count)
        Assert.Equal("1234567890", tab.Rows(0)("Matricola"))
        Assert.Equal("2010-07", tab.Rows(0)("AnnoMese"))
        Assert.Equal("11802", tab.Rows(0)("CSC"))
        Assert.Equal("2B3N", tab.Rows(0)("StringaCA"))
        Assert.Equal(12, tab.Rows(1)("SedeZonale"))
        ' il periodo precedente della stessa matricola
        Assert.Equal("11801", ws.CarContrAziende(Richiesta(20090301, "1234567890")).Tables(0).Rows(0)("CSC"))
        Assert.Equal(0, ws.CarContrAziende(Richiesta(20100701, "9999999999")).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub NodoCC_RispondeDalServizio()
        Assert.Null(New INPSTOOLS.CCEMENSonline_Int().CCEmens("9999999999", 20100701))
        Assert.Equal("70201", New INPSTOOLS.CCEMENSonline_Int().CCEmens("5000123456", 20100701).CSC)
        Using ext As New INPSEXTXSLT.INPSextXSLT
            Assert.Equal("<CSC>11802</CSC><CA>2B</CA><CA>3N</CA>", ext.NodoCC("1234567890", "2010-07").InnerXml)
            Assert.Equal("", ext.NodoCC("9999999999", "2010-07").InnerXml)
            ' cessazione definitiva archiviata: nessuna caratteristica
            Assert.Equal("", ext.NodoCC("7000654321", "2010-07").InnerXml)
        End Using
    End Sub

    <Fact>
    Public Sub Fase2_CarContrDalServizio_UNIEMens_CC_Completa()
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ServizioCC_Fase2")
        IO.Directory.CreateDirectory(Dir)
        Dim FileUni As String = IO.Path.Combine(Dir, "UniEMens.xml")
        Dim FileCC As String = IO.Path.Combine(Dir, "UniEMens_CC.xml")
        IO.File.WriteAllText(FileUni, "<DenunceMensili><Azienda><AnnoMeseDenuncia>2010-07</AnnoMeseDenuncia>" &
            "<PosContributiva><Matricola>1234567890</Matricola></PosContributiva>" &
            "<PosContributiva><Matricola>9999999999</Matricola></PosContributiva>" &
            "<PosContributiva><Matricola>5000123456</Matricola><CaratteristicheContributive><CSC>70201</CSC></CaratteristicheContributive></PosContributiva>" &
            "</Azienda></DenunceMensili>")
        ' CCOK (fase 2) non usa i controlli del form: lo si chiama senza costruirlo, con i campi che Display imposta.
        Dim t As Type = GetType(TORRAVO.GestUniEMens)
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
        GC.SuppressFinalize(f)
        t.GetField("m_fileValidato", Flags).SetValue(f, FileUni)
        t.GetField("m_NomefileCC", Flags).SetValue(f, FileCC)
        t.GetField("m_NomefileXSLTCC_Local", Flags).SetValue(f, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli\XSLT\UNIEMens_CC.xslt"))
        ' la matricola che l'archivio non ha resta senza CSC: la fase 2 non passa (AzSenzaCC la elenca)
        Assert.False(CBool(t.GetMethod("CCOK", Flags).Invoke(f, Nothing)))

        Dim Doc As New XmlDocument
        Doc.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CarContr\CarContr.xml"))
        Assert.Equal(1, Doc.SelectNodes("//PosContributiva").Count)
        Using ext As New INPSEXTXSLT.INPSextXSLT
            Assert.Equal("<PRE>S</PRE><CSC>11802</CSC><CA>2B</CA><CA>3N</CA><ISTAT>28110</ISTAT><SedeComp>1201</SedeComp>",
                         ext.NodoUniEMensCC("1234567890", "2010-07").InnerXml)
            Assert.Equal("", ext.NodoUniEMensCC("9999999999", "2010-07").InnerXml)
        End Using

        Doc.Load(FileCC)
        Assert.Equal("11802", Doc.SelectSingleNode("//PosContributiva[Matricola='1234567890']/CaratteristicheContributive/CSC").InnerText)
        Assert.Equal(2, Doc.SelectNodes("//PosContributiva[Matricola='1234567890']/CaratteristicheContributive/CA").Count)
        Assert.Null(Doc.SelectSingleNode("//PosContributiva[Matricola='9999999999']/CaratteristicheContributive"))
        Assert.Equal("70201", Doc.SelectSingleNode("//PosContributiva[Matricola='5000123456']/CaratteristicheContributive/CSC").InnerText)
    End Sub

End Class
