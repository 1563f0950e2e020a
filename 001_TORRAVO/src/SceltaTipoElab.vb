Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports INPSZip
Imports INPSTOOLS

''' <summary>
''' Dialog that takes a file path, classifies the file (compressed .INPS package, flat DM file, or
''' XML whose root is DenunceMensili or DenunceRetributiveMensili) and accepts it only if it suits
''' the step passed to Display; callers read FileScelto and TipoFile afterwards.
''' </summary>
Public Class SceltaTipoElab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the accepted file; every refusal clears it to empty, so FileScelto is empty after a
    ''' rejected selection.
    ''' </summary>
    Private m_NomeFile As String = ""
    Private m_bScegliCartella As Boolean
    ''' <summary>
    ''' Step passed to Display; it decides which file kind is asked for and which detected kinds are
    ''' refused.
    ''' </summary>
    Private m_TipoElab As String
    ''' <summary>
    ''' Detected kind: "EMZIP", "DM", "UNI" or "EM"; it is not reset between attempts, except that
    ''' an XML file whose root matches neither expected name clears it.
    ''' </summary>
    Private m_TipoFile As String = ""
    Private m_NomeFileEMens As String
    Private m_NomeFileDM10 As String
    ''' <summary>
    ''' Result returned by Display; btnOK_Click sets it from the classification and Display reads it
    ''' once the modal dialog closes.
    ''' </summary>
    Private m_bContinua As Boolean = False

    Public ReadOnly Property FileScelto() As String
        Get
            Return m_NomeFile
        End Get
    End Property

    Public ReadOnly Property TipoFile() As String
        Get
            Return m_TipoFile
        End Get
    End Property

    ''' <summary>
    ''' Runs the dialog modally; the step names the file already in hand, so "EMENS" and "EMENSZIP"
    ''' ask for a DM10 file, "DM10" asks for an EMens file, and any other value leaves the button
    ''' caption unchanged.
    ''' </summary>
    Public Function Display(ByVal tipoElab As String, Optional ByVal NomeFileEMens As String = "", Optional ByVal NomeFileDM10 As String = "") As Boolean
        Try
            m_bContinua = False
            m_TipoElab = tipoElab
            m_NomeFileEMens = NomeFileEMens
            m_NomeFileDM10 = NomeFileDM10
            Select Case m_TipoElab
                Case "EMENS", "EMENSZIP"
                    cmdSfoglia.Text = "Scelta File DM10"
                Case "DM10"
                    cmdSfoglia.Text = "Scelta File EMENS"
            End Select
            Me.ShowDialog()
        Catch ex As Exception
            m_bContinua = False
            ' Rethrows with the same error number, prefixing the source so the failing entry point
            ' shows in the caller's error.
            Err.Raise(Err.Number, "Display-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
        Return m_bContinua
    End Function

    ''' <summary>
    ''' Classifies m_NomeFile and checks it against m_TipoElab; on acceptance it disposes the form,
    ''' which ends ShowDialog in Display, and on refusal it shows the reason in pnlFineElab and
    ''' keeps the dialog open for another choice.
    ''' </summary>
    Private Function ScegliTipoElaborazione() As Boolean
        Dim xmlDoc As XPathDocument = Nothing
        Dim xNavCtrlFile As XPathNavigator
        Dim exprCtrlFile As XPathExpression
        Dim NdCtrlFile As XPathNodeIterator
        Dim msgErr As String = ""
        Dim bEMens As Boolean = False
        Dim bDATEN As Boolean = False
        Dim bURNUN As Boolean = False
        Dim bDM As Boolean = False
        Dim bDM10 As Boolean = False
        Dim bEMZIP As Boolean = False
        ' Acceptance flag, cleared by every refusal branch; its final value becomes m_bContinua
        ' and the return value.
        Dim bDA As Boolean = True
        Dim sEstensione As String = ""


        ' Classification starts from the extension: ".INPS" in any letter case is taken as a
        ' compressed signed package without opening it.
        sEstensione = Path.GetExtension(m_NomeFile)
        Select Case sEstensione.ToUpper
            Case ".INPS"
                bEMZIP = True
                m_TipoFile = "EMZIP"
            Case Else
                Try
                    Dim xmlSettings As New XmlReaderSettings
                    ' DTDs are skipped and no external resource is resolved, so parsing reads only
                    ' the file itself.
                    xmlSettings.DtdProcessing = DtdProcessing.Ignore
                    xmlSettings.XmlResolver = Nothing
                    Using rdr As XmlReader = XmlReader.Create(m_NomeFile, xmlSettings)
                        xmlDoc = New XPathDocument(rdr)
                    End Using
                Catch exErrXML As Exception
                    'il file non è riconducibile nè ad un  IyEMens ne ad un file xml DM!!!
                    msgErr = Err.Description.Trim
                    ' A file that does not parse as XML is treated as a flat DM file unless its
                    ' extension is .XML, in which case it is refused with the parser message; e.g.
                    ' "maggio.txt" becomes "DM", while "maggio.xml" with a syntax error is
                    ' refused.
                    If sEstensione.ToUpper <> ".XML" Then
                        bDM = True
                        m_TipoFile = "DM"
                        bDA = True
                    Else
                        bDA = False
                        m_NomeFile = ""
                        lblMsgErr.Text = "Non è stato possibile determinare la tipologia del file: "
                        lblMsgErr.Text &= msgErr
                        pnlFineElab.Visible = True
                    End If
                End Try
        End Select
        
        'a questo punto sono certo che il file è un file xml . Effettuo i controlli
        'preliminari al tipo di file selezionato in base al tipo di elaborazione scelta
        If bDA Then
            Try
                ' Only a parsed XML document has a navigator; for packages and flat files xmlDoc
                ' is Nothing.
                If Not (bEMZIP Or bDM) Then
                    xNavCtrlFile = xmlDoc.CreateNavigator()
                    ' Relative to the document root this matches the root element, so the test is
                    ' whether the file's top element carries this name.
                    exprCtrlFile = xNavCtrlFile.Compile("DenunceMensili")
                    NdCtrlFile = xNavCtrlFile.Select(exprCtrlFile)
                    If NdCtrlFile.Count > 0 Then
                        bDATEN = True
                        m_TipoFile = "UNI"
                    End If
                    ' Checked independently of the first test; a root element can match only one
                    ' of the two names.
                    exprCtrlFile = xNavCtrlFile.Compile("DenunceRetributiveMensili")
                    NdCtrlFile = xNavCtrlFile.Select(exprCtrlFile)
                    If NdCtrlFile.Count > 0 Then
                        bEMens = True
                        m_TipoFile = "EM"
                    End If
                    If Not (bDATEN Or bEMens) Then
                        bDA = False
                        m_NomeFile = ""
                        m_TipoFile = ""
                        msgErr = "Non è stato possibile determinare la tipologia del file"
                    End If
                End If
                ' In both steps the first true case wins, so the order of the Case lines sets the
                ' priority between flags.
                Select Case m_TipoElab
                    Case "EMENS", "EMENSZIP"
                        Select Case True
                            Case bDM
                                ' A flat file is accepted only when FileDM10 confirms it; Dispose
                                ' closes the dialog before the method returns True.
                                Dim oFlat As New IXSAREN.cFlat_XML
                                Dim bRis As Boolean
                                With oFlat
                                    bRis = .FileDM10(m_NomeFile)
                                End With
                                If bRis Then
                                    m_bContinua = True
                                    'DM10 corretto
                                    Me.Dispose()
                                Else
                                    bDA = False
                                    m_NomeFile = ""
                                    msgErr = "Non è stato possibile determinare la tipologia del file"
                                End If
                            ' Under Select Case True, "Case bEMens, bEMZIP" matches when either
                            ' flag is set.
                            Case bEMens, bEMZIP
                                bDA = False
                                msgErr = " Attenzione: " & vbCrLf
                                msgErr &= "questa fase prevede l'elaborazione di un file DM10 mentre il file selezionato è un file EMens." & vbCrLf
                                msgErr &= "Procedere con la  selezione di un file DM10. "
                                m_NomeFile = ""
                            Case bDATEN
                                bDA = False
                                msgErr = " Attenzione: " & vbCrLf
                                msgErr &= "questa fase prevede l'elaborazione di un file DM10 mentre il file selezionato è un file UNIEMens. " & vbCrLf
                                msgErr &= "Procedere con la  selezione di un file DM10. " & vbCrLf
                                m_NomeFile = ""
                        End Select
                    Case "DM10"
                        Select Case True
                            ' In the DM10 step both XML EMens files and .INPS packages are
                            ' accepted directly, with no further content check.
                            Case bEMens
                                m_bContinua = True
                                Me.Dispose()
                            Case bEMZIP
                                m_bContinua = True
                                Me.Dispose()
                            Case bDM
                                bDA = False
                                msgErr = " Attenzione: " & vbCrLf
                                msgErr &= "questa fase prevede l'elaborazione di un file EMens. " & vbCrLf
                                msgErr &= "Procedere con la  selezione di un file EMens. "
                                m_NomeFile = ""
                            Case bDATEN
                                bDA = False
                                msgErr = " Attenzione: " & vbCrLf
                                msgErr &= "questa fase prevede l'elaborazione di un file EMens mentre il file selezionato è file UNIEMens. " & vbCrLf
                                msgErr &= "Procedere con la  selezione di un file EMens. "
                                m_NomeFile = ""
                        End Select
                End Select
                ' An XML file whose root matches neither name is refused above, so it reaches here
                ' with bDA False and its message shown.
                If msgErr <> "" Then
                    lblMsgErr.Text = msgErr
                    lblMsgErr.ForeColor = Color.Red
                    pnlFineElab.Visible = True
                End If
                m_bContinua = bDA
                Return m_bContinua
            Catch exPre As Exception
                msgErr = Err.Description
                lblMsgErr.Text = msgErr
                pnlFineElab.Visible = True
                m_bContinua = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Fills the path box from a file picker; Ritorno is disabled while the picker is open and
    ''' re-enabled afterwards even if it throws. The filter shows every file in all steps; only its
    ''' label text differs.
    ''' </summary>
    Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
        btnEsci.Enabled = False
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Apertura file UniEMens aggregato da elaborare "
        ' Browsing starts in the application's folder each time.
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        Select Case m_TipoElab
            Case ""
                OpenFileDialog1.Filter = "Tutti i files (*.xml)|*.*"
            Case "EMENS"
                OpenFileDialog1.Filter = "Tutti i files (*.xml)|*.*"
            Case "DM10"
                OpenFileDialog1.Filter = "Tutti i files (*.xml)|*.*"
            Case "EMENSZIP"
                OpenFileDialog1.Filter = "Tutti i files (*.*)|*.*"
            Case Else
                OpenFileDialog1.Filter = "Tutti i files (*.xml)|*.*"
        End Select
        Try
            OpenFileDialog1.ShowDialog()
            txtNomeFile.Text = OpenFileDialog1.FileName

        Catch ex As Exception
            txtNomeFile.Text = ""
            btnEsci.Enabled = True
        End Try
        btnEsci.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the dialog without classifying; Display then returns whatever m_bContinua holds at
    ''' that moment.
    ''' </summary>
    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Checks that a path was typed and exists, then classifies it; empty or missing paths are
    ''' reported and leave m_bContinua unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bAccettato As Boolean = False
        Try
            If Trim(txtNomeFile.Text) <> "" Then
                If File.Exists(txtNomeFile.Text) Then
                    ' m_NomeFile is set only here, before classification, which may clear it again
                    ' on refusal.
                    m_NomeFile = txtNomeFile.Text
                    bAccettato = True
                Else
                    MsgBox("File non trovato ", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                MsgBox("Scegliere il file da elaborare ", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If bAccettato Then
                bAccettato = ScegliTipoElaborazione()
            End If
            ' Stores the classification result so Display can return it after the form is
            ' disposed.
            m_bContinua = bAccettato
        Catch ex As Exception
            m_bContinua = False
            MsgBox(Err.Description, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
