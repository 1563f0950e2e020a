''' <summary>
''' Lets an operator pick one contribution position from a submission file, rewrite its DM10 section
''' and save a numbered copy of the file. CaricaSource lists every Azienda/PosContributiva pair in
''' m_ArrayListDM10, marks the pairs that have entries in the error file, and shows the form
''' modally. A click on dgDM10 sets m_IndiceArrayDM10. NodoDM10 then loads m_XDomOrigine once and
''' finds the DM10 node, and CaricaDM10 fills the fields and the B, D and F row lists. btnOK writes
''' them back through ReimpostaXdomOrigine, so edits to several positions build up in one document
''' until btnControlla saves it and sets Continua to 1.
''' </summary>
Public Class Util_ModifDM10
    ''' <summary>
    ''' Outcome the caller reads through Continua once ShowDialog returns. It becomes 1 after
    ''' btnControlla has saved a copy and 2 in the failure paths of NodoDM10 and btnControlla_Click.
    ''' Closing through btnESC leaves whatever value it already had, which starts at 0.
    ''' </summary>
    Private m_Continua As Integer = 0
    ''' <summary>
    ''' Path of the validation error file. An empty string turns off both the Errato marking in
    ''' CaricaSource and the loading of the error grid in CaricaErroriDM10 and TrovatiErrori.
    ''' </summary>
    Private m_nomeFileErr As String
    Private m_nomeFileUniEMens As String
    ''' <summary>
    ''' Full path of the last copy written by ImpostaFileDaControllare. It stays empty until a save
    ''' succeeds, and NomeFileDaControllare returns it to the caller.
    ''' </summary>
    Private m_nomeFileDaRicontrollare As String = ""
    ''' <summary>
    ''' The one editable DOM of the submission file. NodoDM10 loads it on first use and never
    ''' reloads it, so every DM10 confirmed with btnOK is changed in this same document.
    ''' ImpostaFileDaControllare then saves it whole.
    ''' </summary>
    Private m_XDomOrigine As Xml.XmlDocument
    Private m_XDomDestinazione As Xml.XmlDocument
    ''' <summary>
    ''' Help file with the explanation for each error code. CaricaSource builds this path under the
    ''' application base directory, and CaricaHelpErrori reads it on each click in dgErrori.
    ''' </summary>
    Private m_NomeFileHelpErrori As String
    Private m_IdFile As Integer

    Private m_DatiQA As DatiQA
    ''' <summary>
    ''' DM10 entries bound to dgDM10. Because the grid shows the list in its current sorted order, a
    ''' grid row index is used directly as an index into this list.
    ''' </summary>
    Private m_ArrayListDM10 As ArrayList
    ''' <summary>
    ''' Errors for the DM10 currently selected. CaricaErroriDM10 rebuilds this list on each
    ''' selection, and dgErrori is bound to it.
    ''' </summary>
    Private m_ArrayListERR As ArrayList
    ''' <summary>
    ''' Section B rows of the selected DM10, bound to dgQB. ReimpostaXdomOrigine writes them back as
    ''' RigaQB elements. The D and F lists below follow the same pattern with dgQD and dgQF.
    ''' </summary>
    Private m_ArrayListQB As ArrayList
    Private m_ArrayListQD As ArrayList
    Private m_ArrayListQF As ArrayList
    Private m_nomFileModifato As String

    Private m_DS As DataSet

    Private m_NodoAzienda As System.Xml.XmlNode
    Private m_NodoPosContributiva As System.Xml.XmlNode
    ''' <summary>
    ''' DM10 element inside m_XDomOrigine for the current selection. CaricaDM10 reads from it, and
    ''' ReimpostaXdomOrigine replaces its editable children in place.
    ''' </summary>
    Private m_NodoDM10 As System.Xml.XmlNode
    Private m_NodoQa As System.Xml.XmlNode
    Private m_NodoQB As System.Xml.XmlNode
    Private m_ListNodeQB As System.Xml.XmlNodeList
    Private m_ListNodeQD As System.Xml.XmlNodeList
    Private m_ListNodeQF As System.Xml.XmlNodeList
    Private m_ListNodeCA As System.Xml.XmlNodeList
    ''' <summary>
    ''' Counter that numbers the saved copies. It is kept per form instance and goes up on every
    ''' save attempt, even a failed one.
    ''' </summary>
    Private m_IndiceFileSalvato As Integer
    ''' <summary>
    ''' Index into m_ArrayListDM10 of the position clicked last. NodoDM10, CaricaDM10,
    ''' ReimpostaDgDM10 and the row editors all use it to reach the same DM10 entry.
    ''' </summary>
    Private m_IndiceArrayDM10 As Integer
    Private m_DatiMittenteImpostato As Boolean = False


    ''' <summary>
    ''' Read by the caller after CaricaSource returns, to decide what to do next with the file (see
    ''' m_Continua for the values).
    ''' </summary>
    Public ReadOnly Property Continua() As Integer
        Get
            Return m_Continua
        End Get
    End Property

    ''' <summary>
    ''' Returns the DM10 node for the entry at m_IndiceArrayDM10, and loads that entry's errors as a
    ''' side effect. When the document load or the list cast throws, it shows a message, sets
    ''' m_Continua to 2 and returns Nothing, because the local node was never assigned.
    ''' </summary>
    Private Function NodoDM10() As Xml.XmlNode

        Dim dmPeriodo As String = ""
        Dim oDM10 As DM10
        Dim Matricola As String = ""
        Dim dmSoloNomeFile As String = System.IO.Path.GetFileNameWithoutExtension(m_nomeFileUniEMens)
        Dim dmDirectory As String = System.IO.Path.GetDirectoryName(m_nomeFileUniEMens)
        Dim dmnodo As Xml.XmlNode

        Dim dmEsito As Boolean = True

        Try

            ' The document is loaded only on the first selection. Later selections reuse it, so
            ' DM10 nodes that were already rewritten keep their changes.
            If m_XDomOrigine Is Nothing Then
                Dim dmDocCaricato As New System.Xml.XmlDocument
                ' With no resolver, external resources referenced by the file are not fetched
                ' while it is parsed.
                dmDocCaricato.XmlResolver = Nothing
                dmDocCaricato.Load(m_nomeFileUniEMens)
                m_XDomOrigine = dmDocCaricato

            End If

            oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)
            With oDM10
                Matricola = .Matricola
                dmPeriodo = .PeriodoDM
            End With

            ' PeriodoDM holds the raw AnnoMeseDenuncia text and Matricola the position code, both
            ' read from the file by CaricaSource. For example, the pair (P, M) selects the DM10
            ' under the PosContributiva with Matricola M inside the Azienda with AnnoMeseDenuncia
            ' P. Only the first match is returned, and no match gives Nothing, which keeps the
            ' edit buttons disabled in dgDM10_Click.
            dmnodo = m_XDomOrigine.SelectSingleNode("*//Azienda[AnnoMeseDenuncia = '" & dmPeriodo & "']/PosContributiva[Matricola = '" & Matricola & "']/DM10")

            ' Errors are loaded for the same matricola and period whether or not a DM10 node was
            ' found.
            CaricaErroriDM10(Matricola, dmPeriodo)

        Catch ex As Exception

            m_nomFileModifato = ""
            m_Continua = 2
            dmEsito = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, vbCritical)

        End Try

        Return dmnodo


    End Function

#Region "Funzioni private"

    ''' <summary>
    ''' Entry point used by the caller. It lists every position in the file, binds dgDM10 and blocks
    ''' in ShowDialog until the form closes. It returns False only when an exception escapes the
    ''' listing step. The optional error file path controls the Errato marking and the error grid.
    ''' </summary>
    Public Function CaricaSource(ByRef NomeFileUniEMens As String, Optional ByVal nomeFileErr As String = "") As Boolean

        Dim dmEsito As Boolean = True
        Dim itPosContributiva As System.Xml.XPath.XPathNodeIterator
        Dim itNode As System.Xml.XPath.XPathNodeIterator
        Dim dmDocument As System.Xml.XPath.XPathDocument
        Dim dmNavigator As System.Xml.XPath.XPathNavigator
        Dim dmexpression As System.Xml.XPath.XPathExpression
        Dim dmCFAzienda As String = ""
        Dim dmMatricola As String = ""
        Dim dmAnnoMeseDenuncia As String = ""
        Dim dmXPath As String
        Dim dmSoloNomeFile As String = ""
        Dim ErrDM10 As String = ""
        Dim IndiceRiga As Integer = 0
        Dim Base As String = System.AppDomain.CurrentDomain.BaseDirectory

        m_nomeFileUniEMens = NomeFileUniEMens
        m_nomeFileErr = nomeFileErr

        ' The help file is expected at Controlli\XML\Errori.xml below the folder the program runs
        ' from.
        m_NomeFileHelpErrori = IO.Path.Combine(Base, "Controlli\XML\Errori.xml")

        Try

            m_ArrayListDM10 = New ArrayList

            ' DTDs are allowed, but with no resolver any external DTD or entity is not fetched
            ' from outside.
            Dim dmSettings As New Xml.XmlReaderSettings
            dmSettings.ProhibitDtd = False
            dmSettings.XmlResolver = Nothing
            Using dmReader As Xml.XmlReader = Xml.XmlReader.Create(m_nomeFileUniEMens, dmSettings)
                ' A read-only XPathDocument is enough here because it only feeds the list. Editing
                ' happens later on the separate XmlDocument loaded in NodoDM10.
                dmDocument = New System.Xml.XPath.XPathDocument(dmReader)
            End Using

            dmNavigator = dmDocument.CreateNavigator

            ' Selects every Azienda element found anywhere below the children of the document
            ' root.
            dmXPath = "*//Azienda"

            dmexpression = dmNavigator.Compile(dmXPath)

            itNode = dmNavigator.Select(dmexpression)


            ' The company code and period are reset for each Azienda, so values from one company
            ' never carry over to the next.
            While itNode.MoveNext
                dmCFAzienda = ""
                dmAnnoMeseDenuncia = ""

                ' The PosContributiva selection is taken before the current navigator is moved
                ' through the children below, so it stays anchored on this Azienda.
                itPosContributiva = itNode.Current.Select("PosContributiva")

                ' The first child is checked for AnnoMeseDenuncia, and then each sibling is
                ' checked for CFAzienda or AnnoMeseDenuncia. If the period element appears more
                ' than once, the last occurrence wins.
                If itNode.Current.MoveToFirstChild Then

                    'Elaborazione del tag DatiAzienda 
                    With itNode
                        Select Case .Current.Name
                            Case "AnnoMeseDenuncia"
                                dmAnnoMeseDenuncia = .Current.Value
                        End Select

                        While .Current.MoveToNext
                            Select Case .Current.Name
                                Case "CFAzienda"
                                    dmCFAzienda = .Current.Value

                                Case "AnnoMeseDenuncia"
                                    dmAnnoMeseDenuncia = .Current.Value

                                Case "PosContributiva"

                            End Select

                        End While

                        'analizzo le posizioni contributive
                        With itPosContributiva
                            While .MoveNext
                                dmMatricola = ""

                                ' Matricola is taken only when it is the first child element of
                                ' PosContributiva. In any other position the matricola stays empty
                                ' and the position is skipped below.
                                If .Current.MoveToFirstChild Then
                                    Select Case .Current.Name
                                        Case "Matricola"
                                            dmMatricola = .Current.Value
                                    End Select
                                End If

                                ' Positions with no matricola are left out of the list, and
                                ' IndiceRiga counts only the positions actually added.
                                If dmMatricola <> "" Then

                                    ' TrovatiErrori parses the error file again for each position.
                                    ' With no error file, ErrDM10 keeps its starting empty value
                                    ' for every row.
                                    If m_nomeFileErr <> "" Then
                                        If TrovatiErrori(dmMatricola, dmAnnoMeseDenuncia) Then
                                            ErrDM10 = "Errato"
                                        Else
                                            ErrDM10 = ""
                                        End If
                                    End If

                                    ' Riga keeps the order in which the position appeared in the
                                    ' file, even after the list is sorted.
                                    m_ArrayListDM10.Add(New DM10(IndiceRiga, dmMatricola, dmAnnoMeseDenuncia, ErrDM10))
                                    IndiceRiga = IndiceRiga + 1

                                End If
                            End While
                        End With


                    End With

                End If


            End While

            ' Sort orders the entries by Stato through DM10.CompareTo, and Reverse turns that into
            ' descending order. Rows with Stato Errato therefore come before rows with an empty
            ' Stato. When no position was found, the form is never shown and the function returns
            ' True.
            If m_ArrayListDM10.Count > 0 Then
                m_ArrayListDM10.Sort()
                m_ArrayListDM10.Reverse()

                CaricadgDm10()
                ' Modal. Execution resumes here only after a button handler disposes the form or
                ' the user closes it.
                Me.ShowDialog()

            End If

            ' The caller's path argument is replaced only when m_nomFileModifato holds a non-empty
            ' path.
            If m_nomFileModifato <> "" Then
                NomeFileUniEMens = m_nomFileModifato
            End If


        Catch ex As Exception
            dmEsito = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, vbCritical)
        End Try

        Return dmEsito

    End Function

    ''' <summary>
    ''' Rebuilds m_ArrayListERR for one matricola and period from the error file, and shows pnlErr
    ''' when at least one error matches. It returns False only on an exception, after a message box.
    ''' With no error file it does nothing and returns True.
    ''' </summary>
    Private Function CaricaErroriDM10(ByVal matr As String, ByVal periodo As String) As Boolean

        Dim dmEsito As Boolean = True
        Dim dmdomErr As Xml.XmlDocument
        Dim dmXPath As String = ""
        Dim dmContesto As String = ""
        Dim dmDatiErrati As String = ""
        Dim dmMsgErr As String = ""
        Dim dmAnnoMeseDenuncia As String = ""
        Dim dmMatricola As String = ""
        Dim dmCodErr As String = ""
        Dim dmnodo As Xml.XmlNode
        Dim SottoNodo As Xml.XmlNode
        Dim dmnodi As Xml.XmlNodeList
        Dim att As Xml.XmlAttribute
        Dim oErrore As Errore
        Dim nodi As Xml.XmlNodeList
        Dim dmTrovatoPeriodo As Boolean


        Try


            If m_nomeFileErr <> "" Then
                m_ArrayListERR = New ArrayList
                dmdomErr = New Xml.XmlDocument
                dmdomErr.XmlResolver = Nothing
                dmdomErr.Load(m_nomeFileErr)

                Dim dmXP As System.Xml.XPath.XPathNavigator
                dmXP = dmdomErr.CreateNavigator

                ' The candidate nodes are chiave elements. The loop below reads every chiave
                ' sibling of each candidate and keeps only the Errore elements whose Matricola and
                ' AnnoMeseDenuncia keys both equal the arguments.
                dmXPath = "*//Errore/chiave[(@valore = 'Matricola' = '" & matr & "' )]"

                nodi = dmdomErr.SelectNodes(dmXPath)

                If Not nodi Is Nothing Then
                    If nodi.Count > 0 Then
                        For Each dmnodo In nodi
                            dmTrovatoPeriodo = False
                            dmAnnoMeseDenuncia = ""
                            dmMatricola = ""
                            dmCodErr = ""
                            With dmnodo
                                ' The context shown in the grid comes from the contesto attribute
                                ' of the parent Errore element.
                                att = dmnodo.ParentNode.Attributes("contesto")
                                If Not att Is Nothing Then
                                    dmContesto = att.InnerText
                                End If
                                dmnodi = dmnodo.ParentNode.SelectNodes("chiave")
                                If Not dmnodi Is Nothing Then
                                    If dmnodi.Count > 0 Then
                                        For Each SottoNodo In dmnodi
                                            With SottoNodo
                                                ' The first attribute is treated as the key name
                                                ' whatever that attribute is called. Only the names
                                                ' AnnoMeseDenuncia, Matricola and Cod. Errore are
                                                ' recognised.
                                                att = .Attributes(0)
                                                If Not att Is Nothing Then
                                                    If att.InnerText = "AnnoMeseDenuncia" Then
                                                        dmAnnoMeseDenuncia = SottoNodo.InnerText
                                                    End If
                                                    If att.InnerText = "Matricola" Then
                                                        dmMatricola = SottoNodo.InnerText
                                                    End If
                                                    If att.InnerText = "Cod. Errore" Then
                                                        dmCodErr = SottoNodo.InnerText
                                                    End If
                                                End If
                                            End With
                                        Next
                                        If dmMatricola = matr And dmAnnoMeseDenuncia = periodo Then
                                            dmTrovatoPeriodo = True
                                        End If
                                    End If

                                End If
                                If dmTrovatoPeriodo Then
                                    SottoNodo = dmnodo.ParentNode.SelectSingleNode("Msg")
                                    If Not SottoNodo Is Nothing Then
                                        ' InnerXml is used, so any markup inside Msg reaches the
                                        ' grid as text.
                                        dmMsgErr = SottoNodo.InnerXml
                                    End If

                                    ' The arg elements are joined as name: value, with the name
                                    ' taken from each arg's first attribute. For example, two args
                                    ' named A with text 1 and B with text 2 give "A: 1  -  B: 2".
                                    nodi = dmnodo.ParentNode.SelectNodes("arg")
                                    dmDatiErrati = ""
                                    For Each SottoNodo In nodi
                                        att = SottoNodo.Attributes(0)
                                        If Not att Is Nothing Then
                                            If dmDatiErrati = "" Then
                                                dmDatiErrati = att.InnerText
                                                dmDatiErrati = dmDatiErrati & ": "
                                                dmDatiErrati = dmDatiErrati & SottoNodo.InnerText
                                            Else
                                                dmDatiErrati = dmDatiErrati & "  -  " & att.InnerText
                                                dmDatiErrati = dmDatiErrati & ": "
                                                dmDatiErrati = dmDatiErrati & SottoNodo.InnerText
                                            End If
                                        End If
                                    Next
                                    oErrore = New Errore(dmCodErr, dmContesto, dmDatiErrati, dmMsgErr)
                                    m_ArrayListERR.Add(oErrore)
                                End If

                            End With
                        Next
                    End If
                End If

                ' The panel is shown only when errors were found. Otherwise its visibility is left
                ' as PulisciCampiDM10 set it.
                If m_ArrayListERR.Count > 0 Then
                    CaricadgErr()
                    pnlErr.Visible = True

                End If

            End If

        Catch ex As Exception
            dmEsito = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, vbCritical)

        End Try

        Return dmEsito


    End Function

    ''' <summary>
    ''' Same matching as CaricaErroriDM10, but it stops at the first matching Errore and only
    ''' reports whether one exists. CaricaSource uses it to mark list rows as Errato. If the error
    ''' file cannot be read, a message is shown and the row is treated as error-free.
    ''' </summary>
    Private Function TrovatiErrori(ByVal matr As String, ByVal periodo As String) As Boolean

        Dim dmdomErr As Xml.XmlDocument
        Dim dmXPath As String = ""
        Dim dmAnnoMeseDenuncia As String = ""
        Dim dmMatricola As String = ""
        Dim dmnodo As Xml.XmlNode
        Dim SottoNodo As Xml.XmlNode
        Dim dmnodi As Xml.XmlNodeList
        Dim att As Xml.XmlAttribute
        Dim dmTrovatiErrori As Boolean = False


        Try


            If m_nomeFileErr <> "" Then

                dmdomErr = New Xml.XmlDocument
                dmdomErr.XmlResolver = Nothing
                dmdomErr.Load(m_nomeFileErr)

                Dim dmXP As System.Xml.XPath.XPathNavigator
                dmXP = dmdomErr.CreateNavigator

                dmXPath = "*//Errore/chiave[(@valore = 'Matricola' = '" & matr & "' )]"

                Dim nodi As Xml.XmlNodeList
                nodi = dmdomErr.SelectNodes(dmXPath)

                If Not nodi Is Nothing Then
                    If nodi.Count > 0 Then
                        For Each dmnodo In nodi
                            With dmnodo
                                With .ParentNode

                                    dmnodi = .SelectNodes("chiave")
                                    If Not dmnodi Is Nothing Then
                                        If dmnodi.Count > 0 Then
                                            For Each SottoNodo In dmnodi
                                                With SottoNodo
                                                    att = .Attributes(0)
                                                    If Not att Is Nothing Then
                                                        If att.InnerText = "AnnoMeseDenuncia" Then
                                                            dmAnnoMeseDenuncia = SottoNodo.InnerText
                                                        End If
                                                        If att.InnerText = "Matricola" Then
                                                            dmMatricola = SottoNodo.InnerText
                                                        End If

                                                    End If
                                                End With
                                            Next
                                            If dmMatricola = matr And dmAnnoMeseDenuncia = periodo Then
                                                dmTrovatiErrori = True
                                                ' Leaves the loop over candidate nodes as soon as
                                                ' one Errore matches both matricola and period.
                                                Exit For
                                            End If
                                        End If

                                    End If
                                End With

                            End With
                        Next
                    End If
                End If

            End If


        Catch ex As Exception

            dmTrovatiErrori = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, vbCritical)

        End Try

        Return dmTrovatiErrori

    End Function


    ''' <summary>
    ''' Shows the help text for one error code in pnlErrHelp. The help file is read again on every
    ''' call.
    ''' </summary>
    Private Function CaricaHelpErrori(ByVal codErr As String) As Boolean

        Dim dmEsito As Boolean = True
        Dim dmdomHelpErr As Xml.XmlDocument
        Dim dmXPath As String = ""
        Dim dmnodo As Xml.XmlNode
        Dim sottonodo As Xml.XmlNode

        Try

            dmdomHelpErr = New Xml.XmlDocument
            dmdomHelpErr.XmlResolver = Nothing
            dmdomHelpErr.Load(m_NomeFileHelpErrori)

            ' Matches a Table element whose codice child equals the code clicked in dgErrori.
            dmXPath = "*//Table[(codice ='" & codErr & "' )]"

            dmnodo = dmdomHelpErr.SelectSingleNode(dmXPath)

            ' When no Table matches, reading from the missing node throws. The catch then shows
            ' the message, and the help panel stays hidden.
            With dmnodo
                sottonodo = .SelectSingleNode("aiuto")
                Me.lblHelpErr.Text = sottonodo.InnerText

            End With

            Me.lblTitHelp.Text = "Codice errore: " & codErr
            Me.pnlErrHelp.Visible = True

        Catch ex As Exception
            dmEsito = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, vbCritical)

        End Try

        Return dmEsito


    End Function

    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Continua = 0
        Me.Dispose()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Continua = 2
        Me.Dispose()
    End Sub

#End Region

#Region "  Imposta gli array e carica i datagrid  "

    ''' <summary>
    ''' Setting DataSource to Nothing first makes the grid bind again. An ArrayList raises no change
    ''' notifications, so reassigning the same list would not refresh the rows after a sort or an
    ''' edit.
    ''' </summary>
    Private Function CaricadgDm10() As Boolean

        Dim dmesito As Boolean = True

        Try
            dgDM10.DataSource = Nothing
            dgDM10.DataSource = m_ArrayListDM10
            dgDM10.AutoGenerateColumns = False
            dgDM10.Refresh()

        Catch ex As Exception
            dmesito = False
        End Try

        Return dmesito


    End Function

    ''' <summary>
    ''' Renumbers the B rows before binding so the Riga column always runs 1, 2, 3 and so on. If the
    ''' renumbering fails, the grid keeps its previous binding.
    ''' </summary>
    Private Function CaricadgQB() As Boolean

        Dim dmesito As Boolean = False

        Try

            dmesito = RicalcolaRigheQB()

            If dmesito Then
                dgQB.DataSource = Nothing
                dgQB.DataSource = m_ArrayListQB
                dgQB.AutoGenerateColumns = False

            End If

        Catch ex As Exception
            dmesito = False
        End Try

        Return dmesito

    End Function

    ''' <summary>
    ''' Path of the copy saved by btnControlla, for the caller to validate again. It is empty when
    ''' nothing was saved.
    ''' </summary>
    Public ReadOnly Property NomeFileDaControllare() As String
        Get
            Return m_nomeFileDaRicontrollare
        End Get
    End Property

    ''' <summary>
    ''' Rewrites each row's Id with its position in the list. For example, deleting the second of
    ''' three rows leaves Ids 1 and 3, which this turns into 1 and 2. A null or empty list is left
    ''' alone.
    ''' </summary>
    Private Function RicalcolaRigheQB() As Boolean

        Dim dmesito As Boolean = True

        Try
            If Not m_ArrayListQB Is Nothing Then
                If m_ArrayListQB.Count > 0 Then
                    Dim n As Integer
                    For Each oRigaQB As RigaQB In m_ArrayListQB
                        n = n + 1
                        oRigaQB.Riga = n
                    Next
                End If
            End If

        Catch ex As Exception
            dmesito = False
        End Try

        Return dmesito

    End Function

    ''' <summary>
    ''' Unlike CaricadgQB, the D rows are bound without renumbering, so their Ids keep the values
    ''' set when they were loaded or added.
    ''' </summary>
    Private Function CaricadgQD() As Boolean
        dgQD.DataSource = Nothing
        dgQD.AutoGenerateColumns = False
        dgQD.DataSource = m_ArrayListQD
    End Function

    Private Function CaricadgQF() As Boolean
        dgQF.DataSource = Nothing
        dgQF.AutoGenerateColumns = False
        dgQF.DataSource = m_ArrayListQF
    End Function

    Private Function CaricadgErr() As Boolean
        dgErrori.DataSource = Nothing
        dgErrori.AutoGenerateColumns = False
        dgErrori.DataSource = m_ArrayListERR
    End Function

#End Region

    ''' <summary>
    ''' Runs when ShowDialog opens the form, after CaricaSource has already bound dgDM10. Clearing
    ''' the columns here replaces any generated earlier with this fixed set. Each DataPropertyName
    ''' must match a property name of the bound row class, or that column stays blank.
    ''' </summary>
    Private Sub Util_GestDM10Errati_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dgDM10.AutoGenerateColumns = False
        dgDM10.Columns.Clear()

        Dim colRiga As New DataGridViewTextBoxColumn
        colRiga.HeaderText = "Riga"
        colRiga.Name = "Riga"
        colRiga.Width = colRiga.MinimumWidth
        colRiga.DataPropertyName = "Riga"
        colRiga.Visible = False
        dgDM10.Columns.Add(colRiga)

        Dim colMatricola As New DataGridViewTextBoxColumn
        colMatricola.HeaderText = "Matricola"
        colMatricola.Name = "Matricola"
        colMatricola.Width = 78
        colMatricola.DataPropertyName = "Matricola"
        dgDM10.Columns.Add(colMatricola)

        Dim colPeriodo As New DataGridViewTextBoxColumn
        colPeriodo.HeaderText = "Periodo"
        colPeriodo.Name = "Periodo"
        colPeriodo.Width = 60
        colPeriodo.DataPropertyName = "Periodo"
        dgDM10.Columns.Add(colPeriodo)

        Dim colStato As New DataGridViewTextBoxColumn
        colStato.HeaderText = "Stato"
        colStato.Name = "Stato"
        colStato.Width = 78
        colStato.DataPropertyName = "Stato"
        dgDM10.Columns.Add(colStato)

        ' Riga is only the row's original order in the file and is hidden from the operator.
        dgDM10.Columns("Riga").Visible = False

        '-----------------------------------------------

        dgQB.AutoGenerateColumns = False
        dgQB.Columns.Clear()

        Dim ColRigaQB As New DataGridViewTextBoxColumn
        ColRigaQB.HeaderText = "Riga"
        ColRigaQB.Name = "RigaQB"
        ColRigaQB.Width = 50
        ColRigaQB.DataPropertyName = "Riga"
        dgQB.Columns.Add(ColRigaQB)

        Dim ColCodQB As New DataGridViewTextBoxColumn
        ColCodQB.HeaderText = "Codice"
        ColCodQB.Name = "CodiceQB"
        ColCodQB.Width = 60
        ColCodQB.DataPropertyName = "CodiceQB"
        dgQB.Columns.Add(ColCodQB)

        Dim ColDip As New DataGridViewTextBoxColumn
        ColDip.HeaderText = "Dipendenti"
        ColDip.Name = "NumDip"
        ColDip.Width = 100
        ColDip.DataPropertyName = "NumDip"
        dgQB.Columns.Add(ColDip)

        Dim ColGG As New DataGridViewTextBoxColumn
        ColGG.HeaderText = "Giornate"
        ColGG.Name = "NumGG"
        ColGG.Width = 88
        ColGG.DataPropertyName = "NumGG"
        dgQB.Columns.Add(ColGG)

        Dim ColRetr As New DataGridViewTextBoxColumn
        ColRetr.HeaderText = "Retribuzioni"
        ColRetr.Name = "Retribuzioni"
        ColRetr.Width = 100
        ColRetr.DataPropertyName = "Retribuzioni"
        dgQB.Columns.Add(ColRetr)

        Dim ColSomDeb As New DataGridViewTextBoxColumn
        ColSomDeb.HeaderText = "Somme a deb."
        ColSomDeb.Name = "SommeADebito"
        ColSomDeb.Width = 110
        ColSomDeb.DataPropertyName = "SommeADebito"
        dgQB.Columns.Add(ColSomDeb)

        '-----------------------------------------------

        dgQD.AutoGenerateColumns = False
        dgQD.Columns.Clear()

        Dim ColRigaQD As New DataGridViewTextBoxColumn
        ColRigaQD.HeaderText = "Riga"
        ColRigaQD.Name = "RigaQD"
        ColRigaQD.Width = 50
        ColRigaQD.DataPropertyName = "Riga"
        dgQD.Columns.Add(ColRigaQD)

        Dim ColCodeQD As New DataGridViewTextBoxColumn
        ColCodeQD.HeaderText = "Codice"
        ColCodeQD.Name = "CodiceQD"
        ColCodeQD.Width = 60
        ColCodeQD.DataPropertyName = "CodiceQD"
        dgQD.Columns.Add(ColCodeQD)

        Dim ColSomCred As New DataGridViewTextBoxColumn
        ColSomCred.HeaderText = "Somme a cred."
        ColSomCred.Name = "SommeACredito"
        ColSomCred.Width = 103
        ColSomCred.DataPropertyName = "SommeACredito"
        dgQD.Columns.Add(ColSomCred)

        '-----------------------------------------------

        dgQF.AutoGenerateColumns = False
        dgQF.Columns.Clear()

        Dim ColRigaQF As New DataGridViewTextBoxColumn
        ColRigaQF.HeaderText = "Riga"
        ColRigaQF.Name = "RigaQF"
        ColRigaQF.Width = 50
        ColRigaQF.DataPropertyName = "Riga"
        dgQF.Columns.Add(ColRigaQF)

        Dim ColNumAuto As New DataGridViewTextBoxColumn
        ColNumAuto.HeaderText = "N. autorizzazione"
        ColNumAuto.Name = "AutorizzazioneQF"
        ColNumAuto.Width = 118
        ColNumAuto.DataPropertyName = "AutorizzazioneQF"
        dgQF.Columns.Add(ColNumAuto)

        Dim ColOreOrd As New DataGridViewTextBoxColumn
        ColOreOrd.HeaderText = "N. ore ord."
        ColOreOrd.Name = "OreOrdQF"
        ColOreOrd.Width = 90
        ColOreOrd.DataPropertyName = "OreOrdQF"
        dgQF.Columns.Add(ColOreOrd)

        Dim ColOreStraorda As New DataGridViewTextBoxColumn
        ColOreStraorda.HeaderText = "N. ore Straord."
        ColOreStraorda.Name = "OreStraordQF"
        ColOreStraorda.Width = 110
        ColOreStraorda.DataPropertyName = "OreStraordQF"
        dgQF.Columns.Add(ColOreStraorda)

        '-----------------------------------------------

        dgErrori.AutoGenerateColumns = False
        dgErrori.Columns.Clear()

        Dim ColCodErr As New DataGridViewTextBoxColumn
        ColCodErr.HeaderText = "Errore"
        ColCodErr.Name = "CodErr"
        ColCodErr.Width = 40
        ColCodErr.DataPropertyName = "CodErr"
        dgErrori.Columns.Add(ColCodErr)

        Dim ColContesto As New DataGridViewTextBoxColumn
        ColContesto.HeaderText = "Contesto"
        ColContesto.Name = "Contesto"
        ColContesto.Width = 90
        ColContesto.DataPropertyName = "Contesto"
        dgErrori.Columns.Add(ColContesto)

        Dim ColDatiErr As New DataGridViewTextBoxColumn
        ColDatiErr.HeaderText = "Dati Errati"
        ColDatiErr.Name = "DatiErrati"
        ColDatiErr.Width = 150
        ColDatiErr.DataPropertyName = "DatiErrati"
        dgErrori.Columns.Add(ColDatiErr)

        Dim ColDescr As New DataGridViewTextBoxColumn
        ColDescr.HeaderText = "Descrizione"
        ColDescr.Name = "Descrizione"
        ColDescr.Width = 349
        ColDescr.DataPropertyName = "Descrizione"
        dgErrori.Columns.Add(ColDescr)

    End Sub

#Region "  Aziende dipendenti manuali "

    ''' <summary>
    ''' Handles the choice of a DM10 to edit. All edit buttons are disabled first and re-enabled
    ''' only when the node is found and CaricaDM10 succeeds. btnControlla stays off until btnOK has
    ''' written the changes.
    ''' </summary>
    Private Sub dgDM10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDM10.Click

        btnOK.Enabled = False
        btnControlla.Enabled = False
        btnNuovaB.Enabled = False
        btnNuovaD.Enabled = False
        btnNuovaF.Enabled = False

        Try

            pnlErrHelp.Visible = False
            PulisciCampiDM10()

            ' When no whole row is selected, SelectedRows(0) throws, and the empty catch leaves
            ' every button disabled and the fields cleared.
            m_IndiceArrayDM10 = dgDM10.SelectedRows(0).Index

            m_NodoDM10 = NodoDM10()

            If Not m_NodoDM10 Is Nothing Then
                If CaricaDM10() Then
                    btnOK.Enabled = True
                    btnNuovaB.Enabled = True
                    btnNuovaD.Enabled = True
                    btnNuovaF.Enabled = True
                End If
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Fills the form from m_NodoDM10: the payment options and date from the DM10 itself, the
    ''' company and position data from its ancestors, and the A, B, D and F sections through their
    ''' loaders. It returns False when a required element is missing, such as CFAzienda or
    ''' RagSocAzienda.
    ''' </summary>
    Private Function CaricaDM10() As Boolean

        Dim dmEsito As Boolean = True
        Dim dmTQL As String
        Dim dmRP As String
        Dim dmStringaCA As String = ""
        Dim oDm10 As DM10
        Dim oDataEsec As String = ""

        Dim dmNode As System.Xml.XmlNode
        Dim dmNodeAzienda As System.Xml.XmlNode
        Dim dmNodePosContributiva As System.Xml.XmlNode
        Dim dmNodeCA As System.Xml.XmlNode

        Try

            If Not m_NodoDM10 Is Nothing Then

                dmNode = m_NodoDM10
                ' DM10 sits under PosContributiva, which sits under Azienda, matching the path
                ' searched in NodoDM10.
                m_NodoPosContributiva = dmNode.ParentNode
                m_NodoAzienda = dmNode.ParentNode.ParentNode
                m_NodoQa = dmNode.SelectSingleNode("DatiQA")

                m_ListNodeQB = dmNode.SelectNodes("RigaQB")
                m_ListNodeQD = dmNode.SelectNodes("RigaQD")
                m_ListNodeQF = dmNode.SelectNodes("RigaQF")

                'data esecutività
                If Not dmNode.SelectSingleNode("DataEsecutivita") Is Nothing Then
                    oDataEsec = dmNode.SelectSingleNode("DataEsecutivita").InnerXml

                    If oDataEsec <> "" Then
                        ' The stored date is in YYYY-MM-DD form and is shown as DD/MM/YYYY by
                        ' taking characters 9-10, 6-7 and 1-4. An empty element leaves the box
                        ' blank.
                        txtDataEsec.Text = Mid(oDataEsec, 9, 2) & "/" & Mid(oDataEsec, 6, 2) & "/" & Mid(oDataEsec, 1, 4)
                    End If

                End If

                dmTQL = ""

                If Not dmNode.SelectSingleNode("TrattQuotaLav") Is Nothing Then
                    dmTQL = dmNode.SelectSingleNode("TrattQuotaLav").InnerXml
                    ' Only S selects SI. Any other value selects NO, and a missing element leaves
                    ' both options unchecked.
                    If dmTQL = "S" Then
                        optHA.Checked = True
                        optNONHA.Checked = False
                    Else
                        optHA.Checked = False
                        optNONHA.Checked = True
                    End If
                End If

                dmRP = ""

                If Not dmNode.SelectSingleNode("RecPassivo") Is Nothing Then
                    dmRP = dmNode.SelectSingleNode("RecPassivo").InnerXml
                    ' Only C selects compensation (SI). A missing element leaves both options
                    ' unchecked, which ReimpostaXdomOrigine later saves as R.
                    If dmRP = "C" Then
                        CompSI.Checked = True
                        CompNO.Checked = False
                    Else
                        CompSI.Checked = False
                        CompNO.Checked = True
                    End If
                End If

                If Not dmNode.SelectSingleNode("Riga68NumDip") Is Nothing Then
                    txtNumDipRiga68.Text = dmNode.SelectSingleNode("Riga68NumDip").InnerXml
                End If
                If Not m_NodoAzienda Is Nothing Then
                    dmNodeAzienda = m_NodoAzienda
                    txtCFAz.Text = dmNodeAzienda.SelectSingleNode("CFAzienda").InnerXml
                    txtDenomAZ.Text = dmNodeAzienda.SelectSingleNode("RagSocAzienda").InnerXml

                    dmNodeAzienda = Nothing

                    If Not m_NodoPosContributiva Is Nothing Then
                        dmNodePosContributiva = m_NodoPosContributiva
                        If Not dmNodePosContributiva.SelectSingleNode("Matricola") Is Nothing Then
                            txtMatricola.Text = dmNodePosContributiva.SelectSingleNode("Matricola").InnerXml
                        End If

                        If Not dmNodePosContributiva.SelectSingleNode("CaratteristicheContributive/CSC") Is Nothing Then
                            txtCSC.Text = dmNodePosContributiva.SelectSingleNode("CaratteristicheContributive/CSC").InnerXml
                        End If

                        ' Every CA code of the position is joined with " - " into one read-only
                        ' text. For example, codes X and Y give "X - Y".
                        m_ListNodeCA = dmNodePosContributiva.SelectNodes("CaratteristicheContributive/CA")

                        If Not m_ListNodeCA Is Nothing Then
                            If m_ListNodeCA.Count > 0 Then
                                For Each dmNodeCA In m_ListNodeCA
                                    If dmStringaCA = "" Then
                                        dmStringaCA = dmNodeCA.InnerXml
                                    Else
                                        dmStringaCA = dmStringaCA & " - " & dmNodeCA.InnerXml
                                    End If
                                Next
                            End If
                        End If
                        txtStringaCA.Text = dmStringaCA

                        dmNodePosContributiva = Nothing
                    End If


                    '----------------chiama le funzioni che leggono i quadri----------------

                    If Not m_NodoQa Is Nothing Then
                        ' Each section loader runs only when its elements exist. Otherwise the
                        ' lists stay as emptied by PulisciCampiDM10.
                        CaricaDatiQA()
                    End If

                    If Not m_ListNodeQB Is Nothing Then
                        If m_ListNodeQB.Count > 0 Then
                            CaricaRigheQB()
                        End If
                    End If

                    If Not m_ListNodeQD Is Nothing Then
                        If m_ListNodeQD.Count > 0 Then
                            CaricaRigheQD()
                        End If
                    End If

                    If Not m_ListNodeQF Is Nothing Then
                        If m_ListNodeQF.Count > 0 Then
                            CaricaRigheQF()
                        End If
                    End If

                    oDm10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

                    ' The comparison ignores case. The error grid is rebound only when NodoDM10
                    ' found errors for this position.
                    If oDm10.Stato.ToUpper = "ERRATO" Then
                        pnlErr.Visible = True
                        If Not m_ArrayListERR Is Nothing Then
                            If m_ArrayListERR.Count > 0 Then
                                CaricadgErr()
                            End If
                        End If
                    Else
                        pnlErr.Visible = False
                    End If

                End If

            End If

        Catch ex As Exception
            dmEsito = False

        End Try

        Return dmEsito

    End Function

    ''' <summary>
    ''' Turns every RigaQB element into a RigaQB object with Ids counted from 1 and binds dgQB. A
    ''' missing element becomes an empty code or 0. A value CInt cannot convert throws, and the
    ''' error is passed on to CaricaDM10, which then reports failure.
    ''' </summary>
    Private Function CaricaRigheQB() As Boolean
        Dim dmEsito As Boolean


        Dim CodQB As String = ""
        Dim NumDip As Integer
        Dim NumGG As Integer
        Dim Retrib As Integer
        Dim SomDeb As Integer
        Dim IndiceRiga As Integer
        Dim oRigaQB As RigaQB
        Dim dmnodo As System.Xml.XmlNode

        Try

            m_ArrayListQB = New ArrayList


            For Each dmnodo In m_ListNodeQB

                With dmnodo

                    If .SelectSingleNode("CodiceQB") IsNot Nothing Then
                        CodQB = .SelectSingleNode("CodiceQB").InnerXml
                    Else
                        CodQB = ""
                    End If

                    If .SelectSingleNode("NumDip") IsNot Nothing Then
                        NumDip = CInt(.SelectSingleNode("NumDip").InnerXml)
                    Else
                        NumDip = 0
                    End If

                    NumGG = 0

                    ' Days, weeks and hours share the NumGG field, taken from the first of NumGG,
                    ' NumSett or NumOre present. On save the value is always written back as
                    ' NumGG.
                    If .SelectSingleNode("NumGG") IsNot Nothing Then
                        NumGG = CInt(.SelectSingleNode("NumGG").InnerXml)
                    ElseIf .SelectSingleNode("NumSett") IsNot Nothing Then
                        NumGG = CInt(.SelectSingleNode("NumSett").InnerXml)
                    ElseIf .SelectSingleNode("NumOre") IsNot Nothing Then
                        NumGG = CInt(.SelectSingleNode("NumOre").InnerXml)
                    End If

                    If .SelectSingleNode("Retribuzioni") IsNot Nothing Then
                        Retrib = CInt(.SelectSingleNode("Retribuzioni").InnerXml)
                    Else
                        Retrib = 0
                    End If

                    If .SelectSingleNode("SommeADebito") IsNot Nothing Then
                        SomDeb = CInt(.SelectSingleNode("SommeADebito").InnerXml)
                    Else
                        SomDeb = 0
                    End If

                End With '---- fine del primo with

                IndiceRiga = IndiceRiga + 1
                oRigaQB = New RigaQB(IndiceRiga, CodQB, NumDip, NumGG, Retrib, SomDeb)
                m_ArrayListQB.Add(oRigaQB)

            Next

            If m_ArrayListQB IsNot Nothing Then
                If m_ArrayListQB.Count > 0 Then
                    CaricadgQB()
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return dmEsito
    End Function

    ''' <summary>
    ''' Same pattern as CaricaRigheQB for section D: one RigaQD per element, with the code and
    ''' credit amount, Ids from 1, and dgQD bound only when rows were read.
    ''' </summary>
    Private Function CaricaRigheQD() As Boolean

        Dim dmEsito As Boolean

        Dim CodQD As String = ""
        Dim SommeACredito As Integer
        Dim IndiceRiga As Integer
        Dim oRigaQD As RigaQD
        Dim dmnodo As System.Xml.XmlNode

        Try

            m_ArrayListQD = New ArrayList

            For Each dmnodo In m_ListNodeQD


                With dmnodo

                    If .SelectSingleNode("CodiceQD") IsNot Nothing Then
                        CodQD = .SelectSingleNode("CodiceQD").InnerXml
                    Else
                        CodQD = ""
                    End If

                    If .SelectSingleNode("SommeACredito") IsNot Nothing Then
                        ' CType to Integer rounds or throws just like CInt, so a non-numeric
                        ' amount stops the loop, and the catch below swallows the error.
                        SommeACredito = CType(.SelectSingleNode("SommeACredito").InnerXml, Integer)
                    Else
                        SommeACredito = 0
                    End If

                End With

                IndiceRiga = IndiceRiga + 1
                oRigaQD = New RigaQD(IndiceRiga, CodQD, SommeACredito)
                m_ArrayListQD.Add(oRigaQD)

            Next

            If m_ArrayListQD IsNot Nothing Then
                If m_ArrayListQD.Count > 0 Then
                    CaricadgQD()
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
        Return dmEsito
    End Function

    ''' <summary>
    ''' Same pattern for section F. The authorisation number stays text, and both hour counts
    ''' default to 0 when their elements are absent.
    ''' </summary>
    Private Function CaricaRigheQF() As Boolean
        Dim dmEsito As Boolean

        Dim NumAutorizzazione As String = ""
        Dim OreOrd As Integer
        Dim OreSup As Integer
        Dim IndiceRiga As Integer
        Dim oRigaQF As RigaQF
        Dim dmNodo As System.Xml.XmlNode

        Try

            m_ArrayListQF = New ArrayList

            For Each dmNodo In m_ListNodeQF

                With dmNodo

                    If .SelectSingleNode("NumAutorizzazione") IsNot Nothing Then
                        NumAutorizzazione = .SelectSingleNode("NumAutorizzazione").InnerXml
                    Else
                        NumAutorizzazione = ""
                    End If
                    If .SelectSingleNode("NumOreOrdinarie") IsNot Nothing Then
                        OreOrd = CInt(.SelectSingleNode("NumOreOrdinarie").InnerXml)
                    Else
                        OreOrd = 0
                    End If

                    If .SelectSingleNode("NumOreStraordinarie") IsNot Nothing Then
                        OreSup = CInt(.SelectSingleNode("NumOreStraordinarie").InnerXml)
                    Else
                        OreSup = 0
                    End If

                End With

                IndiceRiga = IndiceRiga + 1
                oRigaQF = New RigaQF(IndiceRiga, NumAutorizzazione, OreOrd, OreSup)
                m_ArrayListQF.Add(oRigaQF)

            Next

            If m_ArrayListQF IsNot Nothing Then
                If m_ArrayListQF.Count > 0 Then
                    CaricadgQF()
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return dmEsito

    End Function

    ''' <summary>
    ''' Reads the two headcounts of section A into a new DatiQA, with 0 for any missing element, and
    ''' copies them to the text boxes. It returns False when a value cannot be converted.
    ''' </summary>
    Private Function CaricaDatiQA() As Boolean

        Dim dmesito As Boolean = True
        Dim NumDipOccupati As Integer
        Dim NumdipTD As Integer

        Try
            Dim nodo As System.Xml.XmlNode

            If Not m_NodoQa Is Nothing Then

                nodo = m_NodoQa
                If nodo.SelectSingleNode("NumDipOccupati") IsNot Nothing Then
                    NumDipOccupati = CInt(nodo.SelectSingleNode("NumDipOccupati").InnerXml)
                Else
                    NumDipOccupati = 0
                End If

                If nodo.SelectSingleNode("NumDipTempoDeterminato") IsNot Nothing Then
                    NumdipTD = CInt(nodo.SelectSingleNode("NumDipTempoDeterminato").InnerXml)
                Else
                    NumdipTD = 0
                End If

                nodo = Nothing

            End If

            m_DatiQA = New DatiQA(NumDipOccupati, NumdipTD)

            With m_DatiQA
                txtNumDipOccupati.Text = .NumDipOccupati
                txtNumDipTempoDet.Text = .NumDipTempoDeterminato

            End With

        Catch ex As Exception
            dmesito = False

        End Try

        Return dmesito

    End Function

    ''' <summary>
    ''' Resets everything tied to the previous selection: node references, row lists, error list,
    ''' section A data, grids and fields. The lists are cleared in place rather than replaced, so
    ''' the same objects stay bound. It runs before each new selection and after each confirmation.
    ''' </summary>
    Private Function PulisciCampiDM10() As Boolean

        Dim dmEsito As Boolean

        Try

            ' pulizia variabili private se vengono richiamate in sequenza sulla stessa maschera
            m_NodoPosContributiva = Nothing
            m_NodoAzienda = Nothing
            m_NodoQa = Nothing

            m_ListNodeQB = Nothing
            m_ListNodeQD = Nothing
            m_ListNodeQF = Nothing

            If Not m_ArrayListQB Is Nothing Then
                If m_ArrayListQB.Count > 0 Then
                    m_ArrayListQB.Clear()
                End If
            End If

            If Not m_ArrayListQD Is Nothing Then
                If m_ArrayListQD.Count > 0 Then
                    m_ArrayListQD.Clear()
                End If
            End If

            If Not m_ArrayListQF Is Nothing Then
                If m_ArrayListQF.Count > 0 Then
                    m_ArrayListQF.Clear()
                End If
            End If

            If Not m_ArrayListERR Is Nothing Then
                If m_ArrayListERR.Count > 0 Then
                    m_ArrayListERR.Clear()
                End If
            End If


            m_DatiQA = Nothing
            ' Binding the emptied lists again clears the rows still shown in the grids.
            CaricadgQB()
            CaricadgQD()
            CaricadgQF()
            CaricadgErr()

            pnlErr.Visible = False
            ' pulizia campi di interfaccia
            txtDataEsec.Text = ""
            optHA.Checked = False
            optNONHA.Checked = False
            CompSI.Checked = False
            CompNO.Checked = False
            txtCFAz.Text = ""
            txtDenomAZ.Text = ""
            txtMatricola.Text = ""
            txtCSC.Text = ""
            txtStringaCA.Text = ""
            txtNumDipRiga68.Text = ""
            txtNumDipOccupati.Text = ""
            txtNumDipTempoDet.Text = ""

        Catch ex As Exception
        End Try

        Return dmEsito

    End Function

    '-------------------------scheda Righe QB------------------------------

    Private Sub dgQB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgQB.Click

        Dim indiceRiga As Integer
        Dim oRigaQB As RigaQB
        Dim oDM10 As DM10


        Try
            ' A click outside a selected row makes SelectedRows(0) throw. The row then stays
            ' Nothing and no editor opens.
            indiceRiga = dgQB.SelectedRows(0).Index
            oRigaQB = CType(m_ArrayListQB(indiceRiga), RigaQB)
        Catch ex As Exception
        End Try


        Try
            If Not oRigaQB Is Nothing Then

                oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

                Dim frm As New Util_RigaQB
                ' The editor receives the row and the period shown as MM/YYYY. False marks it as
                ' an edit of an existing row.
                frm.Display(oRigaQB, oDM10.Periodo, False)
                ' A row variable that is Nothing after Display is taken as a request to delete.
                ' The entry at the clicked index is removed, and CaricadgQB renumbers the rest.
                If oRigaQB Is Nothing Then
                    m_ArrayListQB.RemoveAt(indiceRiga)
                End If
                frm.Dispose()
                CaricadgQB()
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the B row editor in new-row mode. When it returns a row, AggiungiRigaQB merges it by
    ''' code. The button is enabled only after a DM10 has loaded, which ensures m_IndiceArrayDM10 is
    ''' set.
    ''' </summary>
    Private Sub btnNuovaB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovaB.Click
        Dim frm As New Util_RigaQB
        Dim oDM10 As DM10

        oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

        Dim oRigaQB As RigaQB

        frm.Display(oRigaQB, oDM10.Periodo, True)

        If Not oRigaQB Is Nothing Then
            If AggiungiRigaQB(oRigaQB) Then
                CaricadgQB()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Merges a row into the B list by CodiceQB. A code already present has its values overwritten,
    ''' and a new code is appended. It returns False only when an exception occurs.
    ''' </summary>
    Private Function AggiungiRigaQB(ByVal riga As RigaQB) As Boolean

        Dim dmTrovato As Boolean = False
        Dim dmesito As Boolean = True
        Dim codice As String

        Try

            codice = riga.CodiceQB

            If Not m_ArrayListQB Is Nothing Then
                If m_ArrayListQB.Count > 0 Then
                    For Each rigaLetta As RigaQB In m_ArrayListQB
                        With rigaLetta
                            ' Every row with the same code is updated, so duplicates already in
                            ' the list all take the new values.
                            If .CodiceQB = codice Then
                                dmTrovato = True
                                .NumDip = riga.NumDip
                                .NumGG = riga.NumGG
                                .SommeADebito = riga.SommeADebito
                                .Retribuzioni = riga.Retribuzioni
                            End If
                        End With
                    Next
                End If
            End If

            If Not dmTrovato Then
                If Not m_ArrayListQB Is Nothing Then
                    If m_ArrayListQB.Count > 0 Then
                        ' A new row gets the next number after the current count. For example,
                        ' with three rows listed, a new code gets Riga 4. CaricadgQB renumbers
                        ' anyway right after.
                        riga.Riga = m_ArrayListQB.Count + 1
                    Else
                        riga.Riga = 1
                    End If
                Else
                    m_ArrayListQB = New ArrayList
                    riga.Riga = 1
                End If

                m_ArrayListQB.Add(riga)
            End If


        Catch ex As Exception
            dmesito = False

        End Try

        Return dmesito


    End Function

    ''' <summary>
    ''' Same merge for section D, keyed on CodiceQD, with only SommeACredito copied into an existing
    ''' row.
    ''' </summary>
    Private Function AggiungiRigaQD(ByVal riga As RigaQD) As Boolean

        Dim dmTrovato As Boolean = False
        Dim dmesito As Boolean = True
        Dim codice As String

        Try

            codice = riga.CodiceQD

            If Not m_ArrayListQD Is Nothing Then
                If m_ArrayListQD.Count > 0 Then
                    For Each rigaLetta As RigaQD In m_ArrayListQD
                        With rigaLetta
                            If .CodiceQD = codice Then
                                dmTrovato = True
                                .SommeACredito = riga.SommeACredito
                            End If
                        End With
                    Next
                End If
            End If

            If Not dmTrovato Then
                If Not m_ArrayListQD Is Nothing Then
                    If m_ArrayListQD.Count > 0 Then
                        ' With no renumbering for D rows, the Riga is simply the count plus one. For
                        ' example, two existing rows give Riga 3.
                        riga.Riga = m_ArrayListQD.Count + 1
                    Else
                        riga.Riga = 1
                    End If
                Else
                    m_ArrayListQD = New ArrayList
                    riga.Riga = 1

                End If

                m_ArrayListQD.Add(riga)
            End If


        Catch ex As Exception
            dmesito = False

        End Try

        Return dmesito


    End Function

    ''' <summary>
    ''' Same merge for section F, keyed on the authorisation number. Only the two hour counts are
    ''' copied into a matching row.
    ''' </summary>
    Private Function AggiungiRigaQF(ByVal riga As RigaQF) As Boolean

        Dim dmTrovato As Boolean = False
        Dim dmesito As Boolean = True
        Dim codice As String

        Try

            codice = riga.AutorizzazioneQF

            If Not m_ArrayListQF Is Nothing Then
                If m_ArrayListQF.Count > 0 Then
                    For Each rigaLetta As RigaQF In m_ArrayListQF
                        With rigaLetta
                            ' The numbers are compared as values padded to twelve digits, so 00123
                            ' and 123 both become 000000000123 and count as the same
                            ' authorisation. A non-numeric number makes CDbl throw, and the method
                            ' returns False without adding the row.
                            If Format(CDbl(.AutorizzazioneQF), "000000000000") = Format(CDbl(codice), "000000000000") Then
                                dmTrovato = True
                                .OreOrdQF = riga.OreOrdQF
                                .OreStraordQF = riga.OreStraordQF
                            End If
                        End With
                    Next
                End If
            End If

            If Not dmTrovato Then
                If Not m_ArrayListQF Is Nothing Then
                    If m_ArrayListQF.Count > 0 Then
                        riga.Riga = m_ArrayListQF.Count + 1
                    Else
                        riga.Riga = 1
                    End If
                Else
                    m_ArrayListQF = New ArrayList
                    riga.Riga = 1

                End If

                m_ArrayListQF.Add(riga)

            End If


        Catch ex As Exception
            dmesito = False
        End Try

        Return dmesito


    End Function

#End Region

    ''' <summary>
    ''' Clears the help panel's title and text as it hides the panel.
    ''' </summary>
    Private Sub btnOKHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKHelp.Click
        Me.lblHelpErr.Text = ""
        Me.lblTitHelp.Text = ""
        Me.pnlErrHelp.Visible = False

    End Sub

    Private Sub dgErrori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgErrori.Click

        Dim codiceErr As String

        Try

            If Not dgErrori.SelectedRows Is Nothing Then
                ' Cell 0 is the CodErr column added first in the Load handler. An empty cell value
                ' skips the help lookup.
                codiceErr = dgErrori.SelectedRows(0).Cells(0).Value

                If Not codiceErr Is Nothing Then
                    CaricaHelpErrori(codiceErr)
                End If
            End If

        Catch ex As Exception
            ' Any exception, including one from clicking with no row selected, is silently dropped
            ' here.
            Err.Clear()
        End Try

    End Sub

    '-----------------------------'nuovi controlli per riga singola DM10
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Writes the edited values into the DM10 node, marks the list entry as Variato and
        ' re-sorts the list, then clears the fields. The operator must pick a position again
        ' before making further edits.
        Try
            If ReimpostaXdomOrigine() Then
                If ReimpostaDgDM10() Then
                    PulisciCampiDM10()
                End If
            End If
            ' These two lines run whatever the result of the steps above, which enables saving
            ' after the first confirmation.
            btnOK.Enabled = False
            btnControlla.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets Stato to Variato and sorts again in descending order of Stato. The DM10 entries then
    ''' read Variato first, then Errato, then entries with an empty Stato. Grid row positions can
    ''' change here, so m_IndiceArrayDM10 is set again only by the next click on dgDM10.
    ''' </summary>
    Private Function ReimpostaDgDM10() As Boolean
        Dim dmEsito As Boolean = True
        Dim oDM10 As DM10
        Try

            oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

            With oDM10
                .Stato = "Variato"
            End With

            Me.m_ArrayListDM10.Sort()
            Me.m_ArrayListDM10.Reverse()

            dmEsito = CaricadgDm10()

        Catch ex As Exception
            dmEsito = False
        End Try
        Return dmEsito
    End Function

    ''' <summary>
    ''' Saves the whole document and, only when that works, sets Continua to 1 and closes the form.
    ''' ShowDialog in CaricaSource then returns.
    ''' </summary>
    Private Sub btnControlla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnControlla.Click
        Try
            If ImpostaFileDaControllare() Then
                m_Continua = 1
                Me.Dispose()
            End If
        Catch ex As Exception
            m_Continua = 2
        End Try
    End Sub

    ''' <summary>
    ''' Builds the copy's name in the source folder by putting an underscore and the counter in
    ''' front of the original file name. For example, the first save of file.xml gives _1file.xml,
    ''' and the next gives _2file.xml. An existing file with that name is overwritten.
    ''' </summary>
    Private Function ImpostaFileDaControllare() As Boolean
        Dim dmEsito As Boolean = True
        Dim dmDirectory As String
        Try
            m_IndiceFileSalvato = m_IndiceFileSalvato + 1
            dmDirectory = IO.Path.GetDirectoryName(m_nomeFileUniEMens)
            m_nomeFileDaRicontrollare = IO.Path.GetFileName(m_nomeFileUniEMens)
            m_nomeFileDaRicontrollare = "_" & m_IndiceFileSalvato & m_nomeFileDaRicontrollare
            m_nomeFileDaRicontrollare = IO.Path.Combine(dmDirectory, m_nomeFileDaRicontrollare)
            m_XDomOrigine.Save(m_nomeFileDaRicontrollare)
        Catch ex As Exception
            dmEsito = False
        End Try
        Return dmEsito
    End Function

    ''' <summary>
    ''' Rebuilds the editable children of m_NodoDM10 from the form: the date, the two options,
    ''' section A, the B, D and F rows, and Riga68NumDip. It returns False when an exception occurs.
    ''' </summary>
    Private Function ReimpostaXdomOrigine() As Boolean

        Dim dmEsito As Boolean = True
        Dim dmChildNodes As Xml.XmlNodeList
        Dim oRigaQB As RigaQB
        Dim oRigaQD As RigaQD
        Dim oRigaQF As RigaQF
        Dim nodo As Xml.XmlNode
        Dim nodoSelezionato As Xml.XmlNode

        Try


            ' The existing elements are removed first so that the ones appended below replace them
            ' instead of being added a second time.
            nodoSelezionato = m_NodoDM10.SelectSingleNode("DataEsecutivita")
            If Not nodoSelezionato Is Nothing Then
                m_NodoDM10.RemoveChild(nodoSelezionato)

            End If

            nodoSelezionato = m_NodoDM10.SelectSingleNode("TrattQuotaLav")
            If Not nodoSelezionato Is Nothing Then
                m_NodoDM10.RemoveChild(nodoSelezionato)

            End If

            nodoSelezionato = m_NodoDM10.SelectSingleNode("RecPassivo")
            If Not nodoSelezionato Is Nothing Then
                m_NodoDM10.RemoveChild(nodoSelezionato)

            End If

            nodoSelezionato = m_NodoDM10.SelectSingleNode("Riga68NumDip")
            If Not nodoSelezionato Is Nothing Then
                m_NodoDM10.RemoveChild(nodoSelezionato)

            End If

            nodo = m_NodoDM10.SelectSingleNode("DatiQA")
            If Not nodo Is Nothing Then
                m_NodoDM10.RemoveChild(nodo)
            End If


            dmChildNodes = m_NodoDM10.SelectNodes("RigaQB")
            If Not dmChildNodes Is Nothing Then
                If dmChildNodes.Count > 0 Then
                    For Each nodo In dmChildNodes
                        m_NodoDM10.RemoveChild(nodo)
                    Next
                End If
            End If

            dmChildNodes = m_NodoDM10.SelectNodes("RigaQD")
            If Not dmChildNodes Is Nothing Then
                If dmChildNodes.Count > 0 Then
                    For Each nodo In dmChildNodes
                        m_NodoDM10.RemoveChild(nodo)
                    Next
                End If
            End If

            dmChildNodes = m_NodoDM10.SelectNodes("RigaQF")
            If Not dmChildNodes Is Nothing Then
                If dmChildNodes.Count > 0 Then
                    For Each nodo In dmChildNodes
                        m_NodoDM10.RemoveChild(nodo)
                    Next
                End If
            End If

            With m_NodoDM10
                ' GESTIONE DEL DM10
                Dim stringa As String = ""
                ' The date is parsed with the Italian date rules, the same DD/MM/YYYY form that
                ' CaricaDM10 shows, whatever the current culture. It is rewritten as YYYY-MM-DD
                ' only when it parses.
                Dim dataEsec As Date
                If txtDataEsec.Text.Trim <> "" Then
                    If Date.TryParse(txtDataEsec.Text, New Globalization.CultureInfo("it-IT"), Globalization.DateTimeStyles.None, dataEsec) Then
                        stringa = Format(dataEsec, "yyyy-MM-dd")
                    End If
                End If

                ' An unparsable or empty date writes no DataEsecutivita element and clears the
                ' text box.
                If stringa <> "" Then
                    Dim nodo1 As Xml.XmlNode
                    ' InsertBefore with no reference node adds the new element as the last child.
                    ' Each element below is therefore added after any children of DM10 that were
                    ' not removed, in the order this method runs.
                    nodo1 = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "DataEsecutivita", ""), Nothing)
                    nodo1.InsertBefore(m_XDomOrigine.CreateTextNode(stringa), Nothing)
                    nodo1 = Nothing
                Else
                    txtDataEsec.Text = stringa
                End If

                ' TrattQuotaLav
                stringa = ""
                ' With neither option checked, N is written. RecPassivo below falls back to R in
                ' the same way.
                If optHA.Checked Then
                    stringa = "S"
                Else
                    stringa = "N"
                End If

                Dim nodoTrattQuotaLav As Xml.XmlNode
                nodoTrattQuotaLav = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "TrattQuotaLav", ""), Nothing)
                nodoTrattQuotaLav.InsertBefore(m_XDomOrigine.CreateTextNode(stringa), Nothing)
                nodoTrattQuotaLav = Nothing
                ' RecPassivo   se 'N'  -> R(imborso)
                '              se 'S' -> C(ompensazione)
                stringa = ""
                If CompSI.Checked Then
                    stringa = "C"
                Else
                    stringa = "R"
                End If

                Dim nodoRecPassivo As Xml.XmlNode
                nodoRecPassivo = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "RecPassivo", ""), Nothing)
                nodoRecPassivo.InsertBefore(m_XDomOrigine.CreateTextNode(stringa), Nothing)

                nodoRecPassivo = Nothing

                If Not m_DatiQA Is Nothing Then
                    m_DatiQA = Nothing

                End If

                ' A blank or non-numeric headcount is saved as 0, and the text box then shows 0.
                ' For example, typing abc for the fixed-term count saves a NumDipTempoDeterminato
                ' of 0.
                Dim NumDipOcc As Integer = 0
                Dim NumDipTD As Integer = 0

                If txtNumDipOccupati.Text <> "" Then
                    If MyIsNumeric(txtNumDipOccupati.Text) Then
                        NumDipOcc = CInt(txtNumDipOccupati.Text)
                    End If
                End If

                If txtNumDipTempoDet.Text <> "" Then
                    If MyIsNumeric(txtNumDipTempoDet.Text) Then
                        NumDipTD = CInt(txtNumDipTempoDet.Text)
                    End If
                End If

                ' m_DatiQA has just been created, so the DatiQA element below is always written,
                ' even when both counts are 0.
                m_DatiQA = New DatiQA(NumDipOcc, NumDipTD)

                If Not m_DatiQA Is Nothing Then

                    With m_DatiQA
                        txtNumDipOccupati.Text = .NumDipOccupati
                        txtNumDipTempoDet.Text = .NumDipTempoDeterminato

                    End With

                    '               <DatiQA>
                    '                 <NumDipOccupati>25</NumDipOccupati>
                    '                 <NumDipTempoDeterminato>3</NumDipTempoDeterminato>
                    '               </DatiQA>
                    Dim nodoDatiQA As Xml.XmlNode
                    nodoDatiQA = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "DatiQA", ""), Nothing)

                    Dim nodoDipOcc As Xml.XmlNode
                    nodoDipOcc = nodoDatiQA.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumDipOccupati", ""), Nothing)
                    nodoDipOcc.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(m_DatiQA.NumDipOccupati)), Nothing)
                    nodoDipOcc = Nothing

                    Dim nodoDipDT As Xml.XmlNode
                    nodoDipDT = nodoDatiQA.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumDipTempoDeterminato", ""), Nothing)
                    nodoDipDT.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(m_DatiQA.NumDipTempoDeterminato)), Nothing)
                    nodoDipDT = Nothing

                    nodoDatiQA = Nothing

                End If 'fine dati qa


                ' One RigaQB element is written per row in list order, always with all five
                ' children. An empty list leaves the DM10 with no B rows.
                If Not m_ArrayListQB Is Nothing Then
                    If m_ArrayListQB.Count > 0 Then
                        For Each oRigaQB In m_ArrayListQB

                            Dim nodoRigaQB As Xml.XmlNode
                            nodoRigaQB = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "RigaQB", ""), Nothing)

                            Dim nodoCodQB As Xml.XmlNode
                            nodoCodQB = nodoRigaQB.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "CodiceQB", ""), Nothing)
                            nodoCodQB.InsertBefore(m_XDomOrigine.CreateTextNode(oRigaQB.CodiceQB), Nothing)
                            nodoCodQB = Nothing

                            Dim NodoDip As Xml.XmlNode
                            NodoDip = nodoRigaQB.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumDip", ""), Nothing)
                            NodoDip.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQB.NumDip)), Nothing)
                            NodoDip = Nothing

                            Dim NodoGG As Xml.XmlNode
                            ' Whether the value was read from NumGG, NumSett or NumOre, it is
                            ' always written back as NumGG.
                            NodoGG = nodoRigaQB.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumGG", ""), Nothing)
                            NodoGG.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQB.NumGG)), Nothing)
                            NodoGG = Nothing

                            Dim NodoRetr As Xml.XmlNode
                            NodoRetr = nodoRigaQB.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "Retribuzioni", ""), Nothing)
                            NodoRetr.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQB.Retribuzioni)), Nothing)
                            NodoRetr = Nothing

                            Dim NodoSomDeb As Xml.XmlNode
                            NodoSomDeb = nodoRigaQB.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "SommeADebito", ""), Nothing)
                            NodoSomDeb.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQB.SommeADebito)), Nothing)
                            NodoSomDeb = Nothing

                            nodoRigaQB = Nothing

                        Next
                    End If
                End If '------------------------------fine riga QB

                'aggiungo il quadro QD se caricato

                If Not m_ArrayListQD Is Nothing Then
                    If m_ArrayListQD.Count > 0 Then
                        ' Each D row becomes a RigaQD element holding its code and credit amount,
                        ' in list order.
                        For Each oRigaQD In m_ArrayListQD

                            Dim nodoRigaQD As Xml.XmlNode
                            nodoRigaQD = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "RigaQD", ""), Nothing)

                            Dim nodoCodQD As Xml.XmlNode
                            nodoCodQD = nodoRigaQD.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "CodiceQD", ""), Nothing)
                            nodoCodQD.InsertBefore(m_XDomOrigine.CreateTextNode(oRigaQD.CodiceQD), Nothing)
                            nodoCodQD = Nothing

                            Dim NodoSommaCred As Xml.XmlNode
                            NodoSommaCred = nodoRigaQD.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "SommeACredito", ""), Nothing)
                            NodoSommaCred.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQD.SommeACredito)), Nothing)
                            NodoSommaCred = Nothing

                            nodoRigaQD = Nothing

                        Next
                    End If
                End If


                'aggiungo il quadro QF se caricato
                If Not m_ArrayListQF Is Nothing Then
                    If m_ArrayListQF.Count > 0 Then
                        For Each oRigaQF In m_ArrayListQF

                            Dim nodoRigaQF As Xml.XmlNode
                            nodoRigaQF = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "RigaQF", ""), Nothing)

                            Dim nodoNumAutorizzazione As Xml.XmlNode
                            nodoNumAutorizzazione = nodoRigaQF.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumAutorizzazione", ""), Nothing)
                            nodoNumAutorizzazione.InsertBefore(m_XDomOrigine.CreateTextNode(oRigaQF.AutorizzazioneQF), Nothing)
                            nodoNumAutorizzazione = Nothing


                            ' Zero hour counts are left out of the element entirely. A row with 0
                            ' ordinary and 0 overtime hours keeps only NumAutorizzazione.
                            If oRigaQF.OreOrdQF > 0 Then
                                Dim nodoOreOrd As Xml.XmlNode
                                nodoOreOrd = nodoRigaQF.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumOreOrdinarie", ""), Nothing)
                                nodoOreOrd.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQF.OreOrdQF)), Nothing)
                                nodoOreOrd = Nothing
                            End If

                            If oRigaQF.OreStraordQF > 0 Then
                                Dim nodoOreStraord As Xml.XmlNode
                                nodoOreStraord = nodoRigaQF.InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "NumOreStraordinarie", ""), Nothing)
                                nodoOreStraord.InsertBefore(m_XDomOrigine.CreateTextNode(CStr(oRigaQF.OreStraordQF)), Nothing)
                                nodoOreStraord = Nothing

                            End If 'fine valorizzazione ore straordinarie

                            nodoRigaQF = Nothing

                        Next
                    End If
                End If
                'fine riga QF

                If txtNumDipRiga68.Text <> "" Then
                    If MyIsNumeric(txtNumDipRiga68.Text) Then
                        If CInt(txtNumDipRiga68.Text) > 0 Then

                            Dim nodoRiga68 As Xml.XmlNode
                            nodoRiga68 = .InsertBefore(m_XDomOrigine.CreateNode(Xml.XmlNodeType.Element, "Riga68NumDip", ""), Nothing)
                            nodoRiga68.InsertBefore(m_XDomOrigine.CreateTextNode(CInt(txtNumDipRiga68.Text)), Nothing)
                            nodoRiga68 = Nothing
                        End If
                    End If
                End If


            End With

        Catch ex As Exception
            dmEsito = False


        End Try

        Return dmEsito

    End Function

    ''' <summary>
    ''' Delegates the numeric test to INPSTOOLS.Utility, so text accepted there must also pass CInt
    ''' in the callers.
    ''' </summary>
    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim u As New INPSTOOLS.Utility
        Return u.MyIsNumeric(Valore)
    End Function

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    ''' <summary>
    ''' Edits or deletes one D row the same way dgQB_Click does for B rows, except that the list is
    ''' not renumbered after a deletion.
    ''' </summary>
    Private Sub dgQD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgQD.Click

        Dim indiceRiga As Integer
        Dim oRigaQD As RigaQD
        Dim oDM10 As DM10


        Try
            indiceRiga = dgQD.SelectedRows(0).Index
            oRigaQD = CType(m_ArrayListQD(indiceRiga), RigaQD)
        Catch ex As Exception
        End Try


        Try
            If Not oRigaQD Is Nothing Then

                oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

                Dim frm As New Util_RigaQD
                frm.Display(oRigaQD, oDM10.Periodo, False)
                If oRigaQD Is Nothing Then
                    m_ArrayListQD.RemoveAt(indiceRiga)
                End If
                frm.Dispose()
                CaricadgQD()
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the D row editor in new-row mode and merges any returned row by code through
    ''' AggiungiRigaQD.
    ''' </summary>
    Private Sub btnNuovaD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovaD.Click
        Dim frm As New Util_RigaQD
        Dim oDM10 As DM10

        oDM10 = CType(m_ArrayListDM10(m_IndiceArrayDM10), DM10)

        Dim oRigaQD As RigaQD

        frm.Display(oRigaQD, oDM10.Periodo, True)

        If Not oRigaQD Is Nothing Then
            If AggiungiRigaQD(oRigaQD) Then
                CaricadgQD()
            End If
        End If



    End Sub

    ''' <summary>
    ''' The F editor is opened without the period, unlike the B and D editors. A returned row is
    ''' merged by authorisation number.
    ''' </summary>
    Private Sub btnNuovaF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovaF.Click
        Dim frm As New Util_RigaQF

        Dim oRigaQF As RigaQF

        frm.Display(oRigaQF, True)

        If Not oRigaQF Is Nothing Then
            If AggiungiRigaQF(oRigaQF) Then
                CaricadgQF()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Edits or deletes one F row. A Nothing row variable after Display removes the entry at the
    ''' clicked index.
    ''' </summary>
    Private Sub dgQF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgQF.Click

        Dim indiceRiga As Integer
        Dim oRigaQF As RigaQF


        Try
            indiceRiga = dgQF.SelectedRows(0).Index
            oRigaQF = CType(m_ArrayListQF(indiceRiga), RigaQF)
        Catch ex As Exception
        End Try


        Try
            If Not oRigaQF Is Nothing Then

                Dim frm As New Util_RigaQF
                frm.Display(oRigaQF, False)
                If oRigaQF Is Nothing Then
                    m_ArrayListQF.RemoveAt(indiceRiga)
                End If
                frm.Dispose()
                CaricadgQF()
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub dgQD_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgQD.CellContentClick

    End Sub

    ''' <summary>
    ''' Closes the dialog without touching m_Continua, so the caller sees the last value it was
    ''' given.
    ''' </summary>
    Private Sub btnESC_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESC.Click
        Me.Dispose()
    End Sub

#Region "classe dati quadro A"
    ''' <summary>
    ''' Headcounts of section A (occupied and fixed-term employees). CaricaDatiQA creates one from
    ''' the file, and ReimpostaXdomOrigine creates one from the text boxes before writing DatiQA.
    ''' </summary>
    Public Class DatiQA
        Private m_NumDipOccupati As Integer
        Private m_NumDipTempoDeterminato As Integer

        Public Sub New(ByVal NumDip As Integer, ByVal NumDipTD As Integer)
            m_NumDipOccupati = NumDip
            m_NumDipTempoDeterminato = NumDipTD

        End Sub
        Public Property NumDipTempoDeterminato() As Integer
            Get
                Return m_NumDipTempoDeterminato
            End Get
            Set(ByVal Value As Integer)
                m_NumDipTempoDeterminato = Value
            End Set
        End Property

        Public Property NumDipOccupati() As Integer
            Get
                Return m_NumDipOccupati
            End Get
            Set(ByVal Value As Integer)
                m_NumDipOccupati = Value
            End Set
        End Property


    End Class
#End Region

#Region "Classe per l'elenco Aziende"
    ''' <summary>
    ''' One selectable position in dgDM10: matricola, period, and a Stato that is empty, Errato or
    ''' Variato. It implements IComparable so that the list can be sorted by Stato.
    ''' </summary>
    Public Class DM10
        Implements IComparable

        Private m_Riga As Integer
        Private m_Matricola As String
        Private m_Periodo As String
        Private m_Stato As String

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Sorting uses only Stato, so entries with the same Stato have no guaranteed order
            ' among themselves.
            Return (Me.m_Stato.CompareTo(CType(obj, DM10).Stato))
        End Function

        Public ReadOnly Property Riga() As Integer
            Get
                Return m_Riga
            End Get
        End Property

        Public ReadOnly Property Matricola() As String

            Get
                Return m_Matricola
            End Get
        End Property

        ''' <summary>
        ''' The period exactly as read from AnnoMeseDenuncia. NodoDM10 and the error lookup compare
        ''' against this raw text.
        ''' </summary>
        Public ReadOnly Property PeriodoDM() As String
            Get
                Return m_Periodo
            End Get
        End Property

        Public ReadOnly Property Periodo() As String
            Get
                ' Turns a YYYY-MM period into MM/YYYY for display by taking characters 6-7 and
                ' 1-4. The row editors receive this form too.
                Return Mid(m_Periodo, 6, 2) & "/" & Mid(m_Periodo, 1, 4)
            End Get
        End Property

        Public Property Stato() As String
            Get
                Return m_Stato
            End Get
            Set(ByVal Value As String)
                m_Stato = Value
            End Set
        End Property

        Public Sub New(ByVal riga As Integer, ByVal matr As String, ByVal periodo As String, ByVal stato As String)
            m_Riga = riga
            m_Matricola = matr
            m_Periodo = periodo
            m_Stato = stato
        End Sub

    End Class
#End Region

End Class
