Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports System.Xml.Xsl

Public Class Utility
    Inherits System.Windows.Forms.Form

    Private Const cstFaseDistinta As Integer = 2
    Private m_bComponentiInizializzati As Boolean
    Public Function Display(ByVal bComponentiIniazializzati As Boolean) As Boolean
        m_bComponentiInizializzati = bComponentiIniazializzati

        'carico Distinta contenuto file Validato
        Me.ShowDialog()
    End Function

    Public ReadOnly Property ComponentiInizializzati() As Boolean
        Get
            Return m_bComponentiInizializzati
        End Get
    End Property
    ''' <summary>
    ''' Handler for the file-summary button. All four buttons are disabled first, so a second click
    ''' cannot start another dialog or close the form while the nested modal windows are open. They
    ''' are re-enabled at the end on every path.
    ''' </summary>
    Private Sub btnDistinta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDistinta.Click

        btnConn.Enabled = False
        btnDistinta.Enabled = False
        btnHelp.Enabled = False
        btnEsci.Enabled = False

        ' The environment is initialised here only if the caller passed False to Display. The
        ' result is stored in the field, so later clicks, including the help button, skip
        ' GestAmbiente once it has succeeded.
        If Me.m_bComponentiInizializzati = False Then
            Dim m_Ambiente As New GestAmbiente
            m_Ambiente.Init()
            Me.m_bComponentiInizializzati = m_Ambiente.ComponentiInizializzati
            m_Ambiente.Dispose()
        End If

        ' If GestAmbiente still reports failure, nothing else happens: no file dialog appears and
        ' the buttons are simply re-enabled.
        If Me.m_bComponentiInizializzati Then
            '-- mostra dialog per scelta file da analizzare (scelta cartella)
            Dim m_SceltaFile As New SceltaFile
            m_SceltaFile.ShowDialog()

            'visualizza i documenti processati con successo (in questa sessione)
            If Not m_SceltaFile.FileScelto Is Nothing Then
                ' A Nothing or blank choice (for example the user cancelled SceltaFile) skips the
                ' summary entirely.
                If m_SceltaFile.FileScelto.Trim <> "" Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    lblCaricamento.Visible = True
                    ' The label is shown and the form repainted before MostraDistinta runs on the
                    ' UI thread, because without the explicit Refresh the message would not be
                    ' drawn until the work had finished.
                    Me.Refresh()
                    Me.MostraDistinta(m_SceltaFile.FileScelto)
                End If
                If Not m_SceltaFile Is Nothing Then
                    m_SceltaFile.Dispose()
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Refresh()
            End If
            If Not m_SceltaFile Is Nothing Then
                m_SceltaFile.Dispose()
            End If
        End If

            lblCaricamento.Visible = False
            btnConn.Enabled = True
            btnDistinta.Enabled = True
            btnHelp.Enabled = True
            btnEsci.Enabled = True
    End Sub
    ''' <summary>
    ''' Checks that the chosen file exists and passes the Security checks, then shows its summary in
    ''' a Log window. Every outcome is reported to the user through a message box or the Log window
    ''' rather than to the caller.
    ''' </summary>
    Private Function MostraDistinta(ByVal m_nomefile As String) As Boolean

        Dim m_SecurityOK As Boolean
        Dim Security As New Security
        Dim dirBase As String
        Dim m_dirTemp As String

        MostraDistinta = False
        ' The Temp folder sits under the application base directory, next to the executable, not
        ' next to the chosen file.

        ' Caricamento foglio di stile
        dirBase = AppDomain.CurrentDomain.BaseDirectory

        'preparazione
        m_dirTemp = Path.Combine(dirBase, "Temp")
        m_SecurityOK = File.Exists(m_nomefile)

        ' carica file appena certificato se presente
        If m_SecurityOK = True Then
            ' cancella file xml decodificato se non a seguito di una corretta
            ' verifica della firma
            Dim fileXMLDecodificato As String
            ' The decoded XML path uses only the chosen file's name without extension, so
            ' D:\Invii\Gennaio.emens maps to <base>\Temp\Gennaio.xml. Two inputs with the same
            ' name in different folders therefore share one Temp file.
            fileXMLDecodificato = Path.Combine(m_dirTemp, Path.GetFileNameWithoutExtension(m_nomefile) & ".xml")
            Try
                If File.Exists(fileXMLDecodificato) Then
                    ' Removing any earlier copy first means a file left over from a previous run
                    ' can never be shown for an input whose signature check fails. A failed delete
                    ' is ignored.
                    File.Delete(fileXMLDecodificato)
                End If
            Catch
                Err.Clear()
            End Try

            'carica Distinta contenuto file Validato
            Try
                ' verifica che lo schema sia stato firmato dall'LANDERIO
                m_SecurityOK = Security.EMensCertificato(m_nomefile)
                If m_SecurityOK Then
                    ' EMensXMLData runs only after EMensCertificato returns True. Both are given
                    ' the chosen file, and EMensXMLData also gets the Temp folder, whose file the
                    ' Log window then reads.
                    m_SecurityOK = Security.EMensXMLData(m_nomefile, m_dirTemp)
                End If
                If m_SecurityOK Then
                    Dim m_Log As New Log
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    m_Log.Text = "LANDERIO - UniEMens        Distinta del contenuto del file " & m_nomefile
                    ' cstFaseDistinta tells Log which phase's layout to use. The original file
                    ' name is passed as well, for display alongside the decoded data.
                    m_Log.Display(fileXMLDecodificato, cstFaseDistinta, m_nomefile)
                    If Not m_Log Is Nothing Then
                        m_Log.Dispose()
                    End If
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Else
                    MsgBox("File non prodotto con il software di controllo dell'LANDERIO ", MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                m_SecurityOK = False
                ' Inside a Catch block the VB Err object is filled from the caught exception, so
                ' these fields describe ex.
                MsgBox("SecurityOK: Err.Number: " & Err.Number & " Err.Description: " & Err.Description & _
                   " Err.Source : " & Err.Source & " Err.HelpFile : " & Err.HelpFile, _
                   MsgBoxStyle.Critical)
            Finally

            End Try
        Else
            MsgBox("File non trovato", MsgBoxStyle.Critical)
        End If
    End Function
    ''' <summary>
    ''' Handler for the connection button. It uses the same disable and re-enable pattern as the
    ''' summary button, around a single modal GestConn dialog.
    ''' </summary>
    Private Sub btnConn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConn.Click

        btnConn.Enabled = False
        btnDistinta.Enabled = False
        btnHelp.Enabled = False
        btnEsci.Enabled = False

        ImpostaParametriConnessione()

        btnConn.Enabled = True
        btnDistinta.Enabled = True
        btnHelp.Enabled = True
        btnEsci.Enabled = True

    End Sub
    ''' <summary>
    ''' Shows GestConn on Conn.xml in the base directory, then reads back the saved values. The
    ''' password comes from the dialog object, while the other values come from the file.
    ''' </summary>
    Private Function ImpostaParametriConnessione() As Boolean

        Dim dirBase As String
        Dim m_fileConn As String
        Dim db_Server As String
        Dim db_User As String
        Dim db_Dominio As String
        Dim db_Porta As String
        Dim db_Password As String


        dirBase = AppDomain.CurrentDomain.BaseDirectory
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        db_User = ""
        db_Dominio = ""
        db_Server = ""
        db_Porta = ""
        db_Password = ""
        m_fileConn = Path.Combine(dirBase, "Conn.xml")

        Dim GestConn As GestConn
        GestConn = New GestConn()
        ' Display is modal, so Continua and the file are read only after the user has closed
        ' GestConn.
        GestConn.Display(m_fileConn, True)
        If Not GestConn Is Nothing Then
            If GestConn.Continua = True Then
                If File.Exists(m_fileConn) = True Then
                    'lettura file di configurazione
                    db_Password = GestConn.Password
                    Dim m_xmdDocument As New XPathDocument(m_fileConn)
                    Dim m_xPathnav As XPathNavigator
                    Dim xpathExp As XPathExpression
                    Dim m_xPathitr As XPathNodeIterator

                    m_xPathnav = m_xmdDocument.CreateNavigator
                    'query per XML
                    xpathExp = m_xPathnav.Compile("/Connessione")
                    m_xPathitr = m_xPathnav.Select(xpathExp)

                    ' Only the first /Connessione element is read. If the root has another name,
                    ' the count is zero and every field stays empty.
                    If m_xPathitr.Count > 0 Then
                        With m_xPathitr
                            .MoveNext()
                            .Current.MoveToFirstChild()
                            ' The first child's value is taken as the user whatever its element
                            ' name. A later Utente element overwrites it, and names that match no
                            ' Case are skipped.
                            db_User = .Current.Value
                            Do While .Current.MoveToNext
                                Select Case .Current.Name
                                    Case "Utente"
                                        db_User = .Current.Value
                                    Case "Dominio"
                                        db_Dominio = .Current.Value
                                    Case "NomeServer"
                                        db_Server = .Current.Value
                                    Case "NumeroPorta"
                                        db_Porta = .Current.Value
                                End Select
                            Loop
                        End With
                    End If
                End If
            End If
        End If
        If Not GestConn Is Nothing Then
            GestConn.Dispose()
        End If

        ' Returns False only when all five values are empty. For example, a cancelled dialog with
        ' no password yields False, while a file holding only NomeServer yields True.
        If db_User = "" And db_Password = "" And db_Dominio = "" And db_Server = "" And db_Porta = "" Then
            Return False
        Else
            Return True
        End If

    End Function
    Private Sub btnEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        ' Disposing the form destroys its window, which ends the ShowDialog call made in Display.
        MyClass.Dispose()
    End Sub


    Private Sub btnFlat_XML_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        
    End Sub
    Public Function FormParent() As Object
        Return Me
    End Function

    Private Sub btnUEMens_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same lazy GestAmbiente initialisation as the summary button. The help window is opened only
    ''' once the components are ready.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        btnConn.Enabled = False
        btnDistinta.Enabled = False
        btnHelp.Enabled = False
        btnEsci.Enabled = False

        If Me.m_bComponentiInizializzati = False Then
            Dim m_Ambiente As New GestAmbiente
            m_Ambiente.Init()
            Me.m_bComponentiInizializzati = m_Ambiente.ComponentiInizializzati
            m_Ambiente.Dispose()
        End If

        If Me.m_bComponentiInizializzati Then
            '-- mostra dialog per scelta file da analizzare (scelta cartella)
            Dim m_Errori As New HelpErrori
            m_Errori.Display()
            If Not m_Errori Is Nothing Then
                m_Errori.Dispose()
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Refresh()
        End If

        lblCaricamento.Visible = False
        btnConn.Enabled = True
        btnDistinta.Enabled = True
        btnHelp.Enabled = True
        btnEsci.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the buttons centred horizontally and stacked whenever the form is resized. CInt rounds
    ''' halves to even, so a form Width of 574 with btnConn.Width 273 gives Left = 150 (from 150.5).
    ''' </summary>
    Private Sub Utility_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        btnConn.Left = CInt((Me.Width - btnConn.Width) / 2)
        btnDistinta.Left = btnConn.Left
        btnHelp.Left = btnDistinta.Left
        btnEsci.Left = CInt((Me.Width - btnEsci.Width) / 2)

        ' With the designer values (btnConn at Top 16, Height 31) this gives btnDistinta.Top 57
        ' and btnHelp.Top 98. btnEsci is placed from btnDistinta: 57 + 31 + 80 = 168.
        btnDistinta.Top = btnConn.Top + btnConn.Height + 10
        btnHelp.Top = btnDistinta.Top + btnDistinta.Height + 10
        btnEsci.Top = btnDistinta.Top + btnDistinta.Height + 80

        lblCaricamento.Left = CInt((Me.Width - lblCaricamento.Width) / 2)
        ' The loading label is placed at the same height as btnDistinta, so while it is visible it
        ' sits over that button.
        lblCaricamento.Top = btnDistinta.Top
    End Sub
End Class
