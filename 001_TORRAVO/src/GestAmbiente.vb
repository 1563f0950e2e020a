Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Xml.XPath

''' <summary>
''' Prepares the working environment under the program folder before each processing run:
''' creates the folders the rest of the code uses without creating them (Temp, EMens_Val, UNIEMens_Unif,
''' output, backup), checks that the Controlli tree is present and, if Conn.xml exists (written by
''' GestConn), sets the network proxy with its parameters. The password is not saved in the file:
''' when the file names a Utente, GestConn asks for it, shown outside utility mode.
''' ComponentiInizializzati is True only if everything succeeded.
''' </summary>
Public Class GestAmbiente
    Implements IDisposable

    Private m_bComponentiInizializzati As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Init()
        Dim sDirBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim sDirControlli As String

        m_bComponentiInizializzati = False
        Try
            'working folders
            For Each sCartella As String In New String() {"Temp", "EMens_Val", "UNIEMens_Unif", "output", "backup"}
                If Not Directory.Exists(Path.Combine(sDirBase, sCartella)) Then
                    Directory.CreateDirectory(Path.Combine(sDirBase, sCartella))
                End If
            Next

            'check archives
            sDirControlli = Path.Combine(sDirBase, "Controlli")
            If Not (Directory.Exists(Path.Combine(sDirControlli, "XSD")) _
                    AndAlso Directory.Exists(Path.Combine(sDirControlli, "XSLT")) _
                    AndAlso Directory.Exists(Path.Combine(sDirControlli, "XML")) _
                    AndAlso File.Exists(Path.Combine(sDirControlli, "Index.xml"))) Then
                MsgBox("Archivi di controllo non presenti o incompleti nella cartella " & sDirControlli, MsgBoxStyle.Critical)
                Exit Sub
            End If

            'connection parameters
            ImpostaProxy(Path.Combine(sDirBase, "Conn.xml"))

            m_bComponentiInizializzati = True
        Catch ex As Exception
            m_bComponentiInizializzati = False
            MsgBox("Impossibile preparare l'ambiente di lavoro: " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public ReadOnly Property ComponentiInizializzati() As Boolean
        Get
            Return m_bComponentiInizializzati
        End Get
    End Property

    ''' <summary>
    ''' With Conn.xml present, sets WebRequest.DefaultWebProxy (also used by the client of the
    ''' contribution characteristics service) to NomeServer:NumeroPorta, with the credentials
    ''' Utente/Dominio and the password asked by GestConn. If in GestConn the user chooses the
    ''' direct connection, the file is deleted and the proxy is not set.
    ''' </summary>
    Private Sub ImpostaProxy(ByVal sFileConn As String)
        Dim sUtente As String = ""
        Dim sDominio As String = ""
        Dim sServer As String = ""
        Dim sPorta As String = ""
        Dim sPassword As String = ""
        Dim bCredenziali As Boolean = False

        If Not File.Exists(sFileConn) Then Exit Sub

        LeggiConn(sFileConn, sUtente, sDominio, sServer, sPorta)

        If sUtente <> "" Then
            Dim fConn As New GestConn
            fConn.Display(sFileConn)
            If fConn.Continua Then
                sPassword = fConn.Password
                bCredenziali = True
            End If
            fConn.Dispose()

            If Not File.Exists(sFileConn) Then Exit Sub
            LeggiConn(sFileConn, sUtente, sDominio, sServer, sPorta)
        End If

        If sServer <> "" Then
            Dim Proxy As WebProxy
            If sPorta <> "" Then
                Proxy = New WebProxy(sServer, CInt(sPorta))
            Else
                Proxy = New WebProxy(sServer)
            End If
            If bCredenziali AndAlso sUtente <> "" Then
                Proxy.Credentials = New NetworkCredential(sUtente, sPassword, sDominio)
            End If
            WebRequest.DefaultWebProxy = Proxy
        End If
    End Sub

    ''' <summary>
    ''' Reads the children of /Connessione as GestConn.SalvaFile writes them.
    ''' </summary>
    Private Sub LeggiConn(ByVal sFileConn As String, ByRef sUtente As String, ByRef sDominio As String, ByRef sServer As String, ByRef sPorta As String)
        Dim NavDoc As XPathNavigator = New XPathDocument(sFileConn).CreateNavigator

        sUtente = "" : sDominio = "" : sServer = "" : sPorta = ""
        For Each Nodo As XPathNavigator In NavDoc.Select("/Connessione/*")
            Select Case Nodo.Name
                Case "Utente"
                    sUtente = Nodo.Value.Trim
                Case "Dominio"
                    sDominio = Nodo.Value.Trim
                Case "NomeServer"
                    sServer = Nodo.Value.Trim
                Case "NumeroPorta"
                    sPorta = Nodo.Value.Trim
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
