Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Xml
Imports Xunit

''' <summary>
''' Starts the CCUniEMensServer stand-in (copied next to the tests by the project reference) under
''' mono on a free port, points the service settings at it, and fails unless it is listening.
''' </summary>
Public Class ServerCCFixture
    Implements IDisposable

    Private m_Server As Process

    Public Sub New()
        ' Under Mono the first SOAP client replaces the configuration system with the web one, which
        ' reads the executable's .config (here xunit.console.exe.config), not TORRAVO.Tests.dll.config.
        ' It is made to happen here once (the replacement is not repeated); below, a client
        ' configuration system takes its place again. TORRAVO.exe has its .config as the domain's
        ' file: the program does not need this.
        Try
            Dim ws As New TORRAVO.CCUniEMens.WS_UniEMensCC
        Catch
        End Try

        Dim Libera As New TcpListener(IPAddress.Loopback, 0)
        Libera.Start()
        Dim Porta As Integer = CType(Libera.LocalEndpoint, IPEndPoint).Port
        Libera.Stop()

        ' The port goes into the tests' .config, which a new configuration system then reads (Mono
        ' keeps the settings it has read, and builds a new copy of them at each request).
        Dim Config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenMappedExeConfiguration(
            New System.Configuration.ExeConfigurationFileMap With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile},
            System.Configuration.ConfigurationUserLevel.None)
        For Each Chiave As String In {"TORRAVO.CCUniEMens.WS_UniEMensCC", "INPSTOOLS.CCEMENSonline", "INPSTOOLS.CCEMENSonline_Int"}
            Dim Voce As System.Configuration.KeyValueConfigurationElement = Config.AppSettings.Settings(Chiave)
            Voce.Value = New UriBuilder(Voce.Value) With {.Port = Porta}.Uri.ToString()
        Next
        Config.Save()
        Dim Sistema As Type = GetType(System.Configuration.ConfigurationManager).Assembly.GetType("System.Configuration.ClientConfigurationSystem")
        GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Activator.CreateInstance(Sistema, True))

        Dim Exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CCUniEMensServer.exe")
        Dim InAscolto As New Threading.ManualResetEvent(False)
        m_Server = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ " & Porta) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler m_Server.OutputDataReceived,
            Sub(s, e)
                If e.Data IsNot Nothing AndAlso e.Data.EndsWith(":" & Porta & "/") Then InAscolto.Set()
            End Sub
        m_Server.BeginOutputReadLine()
        If Not InAscolto.WaitOne(15000) Then
            Dispose()
            Throw New Exception("CCUniEMensServer non in ascolto sulla porta " & Porta)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Server.HasExited Then m_Server.Kill()
        m_Server.WaitForExit()
    End Sub
End Class

Public Class ServizioCCTest
    Implements IClassFixture(Of ServerCCFixture)

    <Fact>
    Public Sub NodoCC_RispondeDalServizio()
        Using ext As New INPSEXTXSLT.INPSextXSLT
            Assert.Equal("<CSC>11802</CSC><CA>2B</CA><CA>3N</CA>", ext.NodoCC("1234567890", "2010-07").InnerXml)
            Assert.Equal("", ext.NodoCC("9999999999", "2010-07").InnerXml)
            ' archived definitive cessation: no characteristics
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
        ' CCOK (phase 2) does not use the form's controls: it is called without building the form, with the fields Display sets.
        Dim t As Type = GetType(TORRAVO.GestUniEMens)
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
        GC.SuppressFinalize(f)
        t.GetField("m_fileValidato", Flags).SetValue(f, FileUni)
        t.GetField("m_NomefileCC", Flags).SetValue(f, FileCC)
        t.GetField("m_NomefileXSLTCC_Local", Flags).SetValue(f, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli\XSLT\UNIEMens_CC.xslt"))
        ' the number the archive lacks stays without CSC: phase 2 does not pass (AzSenzaCC lists it)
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
