Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Xml.XPath

''' <summary>
''' Prepara l'ambiente di lavoro sotto la cartella del programma prima di ogni elaborazione:
''' crea le cartelle che il resto del codice usa senza crearle (Temp, EMens_Val, UNIEMens_Unif,
''' output, backup), verifica che l'albero Controlli sia presente e, se esiste Conn.xml (scritto da
''' GestConn), imposta il proxy di rete con i suoi parametri. La password non e' salvata nel file:
''' quando il file indica un Utente la chiede GestConn, mostrato fuori dal modo utility.
''' ComponentiInizializzati vale True solo se tutto e' riuscito.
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
            'cartelle di lavoro
            For Each sCartella As String In New String() {"Temp", "EMens_Val", "UNIEMens_Unif", "output", "backup"}
                If Not Directory.Exists(Path.Combine(sDirBase, sCartella)) Then
                    Directory.CreateDirectory(Path.Combine(sDirBase, sCartella))
                End If
            Next

            'archivi di controllo
            sDirControlli = Path.Combine(sDirBase, "Controlli")
            If Not (Directory.Exists(Path.Combine(sDirControlli, "XSD")) _
                    AndAlso Directory.Exists(Path.Combine(sDirControlli, "XSLT")) _
                    AndAlso Directory.Exists(Path.Combine(sDirControlli, "XML")) _
                    AndAlso File.Exists(Path.Combine(sDirControlli, "Index.xml"))) Then
                MsgBox("Archivi di controllo non presenti o incompleti nella cartella " & sDirControlli, MsgBoxStyle.Critical)
                Exit Sub
            End If

            'parametri di collegamento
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
    ''' Con Conn.xml presente imposta WebRequest.DefaultWebProxy (usato anche dal client del servizio
    ''' delle caratteristiche contributive) su NomeServer:NumeroPorta, con le credenziali
    ''' Utente/Dominio e la password chiesta da GestConn. Se in GestConn l'utente sceglie il
    ''' collegamento diretto il file viene cancellato e il proxy non e' impostato.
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
    ''' Legge i figli di /Connessione come li scrive GestConn.SalvaFile.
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
