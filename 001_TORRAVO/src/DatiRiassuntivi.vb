Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports System.IO
Imports System.Data.SqlClient
Imports IXSAREN
Imports PkgXML
Imports System.ComponentModel
Imports TORRAVO.UniEMens
Imports INPSZip
Imports INPSTOOLS

''' <summary>
''' Form driven entirely through Display. It loads the source file, fills the header boxes and
''' totals, then runs modally. Conferma validates the boxes, writes them back into the same loaded
''' XmlDocument, saves it under UNIEMens_Unif and hands the saved file to GestUniEMens.
''' </summary>
Public Class DatiRiassuntivi

    ''' <summary>
    ''' Output path, built by ControlliOK from the name box. BtnOK_Click saves there only after
    ''' ControlliOK has set it during the same click.
    ''' </summary>
    Private m_NomeFileUniEMens As String
    Private m_NomeFileSorgente As String
    ''' <summary>
    ''' Source document, loaded once by EffettuaBinding. CompilaXML edits it in place through
    ''' m_NodoDatiMittente, so both must refer to the same loaded document.
    ''' </summary>
    Private m_XDomUNIEmens As XmlDocument
    Private m_NodoDatiMittente As XmlNode

    ''' <summary>
    ''' Header values as read from the file. Of these, only m_SedeINPS is read again, by CompilaXML,
    ''' to decide whether the office code changed.
    ''' </summary>
    Private m_CFMitt As String
    Private m_CFPersMitt As String
    Private m_CFSH As String
    Private m_RagSoc As String
    Private m_SedeINPS As String
    Private m_Tipo As String

    ''' <summary>
    ''' Paths of the two files, beside the executable, that remember the software-house tax code.
    ''' Display reads the Mens file first and the Acq file only when the Mens file is absent.
    ''' SalvaFileCFSftr writes one of them, depending on m_bPresenteEMens.
    ''' </summary>
    Private m_FileCFSftrEMens As String = ""
    Private m_FileCFSftrAcq As String = ""
    Private m_CFSoftwareHouse As String = ""

    ''' <summary>
    ''' btnVis_Click passes cstFaseDistinta to Log.Display.
    ''' </summary>
    Private Const cstFaseValidazione As Integer = 1
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3

    ''' <summary>
    ''' True when Display received a non-empty fEMens. It decides whether the software-house code is
    ''' taken from the file and which stored-code file is written.
    ''' </summary>
    Private m_bPresenteEMens As Boolean

    ''' <summary>
    ''' Returns False at once, without showing the form, when the source file does not exist.
    ''' Otherwise it returns the result of EffettuaBinding, which only comes back after the modal
    ''' form closes. The name box gets UNI plus fEMens when that is given, else UNI plus fDM10; for
    ''' example, fDM10 0124 with no fEMens proposes UNI0124.
    ''' </summary>
    Public Function Display(ByVal NomeFile As String, Optional ByVal fDM10 As String = "", Optional ByVal fEMens As String = "") As Boolean

        Dim cartellaCorrente As String
        Dim NomeFileCFSftr As String

        'Inizializzazioni
        cartellaCorrente = System.AppDomain.CurrentDomain.BaseDirectory
        NomeFileCFSftr = ""

        Cursor.Current = Cursors.Default

        Try

            If fEMens <> "" Then
                m_bPresenteEMens = True
                txtNomeFile.Text = "UNI" & fEMens
            Else
                m_bPresenteEMens = False
                txtNomeFile.Text = "UNI" & fDM10
            End If

            ' Kept so that EffettuaBinding can load it and btnVis_Click can show its listing.
            m_NomeFileSorgente = NomeFile
            m_FileCFSftrEMens = Path.Combine(cartellaCorrente, "CFSftrMens.xml")
            m_FileCFSftrAcq = Path.Combine(cartellaCorrente, "CFSftrAcq.xml")
            ' The Mens file wins when both exist. With neither, m_CFSoftwareHouse stays empty and
            ' the box can only be filled from the source file.
            If File.Exists(m_FileCFSftrEMens) Then
                NomeFileCFSftr = m_FileCFSftrEMens
            Else
                If File.Exists(m_FileCFSftrAcq) Then
                    NomeFileCFSftr = m_FileCFSftrAcq
                End If
            End If

            If NomeFileCFSftr <> "" Then
                ' Instantiate XPathDocument with XML file.
                Dim XPathDoc As New XPathDocument(NomeFileCFSftr)

                ' Create XPathNagivator with XPathDocument to run query on XML file.
                Dim Navigator As XPathNavigator = XPathDoc.CreateNavigator
                ' Initialize XPathExpression for Select XPath query.
                Dim XPathExpr As XPathExpression = Navigator.Compile("//CF")
                '' Initialize XPathIterator.
                Dim XPathIter As XPathNodeIterator = Navigator.Select(XPathExpr)
                ' The stored value is taken only when the //CF query matched at least one node;
                ' otherwise the remembered code stays empty.
                If XPathIter.Count > 0 Then
                    m_CFSoftwareHouse = XPathIter.Current.Value
                End If
            End If

            If File.Exists(m_NomeFileSorgente) Then

                Return EffettuaBinding()

            Else
                Return False
            End If

        Catch ex As Exception
            ' On any failure the message goes to lblMsgInit and Conferma is hidden, so the
            ' reopened form only allows Uscita. The form is hidden first because ShowDialog cannot
            ' be called on a form that is already visible.
            Display = False
            lblMsgInit.Text = ex.Message
            lblMsgInit.Visible = True
            BtnOK.Visible = False
            'Chiudo e permetto solo l'annullamento della preparazione dei flussi
            Me.Visible = False
            ShowDialog()
        End Try

    End Function

    ''' <summary>
    ''' Loads the source XML, copies the DatiMittente children into the boxes, falls back to the
    ''' remembered software-house code, shows element counts, then opens the form modally. It
    ''' returns True whenever loading and display complete; missing fields are reported on
    ''' lblMsgInit, not through the result.
    ''' </summary>
    Private Function EffettuaBinding() As Boolean

        Dim tNodi As XmlNodeList

        Dim XNode As XmlNode
        Dim Result As Boolean = True
        Dim XAttr As XmlAttribute

        Try

            If Me.txtNomeFile.Text = "" Then
                Result = False
            End If

            ' Carico il file in input
            m_XDomUNIEmens = New XmlDocument
            ' With no resolver, external DTDs or entities referenced by the file are not fetched
            ' during Load.
            m_XDomUNIEmens.XmlResolver = Nothing
            m_XDomUNIEmens.Load(m_NomeFileSorgente)

            ' Absolute path: only a DatiMittente directly under a DenunceMensili root is used. If
            ' it is absent, the boxes keep their designer values and no totals are computed.
            m_NodoDatiMittente = m_XDomUNIEmens.SelectSingleNode("/DenunceMensili/DatiMittente")

            txtNomeFile.Focus()

            If Not m_NodoDatiMittente Is Nothing Then

                With m_NodoDatiMittente

                    XAttr = .Attributes("Tipo")
                    m_Tipo = ""

                    ' CFPersona	
                    XNode = .SelectSingleNode("CFPersonaMittente")
                    ' Each found element fills its box in upper case, while the member keeps the
                    ' original text. A missing element empties both and marks the data as
                    ' incomplete.
                    If Not XNode Is Nothing Then
                        TxtCFPers.Text = XNode.InnerText.ToUpper
                        m_CFPersMitt = XNode.InnerText
                    Else
                        TxtCFPers.Text = ""
                        m_CFPersMitt = ""
                        Result = False
                    End If

                    ' Ragione sociale
                    XNode = .SelectSingleNode("RagSocMittente")
                    If Not XNode Is Nothing Then
                        TxtRagSoc.Text = XNode.InnerText.ToUpper
                        m_RagSoc = XNode.InnerText
                    Else
                        TxtRagSoc.Text = ""
                        m_RagSoc = ""
                        Result = False
                    End If

                    '	Codice fiscale
                    XNode = .SelectSingleNode("CFMittente")
                    If Not XNode Is Nothing Then
                        txtCFSogg.Text = XNode.InnerText.ToUpper
                        m_CFMitt = XNode.InnerText
                    Else
                        txtCFSogg.Text = ""
                        m_CFMitt = ""
                        Result = False
                    End If

                    '	Software House
                    ' solo se presente il file EMens ve la recuperiamo dal file
                    ' altrimenti se sul pin è presente lo recuperiamo da lì

                    If m_bPresenteEMens Then
                        ' CFSoftwarehouse is read from the file only when an EMens root was given.
                        ' Otherwise the box starts empty and the next step fills it from the
                        ' stored code.
                        XNode = .SelectSingleNode("CFSoftwarehouse")
                        If Not XNode Is Nothing Then
                            TxtCFSH.Text = XNode.InnerText.ToUpper
                            m_CFSH = XNode.InnerText
                        Else
                            TxtCFSH.Text = ""
                            m_CFSH = ""
                            Result = False
                        End If
                    End If

                    ' Fallback: a remembered code is used whenever the file gave nothing. For
                    ' example, a file without CFSoftwarehouse plus a stored code makes the box
                    ' show the stored code in upper case.
                    If TxtCFSH.Text = "" Then
                        If m_CFSoftwareHouse <> "" Then
                            TxtCFSH.Text = m_CFSoftwareHouse.ToUpper
                            m_CFSH = TxtCFSH.Text
                        End If
                    End If

                    'Sede INPS di riferimento
                    XNode = .SelectSingleNode("SedeINPS")
                    If Not XNode Is Nothing Then
                        ' The office code is shown exactly as read, with no trimming or
                        ' upper-casing. ControlliOK trims it later, and CompilaXML compares it
                        ' against this original m_SedeINPS.
                        TxtSedeINPS.Text = XNode.InnerText
                        m_SedeINPS = XNode.InnerText
                    Else
                        TxtSedeINPS.Text = ""
                        m_SedeINPS = ""
                        Result = False
                    End If

                End With

                ' Catches elements that exist but are empty, which the per-element checks above
                ' let through.
                If TxtCFPers.Text = "" Or _
                   TxtRagSoc.Text = "" Or _
                   txtCFSogg.Text = "" Or _
                   TxtCFSH.Text = "" Or _
                   TxtSedeINPS.Text = "" Then
                    Result = False
                End If

                ' The // queries count matching elements at any depth in the whole document. For
                ' example, three Azienda elements anywhere give 3, and a document with none shows
                ' 0.
                tNodi = m_XDomUNIEmens.SelectNodes("//Azienda")
                TxtTotAz.Text = tNodi.Count
                tNodi = m_XDomUNIEmens.SelectNodes("//PosContributiva")
                TxtPosContr.Text = tNodi.Count
                tNodi = m_XDomUNIEmens.SelectNodes("//ListaCollaboratori/Collaboratore")
                TxtCollab.Text = tNodi.Count
                tNodi = m_XDomUNIEmens.SelectNodes("//DM10")
                TxtTotDM10.Text = tNodi.Count
                tNodi = m_XDomUNIEmens.SelectNodes("//DenunciaIndividuale")
                TxtTotDen.Text = tNodi.Count

            Else
                Result = False
            End If

            ' Incomplete data does not stop the form. The user is warned and must fill the boxes,
            ' and ControlliOK will not accept them until they are filled.
            If Result = False Then
                lblMsgInit.Text = "Attenzione: tutti i campi devono essere valorizzati"
                lblMsgInit.TextAlign = ContentAlignment.MiddleCenter
                lblMsgInit.Visible = True
            End If

            EffettuaBinding = True

            ' Blocks until the form is closed, either by Uscita or by the Dispose at the end of a
            ' successful Conferma.
            ShowDialog()

        Catch ex As Exception

            EffettuaBinding = False
            ' Err.Raise rethrows with the method name prepended to Source, so Display's handler
            ' receives a Source chain such as EffettuaBinding-->... along with the original
            ' description.
            Err.Raise(Err.Number, "EffettuaBinding-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

        End Try

    End Function

    '' UTILIZZATA PER I FILE UNIEMENS
    '' Restituisce True se il file risulta corretto dal punto di vista dei controlli di
    '' congruenza interna
    Private Function ControlliOK() As Boolean
        Dim cartellaCorrente As String
        Dim cartellaUniEMens As String
        Dim indice As Integer = 0
        Dim Result As Boolean = True
        Dim msgErr As String
        Dim nomeFileUniEMens As String

        ' indice counts the errors found so far and picks the next message label. Every check runs
        ' even after a failure, so all problems are listed together.
        indice = 0
        nomeFileUniEMens = ""

        Try

            ' Clears messages left from a previous attempt before new ones are added.
            PulisciCampi()

            If txtNomeFile.Text = "" Then
                Result = False

                msgErr = "Il nome del file UniEMens da inviare all'INPS non è stato valorizzato"

                indice = indice + 1
                CaricaErrori(indice, msgErr)

            Else
                cartellaCorrente = System.AppDomain.CurrentDomain.BaseDirectory

                'Set del percorso dei file UniEMens
                cartellaUniEMens = Path.Combine(cartellaCorrente, "UNIEMens_Unif")

                If Directory.Exists(cartellaUniEMens) Then
                    ' Only the file-name part of the box is kept, and its extension is replaced by
                    ' xml. For example, UNI0124 and C:\TMP\UNI0124.TXT both become
                    ' UNIEMens_Unif\UNI0124.xml under the executable folder. The folder is never
                    ' created here, so a missing folder is an error.
                    nomeFileUniEMens = Path.GetFileName(txtNomeFile.Text)
                    m_NomeFileUniEMens = Path.Combine(cartellaUniEMens, Path.ChangeExtension(nomeFileUniEMens, "xml"))

                Else
                    Result = False

                    msgErr = "Cartella di appoggio " & cartellaUniEMens & " assente"
                    indice = indice + 1
                    CaricaErrori(indice, msgErr)

                End If
            End If

            '------------------------------------------------
            'Controlli vari sui campi testata del file UniEMens 
            If CbTipo.Text = "" Then
                ' CbTipo is a drop-down list, and nothing here selects an item, so the user must
                ' pick a type before this check passes.
                Result = False

                msgErr = "Il campo 'Tipologia soggetto mittente' non è stato valorizzato"
                indice = indice + 1
                CaricaErrori(indice, msgErr)
            End If

            If TxtCFPers.Text = "" Then
                Result = False

                msgErr = "Il campo 'Cod. Fisc. persona mittente' non è stato valorizzato"
                indice = indice + 1
                CaricaErrori(indice, msgErr)
            Else
                ' Format checking of each tax code is delegated to INPSTOOLS.CodiceFiscale through
                ' CF_OK.
                If Not CF_OK(TxtCFPers.Text) Then
                    Result = False
                    msgErr = "Cod. Fisc. persona mittente formalmente errato"
                    indice = indice + 1
                    CaricaErrori(indice, msgErr)
                End If
            End If

            If TxtRagSoc.Text = "" Then
                Result = False

                msgErr = "Il campo 'Ragione sociale soggetto mittente' non è stato valorizzato"
                indice = indice + 1
                CaricaErrori(indice, msgErr)
            End If

            If txtCFSogg.Text = "" Then
                Result = False

                msgErr = "Il campo 'Cod. fisc. soggetto mittente' non è stato valorizzato"
                indice = indice + 1
                CaricaErrori(indice, msgErr)

            Else
                If Not CF_OK(txtCFSogg.Text) Then
                    Result = False

                    msgErr = "Cod. Fisc. soggetto mittente formalmente errato"
                    indice = indice + 1
                    CaricaErrori(indice, msgErr)
                End If
            End If


            If TxtCFSH.Text = "" Then
                Result = False

                msgErr = "Il campo 'Cod. fisc. Software House' non è stato valorizzato"
                indice = indice + 1
                CaricaErrori(indice, msgErr)
            Else
                If Not CF_OK(TxtCFSH.Text) Then
                    Result = False

                    msgErr = "Cod. fisc. Software House formalmente errato"
                    indice = indice + 1
                    CaricaErrori(indice, msgErr)
                End If
            End If

            ' The trimmed value is written back to the box, so CompilaXML later compares and
            ' stores the trimmed code.
            TxtSedeINPS.Text = TxtSedeINPS.Text.Trim
            ' Checks run in order and stop at the first failure: empty, not numeric according to
            ' MyIsNumeric, zero, then length. Lengths 1 to 3 and 5 are rejected and MaxLength caps
            ' the box at 6, so only 4 or 6 characters pass. For example, 1234 and 123456 pass,
            ' while 12345 and 0000 fail.
            If TxtSedeINPS.Text = "" Then
                Result = False

                msgErr = "Il campo 'Sede INPS di riferimento' non è stato valorizzato"

                indice = indice + 1
                CaricaErrori(indice, msgErr)
            ElseIf Not MyIsNumeric(TxtSedeINPS.Text) Then
                Result = False

                msgErr = "Il campo 'Sede INPS di riferimento' non è numerico"

                indice = indice + 1

                CaricaErrori(indice, msgErr)
            ElseIf CInt(TxtSedeINPS.Text) = 0 Then
                Result = False

                msgErr = "Il campo 'Sede INPS di riferimento' non è valido"

                indice = indice + 1

                CaricaErrori(indice, msgErr)
            ElseIf TxtSedeINPS.Text.Length < 4 Or TxtSedeINPS.Text.Length = 5 Then
                Result = False

                msgErr = "Il campo 'Sede INPS di riferimento' non è valido"

                indice = indice + 1

                CaricaErrori(indice, msgErr)
            End If

            ' When all seven checks fail, the seventh message has no label in CaricaErrori and is
            ' not shown, but Result is still False.
            ControlliOK = Result

        Catch ex As Exception
            Err.Raise(Err.Number, "ControlliOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    ''' <summary>
    ''' Delegates to INPSTOOLS.Utility.MyIsNumeric, creating a new Utility on every call.
    ''' </summary>
    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean

        Dim wUtility As New INPSTOOLS.Utility()

        Return wUtility.MyIsNumeric(Valore)
    End Function

    ''' <summary>
    ''' Disposing closes the modal form, so the ShowDialog in EffettuaBinding returns and Display
    ''' reports True with nothing saved.
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters. ControlliOK sets m_NomeFileUniEMens, CompilaXML edits the loaded document,
    ''' and only then is the document saved and the software-house code stored.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Dim _isOK As Boolean
        Dim objGUEM As GestUniEMens

        Cursor.Current = Cursors.Default
        lblMsgInit.Text = ""
        lblMsgInit.Visible = False

        Try
            _isOK = ControlliOK()

            ' A failed validation has already shown the error panel through CaricaErrori, so
            ' nothing more is done here.
            If _isOK = True Then

                'Prepara il file UniEMens aggregato
                _isOK = CompilaXML()

                If _isOK Then
                    ' The edited document is written to m_NomeFileUniEMens, the path ControlliOK
                    ' built from the name box.
                    m_XDomUNIEmens.Save(m_NomeFileUniEMens)
                    SalvaFileCFSftr()

                    'Il file è pronto 
                    objGUEM = New GestUniEMens

                    'Chiudo e trasferisco il controllo alla nuova maschera
                    Me.Visible = False
                    ' Control passes to GestUniEMens with the saved file. This form is disposed
                    ' only after that call returns.
                    objGUEM.Display(m_NomeFileUniEMens, Nothing)

                    If Not (objGUEM Is Nothing) Then
                        objGUEM.Dispose()
                    End If
                    Dispose()
                Else
                    lblMsgErr1.Text = "Compilazione del file UniEMens non riuscita"
                    lblMsgErr1.Visible = True
                End If
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            ' Helpers that fail rethrow with a Method--> prefix in Source, but only Message is
            ' shown here.
            lblMsgErr1.Text = ex.Message
            lblMsgErr1.Visible = True
            pnlErr.Visible = True
            Me.Visible = False
            Cursor.Current = Cursors.Default

            ' The form is reopened modally to show the panel. A failure of that ShowDialog is
            ' swallowed, so the handler itself never throws.
            Try
                'Chiudo e permetto la gestione della distinta e degli errori
                Me.ShowDialog()
            Catch exc As Exception
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited box values back into DatiMittente of the loaded document. It returns True
    ''' unless an exception is rethrown.
    ''' </summary>
    Private Function CompilaXML() As Boolean
        Dim m_XAttr As XmlAttribute
        Dim xNode As XmlNode
        Dim NewText As String

        Try

            '' Variazione del file UniEMens
            ' Tipologia soggetto mittente
            Select Case CbTipo.SelectedIndex
                ' The list position maps to the Tipo code counting from one. Azienda at index 0
                ' gives 1 and C.E.D. at index 5 gives 6. No selection (-1) gives an empty code,
                ' but ControlliOK has already rejected that case.
                Case 0
                    NewText = "1"
                Case 1
                    NewText = "2"
                Case 2
                    NewText = "3"
                Case 3
                    NewText = "4"
                Case 4
                    NewText = "5"
                Case 5
                    NewText = "6"
                Case Else
                    NewText = ""
            End Select

            With m_NodoDatiMittente
                m_XAttr = .Attributes("Tipo")
                If Not m_XAttr Is Nothing Then
                    m_XAttr.InnerText = NewText
                Else
                    ' A missing Tipo attribute is created with an empty namespace, and its text is
                    ' set from NewText.
                    m_XAttr = .Attributes.Append(m_XDomUNIEmens.CreateNode(XmlNodeType.Attribute, "Tipo", ""))
                    m_XAttr.InsertBefore(m_XDomUNIEmens.CreateTextNode(NewText), Nothing)
                    m_XAttr = Nothing
                End If

                'CF Persona Mittente
                xNode = .SelectSingleNode("CFPersonaMittente")

                ' Existing elements are overwritten. Missing ones are created and, because
                ' InsertBefore with Nothing appends, they are added as the last child of
                ' DatiMittente.
                If Not xNode Is Nothing Then
                    xNode.InnerText = TxtCFPers.Text.Trim.ToUpper
                Else
                    ' JUST IN TIME
                    xNode = .InsertBefore(m_XDomUNIEmens.CreateNode(XmlNodeType.Element, "CFPersonaMittente", ""), Nothing)
                    xNode.InsertBefore(m_XDomUNIEmens.CreateTextNode(TxtCFPers.Text.ToUpper), Nothing)
                    xNode = Nothing
                End If

                ' Ragione sociale soggetto mittente
                xNode = .SelectSingleNode("RagSocMittente")

                If Not xNode Is Nothing Then
                    xNode.InnerText = TxtRagSoc.Text.Trim.ToUpper
                Else
                    ' JUST IN TIME
                    xNode = .InsertBefore(m_XDomUNIEmens.CreateNode(XmlNodeType.Element, "RagSocMittente", ""), Nothing)
                    xNode.InsertBefore(m_XDomUNIEmens.CreateTextNode(TxtRagSoc.Text.Trim.ToUpper), Nothing)
                    xNode = Nothing
                End If

                ' CF soggetto mittente
                xNode = .SelectSingleNode("CFMittente")

                If Not xNode Is Nothing Then
                    xNode.InnerText = txtCFSogg.Text.Trim.ToUpper
                Else
                    ' JUST IN TIME
                    xNode = .InsertBefore(m_XDomUNIEmens.CreateNode(XmlNodeType.Element, "CFMittente", ""), Nothing)
                    xNode.InsertBefore(m_XDomUNIEmens.CreateTextNode(txtCFSogg.Text.Trim.ToUpper), Nothing)
                    xNode = Nothing
                End If

                '' CFSoftwarehouse	
                xNode = .SelectSingleNode("CFSoftwarehouse")

                If Not xNode Is Nothing Then
                    xNode.InnerText = TxtCFSH.Text.Trim
                Else
                    'JUST IN TIME
                    xNode = .InsertBefore(m_XDomUNIEmens.CreateNode(XmlNodeType.Element, "CFSoftwarehouse", ""), Nothing)
                    xNode.InsertBefore(m_XDomUNIEmens.CreateTextNode(TxtCFSH.Text.ToUpper), Nothing)
                    xNode = Nothing
                End If

                ' Sede INPS di riferimento
                If String.Compare(m_SedeINPS, TxtSedeINPS.Text) <> 0 Then
                    ' SedeINPS is touched only when the trimmed box differs from the value first
                    ' read. For example, if 1234 was read and left unchanged, the node stays as it
                    ' is.
                    xNode = .SelectSingleNode("SedeINPS")

                    If Not xNode Is Nothing Then
                        xNode.InnerText = TxtSedeINPS.Text.Trim
                    Else
                        ' JUST IN TIME
                        xNode = .InsertBefore(m_XDomUNIEmens.CreateNode(XmlNodeType.Element, "SedeINPS", ""), Nothing)
                        xNode.InsertBefore(m_XDomUNIEmens.CreateTextNode(TxtSedeINPS.Text.ToUpper), Nothing)
                        xNode = Nothing
                    End If
                End If

            End With

            Return True

        Catch ex As Exception
            CompilaXML = False
            Err.Raise(Err.Number, "CompilaXML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    ''' <summary>
    ''' Writes a small DatiSoftwareHouse document holding the CF box, so the next Display can
    ''' prefill the software-house code.
    ''' </summary>
    Private Function SalvaFileCFSftr() As Boolean
        Dim m_XOutFile As XmlDocument
        Dim m_XNodeDoc As XmlNode

        Try
            SalvaFileCFSftr = False

            ' Built fresh each time, so the stored file always holds exactly one CF: the current
            ' box value.
            m_XOutFile = New XmlDocument
            m_XOutFile.InsertAfter(m_XOutFile.CreateXmlDeclaration("1.0", "ISO-8859-1", ""), _
                                   Nothing)

            ' (1)  root node DatiSoftwareHouse
            m_XNodeDoc = m_XOutFile.CreateNode(XmlNodeType.Element, "DatiSoftwareHouse", "")

            With m_XNodeDoc

                '' (1.1)  codice fiscale DatiSoftwareHouse
                .InsertBefore(m_XOutFile.CreateNode(XmlNodeType.Element, "CF", ""), Nothing). _
                              InsertBefore(m_XOutFile.CreateTextNode(TxtCFSH.Text.ToUpper), Nothing)
            End With

            'then append the root node DatiSoftwareHouse to the document
            m_XOutFile.AppendChild(m_XNodeDoc)

            ' With an EMens root, the Mens file is written and any Acq file is removed. Otherwise
            ' the Acq file is written, and Display reads it only while no Mens file exists.
            If m_bPresenteEMens Then
                m_XOutFile.Save(m_FileCFSftrEMens)
                If File.Exists(m_FileCFSftrAcq) Then
                    File.Delete(m_FileCFSftrAcq)
                End If
            Else
                m_XOutFile.Save(m_FileCFSftrAcq)
            End If

            SalvaFileCFSftr = True

        Catch ex As Exception
            SalvaFileCFSftr = False
            Err.Raise(Err.Number, "SalvaFileCFSftr-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    'Inserisce gli errori trovati al caricamento del file nella finestra predisposta a visualizzare 
    'i messaggi
    Private Function CaricaErrori(ByVal indice As Integer, ByVal msg As String) As Boolean

        ' Any error shows the panel and hides Conferma until btnErr is pressed, so the user must
        ' acknowledge errors before retrying. Indexes outside 1 to 6 set no label.
        pnlErr.Visible = True
        BtnOK.Visible = False

        Select Case indice
            Case 1
                lblMsgErr1.Text = msg
                lblMsgErr1.Visible = True
            Case 2
                lblMsgErr2.Text = msg
                lblMsgErr2.Visible = True
            Case 3
                lblMsgErr3.Text = msg
                lblMsgErr3.Visible = True
            Case 4
                lblMsgErr4.Text = msg
                lblMsgErr4.Visible = True
            Case 5
                lblMsgErr5.Text = msg
                lblMsgErr5.Visible = True
            Case 6
                lblMsgErr6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
                lblMsgErr6.Text = msg
                lblMsgErr6.Visible = True
        End Select

    End Function

    'Azzera i campi della maschera che sono adibiti alla segnalazione
    'di errori e messaggi di vario tipo
    Private Function PulisciCampi() As Boolean

        ' Leaves pnlErr and Conferma as they are; btnErr_Click restores those.
        lblMsgInit.Text = ""
        lblMsgInit.Visible = False
        lblMsgErr1.Text = ""
        lblMsgErr1.Visible = False
        lblMsgErr2.Text = ""
        lblMsgErr2.Visible = False
        lblMsgErr3.Text = ""
        lblMsgErr3.Visible = False
        lblMsgErr4.Text = ""
        lblMsgErr4.Visible = False
        lblMsgErr5.Text = ""
        lblMsgErr5.Visible = False
        lblMsgErr6.Text = ""
        lblMsgErr6.Visible = False

    End Function

    Private Function CF_OK(ByVal cf As String) As Boolean

        ' Validity comes from the Esatto result after the code is assigned; a new instance is made
        ' on every call.
        Dim codFisc As New INPSTOOLS.CodiceFiscale

        codFisc.CodiceFiscale = cf

        Return codFisc.Esatto

    End Function

    Private Sub btnErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErr.Click
        ' Hides the error panel and restores Conferma, reversing what CaricaErrori did.
        pnlErr.Visible = False
        BtnOK.Visible = True
    End Sub

    Private Sub btnVis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVis.Click
        Dim VisDistinta As Log

        VisDistinta = New Log

        Cursor.Current = Cursors.WaitCursor

        VisDistinta.Text = "INPS  - UNIEMENS         Distinta del contenuto del file  " & m_NomeFileSorgente
        ' Shows the Log form for the source file, not the edited output, passing cstFaseDistinta
        ' and an empty string.
        VisDistinta.Display(m_NomeFileSorgente, cstFaseDistinta, "")
        If Not (VisDistinta Is Nothing) Then
            VisDistinta = Nothing
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
