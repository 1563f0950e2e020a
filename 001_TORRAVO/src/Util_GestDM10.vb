Imports System.Xml
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data
Imports System.Text
Imports System.Web.Services.Protocols
Imports TORRAVO.CCUniEMens
Imports System.Configuration
Imports Validatore

''' <summary>
''' Form that runs one declaration file through four phases, each with its own status row: schema
''' validation (1), fetching missing contribution codes (2), extended checks (3) and writing the
''' checked output file (4). Phase 0 is the file row. Elaborazione runs a phase and, on success,
''' starts the next one, so 1 leads to 2 and 2 leads to 3. Phase 3 always stops and waits for the
''' user, and only btnContinua starts phase 4. DisplayFase sets the labels, colours and buttons for
''' every phase and state, so the form's visible state lives in that one method.
''' </summary>
Public Class Util_GestDM10

#Region "Variabili e Costanti Modulo"
    ''' <summary>
    ''' Path of the flat file passed to Display. lblScelta shows its name, and GeneraDM10Flat writes
    ''' the output next to it with "_OK" added to the base name, keeping its extension.
    ''' </summary>
    Private m_nomeFileOrigine As String = ""
    ''' <summary>
    ''' A new instance is made on each SchemaOK call and disposed in its Finally block, so no
    ''' earlier validation carries over.
    ''' </summary>
    Private WithEvents m_VV As Validatore.New2005.Validatore
    ''' <summary>
    ''' Shared by ImpostaTCTL, InserisciCarContr_Uni and ControlliOK. Each of them creates a new
    ''' Transform from its own stylesheet and disposes it in Finally, so a call must not rely on an
    ''' instance left by another call.
    ''' </summary>
    Private WithEvents m_TR As Validatore.New2005.Transform


    ''' <summary>
    ''' Input XML path passed to Display. btnOK_Click may rewrite this file in place through
    ''' EliminaCC before validation starts.
    ''' </summary>
    Private m_NomeFileUNIEMENS As String
    Private m_NomeFileFlat As String
    Private m_DirTemp As String
    ''' <summary>
    ''' Working file that phase 3 and phase 4 read. It starts as Temp\&lt;base&gt;_CC.xml. CCOK
    ''' points it at m_fileValidato when no codes had to be fetched or the fetch failed.
    ''' btn_Gest1_Click replaces it with the file returned by the editing form.
    ''' </summary>
    Private m_NomefileCC As String

    Private m_NomefileXSLTCC_Local As String
    ''' <summary>
    ''' Final output path. GeneraDM10Flat builds it, and the phase 4 success message shows its file
    ''' name and folder.
    ''' </summary>
    Private m_NomeFileControllato As String
    ''' <summary>
    ''' Written only by RicompilaXMLDatiMittente and read as input by GeneraDM10Flat's stylesheet.
    ''' Display deletes any leftover copy, so phase 4 cannot pick up an older run's data.
    ''' </summary>
    Private m_NomeFileOK As String
    ''' <summary>
    ''' Temp\LogVal.xml. Schema validation writes into it first, and ControlliOK overwrites it with
    ''' the extended-check results. Each "Esito" button shows whatever was written last.
    ''' </summary>
    Private m_NomefileLOG As String
    Private m_NomefileXSLT_Local As String
    Private m_NomefileXSLT_Flat As String

    Private m_NomeFileBackup As String
    ''' <summary>
    ''' Output of ImpostaTCTL. When that transform succeeds, SchemaOK validates this file instead of
    ''' the original input.
    ''' </summary>
    Private m_NomeFileTCTL As String
    Private m_NomefileXSD_Local As String
    ''' <summary>
    ''' The file that passed schema validation: the TCTL file or the original input. It is the input
    ''' to phase 2, and the fallback shown by btn_CC_Click.
    ''' </summary>
    Private m_fileValidato As String
    ''' <summary>
    ''' True when at least one position lacked a CSC code, so a fetch was attempted. DisplayFase(2,
    ''' 1) uses it to choose between the "done" and "not needed" messages.
    ''' </summary>
    Private m_bCCDaPrelevare As Boolean
    Private m_bPresentiCC As Boolean
    ''' <summary>
    ''' Set whenever an exception is caught. In that case the failure states of DisplayFase hide the
    ''' "Esito" button for the phase, because the log may not describe a completed check.
    ''' </summary>
    Private m_bDaErrore As Boolean
    ''' <summary>
    ''' Set only when Display itself fails. It makes btnEsci end the whole application instead of
    ''' just closing this form.
    ''' </summary>
    Private m_bDaErroreDisplay As Boolean
    ''' <summary>
    ''' Suffixes shown after each phase's label in the status rows.
    ''' </summary>
    Private msgValida_OK As String = " completata con successo."
    Private msgValida_KO As String = " non effettuata: presenti errori."
    Private msgPrelievo_OK As String = " effettuato con successo."
    Private msgPrelievo_KO As String = " non riuscito."
    Private msgPreleva_Si As String = " in corso..."
    Private msgPreleva_NO As String = " non necessario."
    Private msgControllo_OK As String = " esito positivo."
    Private msgControllo_KO As String = "   nel file sono presenti errori bloccanti."
    Private msgControllo_KOGRAV1 As String = " presenti possibili errori nel file."
    Private msgControllo_KOGRAV2 As String = " presenti errori nel file."
    Private msgControllo_Continua As String = " continua l'elaborazione dei dati."
    Private msgSalvaFile_OK As String = " effettuata con successo."
    Private msgSalvaFile_KO As String = " non riuscito."
    ''' <summary>
    ''' Message text from the last caught exception. Once it is non-empty, the failure states show
    ''' it instead of the generic text. Nothing in this class sets it back to empty.
    ''' </summary>
    Private m_MsgERR As String
    Private Const cstFaseValidazione As Integer = 1
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3
    ''' <summary>
    ''' Severity from 0 to 3 returned by ControlliOK. It selects the phase 3 display state, decides
    ''' whether btn_Gest1 passes the log to the editor, and is forced to 3 when the editor returns a
    ''' result other than 0 or 1.
    ''' </summary>
    Private m_Gravita As Integer

    Private m_Parent As Object

    ''' <summary>
    ''' Read from Index.xml by Display. Both must be non-empty for Display to proceed.
    ''' </summary>
    Private m_VersCtrl As String
    Private m_VersProt As String
    Private m_FileIndex As String

    ''' <summary>
    ''' Stays True until the user has reviewed the findings (btn_ctrl1) or edited the data
    ''' (btn_Gest1) and no error with gravita above 2 remains. While it is True, DisplayFase(3, 2)
    ''' keeps Continua disabled for severity-2 findings.
    ''' </summary>
    Private m_bPrimaVolta As Boolean = True

#End Region


#Region "Interfaccia"

    ''' <summary>
    ''' Works out every path, reads the version pair, deletes temp files left by earlier runs, sets
    ''' the phase 0 row, and then shows the form modally. ShowDialog blocks until the form closes,
    ''' and from then on all work is driven by the button events below.
    ''' </summary>
    Public Function Display(ByVal NomeFileUNIEMens As String, ByVal NomeFileFlat As String) As Boolean

        ' Every support file is found relative to the application base folder: Controlli\XSLT,
        ' Controlli\XSD, Controlli\Index.xml, Temp and (in phase 2) CarContr.
        Dim dir_Root As String = AppDomain.CurrentDomain.BaseDirectory
        Dim dir_xslt As String = IO.Path.Combine(dir_Root, "Controlli\XSLT")
        Dim dir_xsd As String = IO.Path.Combine(dir_Root, "Controlli\XSD")
        Dim msg_Er As String
        m_FileIndex = IO.Path.Combine(dir_Root, "Controlli\Index.xml")

        'File di supporto
        m_NomefileXSLT_Flat = IO.Path.Combine(dir_xslt, "GeneraDM10flat.xslt")

        m_bDaErrore = False

        Try

            'imposta variabili globali
            m_NomeFileUNIEMENS = NomeFileUNIEMens
            m_nomeFileOrigine = NomeFileFlat


            'imposta form
            DisplayFase(0, 0)

            Dim bProcedi As Boolean

            'carica le variabili globali per i confronti tra versioni
            m_DirTemp = IO.Path.Combine(dir_Root, "Temp")

            ' The Temp folder must already exist. The log, the _CC, _OK and _UNIEMensTCTL files
            ' and the flat intermediate are all written there.
            bProcedi = IO.Directory.Exists(m_DirTemp)

            If bProcedi Then
                bProcedi = IO.File.Exists(m_FileIndex)
            Else
                msg_Er = "File: " & m_FileIndex & " non trovato"
            End If

            If bProcedi Then ' legge il file che contiene le versioni
                Dim myFile As XPathDocument = New XPathDocument(m_FileIndex)
                Dim myNav As XPathNavigator = myFile.CreateNavigator()
                Dim myExpr As XPathExpression

                ' Selects every Versione element anywhere below the document element. For each
                ' one, the first child is checked for VersCtrl and the later siblings for
                ' VersProt. With several Versione elements, the last values read are the ones
                ' kept.
                myExpr = myNav.Compile("*//Versione")

                Dim myIterator As XPathNodeIterator = myNav.Select(myExpr)
                Dim strNomeCampo As String

                If myIterator.Count > 0 Then
                    While myIterator.MoveNext
                        Dim NodoVersione As XPathNavigator = myIterator.Current

                        NodoVersione.MoveToFirstChild()

                        strNomeCampo = NodoVersione.Name

                        Select Case strNomeCampo

                            Case "VersCtrl"
                                m_VersCtrl = myIterator.Current.Value
                        End Select

                        While NodoVersione.MoveToNext

                            strNomeCampo = NodoVersione.Name

                            Select Case strNomeCampo
                                Case "VersProt"
                                    m_VersProt = myIterator.Current.Value
                            End Select
                        End While

                        NodoVersione = Nothing

                    End While
                End If

            End If

            ' VB string comparison treats Nothing as "", so a version element missing from
            ' Index.xml stops the run here just as an empty one does.
            If m_VersCtrl <> "" And m_VersProt <> "" Then
                bProcedi = True
            Else
                msg_Er = "Non è possibile procedere alla verifica della versione"
            End If


            If bProcedi Then
                bProcedi = IO.File.Exists(m_NomeFileUNIEMENS)
            Else
                msg_Er = "File: " & m_NomeFileUNIEMENS & " non trovato"
            End If

            If bProcedi Then

                ' One shared log path. Phase 1 writes it and phase 3 overwrites it.
                m_NomefileLOG = m_DirTemp & "\LogVal.xml"

                m_NomefileXSLT_Local = IO.Path.Combine(dir_xslt, "UNIEMens.xslt")
                m_NomefileXSLTCC_Local = IO.Path.Combine(dir_xslt, "UNIEMens_CC.xslt")
                m_NomefileXSD_Local = IO.Path.Combine(dir_xsd, "UNIEMens.xsd")

                'Determino i nomi dei files
                Dim Stringa As String
                Dim StringaPath As String
                ' All working names come from the input's base name. For example, input
                ' C:\Dati\AZ01.xml gives Temp\AZ01_CC.xml, Temp\AZ01_OK.xml and
                ' Temp\AZ01_UNIEMensTCTL.xml.
                StringaPath = IO.Path.GetFileNameWithoutExtension(m_NomeFileUNIEMENS)

                Stringa = StringaPath
                Stringa &= "_CC.xml"
                m_NomefileCC = IO.Path.Combine(m_DirTemp, Stringa)

                Stringa = StringaPath
                Stringa &= "_OK.xml"
                m_NomeFileOK = IO.Path.Combine(m_DirTemp, Stringa)

                Stringa = StringaPath
                Stringa &= "_UNIEMensTCTL.xml"
                m_NomeFileTCTL = IO.Path.Combine(m_DirTemp, Stringa)


            End If

            'File temp
            If IO.File.Exists(m_NomefileCC) Then
                IO.File.Delete(m_NomefileCC)
            End If

            If IO.File.Exists(m_NomeFileOK) Then
                IO.File.Delete(m_NomeFileOK)
            End If

            If IO.File.Exists(m_NomeFileTCTL) Then
                IO.File.Delete(m_NomeFileTCTL)
            End If

            ' State 1 turns the file row green. State 2 shows the error panel and hides btnOK, so
            ' the user can only exit.
            If bProcedi Then
                DisplayFase(0, 1)
            Else
                DisplayFase(0, 2)
            End If

            ' Modal: this call returns only after btnEsci disposes the form.
            Me.ShowDialog()

        Catch ex As Exception
            ' Marks the failure so btnEsci ends the application. If no message is stored yet, the
            ' error text is stored, the failed phase 0 state is shown, and the dialog is opened so
            ' the user can see it.
            m_bDaErroreDisplay = True
            If m_MsgERR <> "" Then
                lblMSG.Text = m_MsgERR
            Else
                m_MsgERR = Err.Description

                DisplayFase(0, 2)

                Me.Visible = False
                Me.ShowDialog()
            End If
        End Try


    End Function

    Public Function FormParent() As Object
        Return m_Parent
    End Function

    ''' <summary>
    ''' Runs one phase and, on success, calls itself for the next one. The phase number is a String,
    ''' so integer arguments such as Elaborazione(2) are converted and match Case "2". Each
    ''' recursive call has its own Try, so an exception is shown against the phase where it
    ''' happened.
    ''' </summary>
    Private Sub Elaborazione(ByVal idfase As String)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Exit stays disabled while a phase runs. Every final DisplayFase state turns it back on.
        btnEsci.Enabled = False
        lblMSG.Text = ""
        Try
            Select Case idfase

                Case "0" 'esce

                    Exit Sub

                Case "1" 'validazione

                    ' A fresh validation restarts the review cycle, so Continua begins disabled
                    ' again.
                    m_bPrimaVolta = True
                    DisplayFase(1, 0)

                    ' On success the chain moves on to phase 2. On failure the red state offers
                    ' the log through btn_V.
                    If SchemaOK() Then
                        DisplayFase(1, 1)

                        'Prosegue
                        Elaborazione(2)
                    Else
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        DisplayFase(1, 2)
                        Exit Sub

                    End If


                Case "2" 'prelievo cc
                    DisplayFase(2, 0)
                    ' CCOK succeeds only if every position has a CSC code after any fetch.
                    ' Otherwise the red state offers btn_CC to list the positions still missing
                    ' one.
                    If CCOK() Then
                        DisplayFase(2, 1)

                        'Prosegue
                        Elaborazione(3)
                    Else
                        DisplayFase(2, 2)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                Case "3" 'controlli

                    DisplayFase(3, 0)
                    m_Gravita = ControlliOK()

                    ' Maps severity to display state. 0 shows the green row with Gestione and
                    ' Continua. 1 and 2 show the review state. 3 shows the blocking state with
                    ' only the log viewer. Every branch stops, so phase 4 always needs a click.
                    Select Case m_Gravita

                        Case 0 'esito positivo
                            DisplayFase(3, 1)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub

                        Case 1 'errori possibili
                            DisplayFase(3, 2)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub

                        Case 2 'errori forzabili

                            DisplayFase(3, 2)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub

                        Case 3
                            DisplayFase(3, 3)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub

                    End Select

                Case "4" 'Genera DM10

                    DisplayFase(4, 0)

                    ' The order is required. GeneraDM10Flat reads m_NomeFileOK, which only
                    ' RicompilaXMLDatiMittente writes, and Display deleted any older copy.
                    If RicompilaXMLDatiMittente() Then


                        If GeneraDM10Flat() Then
                            DisplayFase(4, 1)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        Else
                            DisplayFase(4, 2)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    Else
                        DisplayFase(4, 2)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

            End Select


        Catch ex As Exception
            ' m_bDaErrore makes the failure state hide the "Esito" button. m_MsgERR supplies the
            ' panel text. The Case values are numbers compared against the String argument, and VB
            ' converts them for the comparison.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            m_bDaErrore = True
            m_MsgERR = Err.Description

            Select Case idfase

                Case 0
                    DisplayFase(0, 2)
                Case 1
                    DisplayFase(1, 2)
                Case 2
                    DisplayFase(2, 2)
                Case 3
                    DisplayFase(3, 2)
                Case 4
                    DisplayFase(4, 2)

            End Select

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Shows one phase's status. IdFase is the phase from 0 to 4. Stato 0 means running, 1 success,
    ''' 2 failure or review, 3 blocking findings (phase 3 only) and 5 proceeding to phase 4 (phase 3
    ''' only). Every call ends with Refresh, because the phases run synchronously on the UI thread
    ''' and the form would not repaint otherwise.
    ''' </summary>
    Private Function DisplayFase(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean

        Try
            Select Case IdFase

                Case 0
                    Select Case Stato

                        Case 0
                            ' Shows the flat file's name, not the XML path being validated.
                            lblScelta.Text = IO.Path.GetFileName(m_nomeFileOrigine)
                            lblValida.Visible = True


                        Case 1
                            lbl_F.ForeColor = Color.Green
                            ' A new bold Font is built from the current one each time, keeping its
                            ' family and size.
                            Dim fntNew1 As New Font(lbl_F.Font, FontStyle.Bold)
                            lbl_F.Font = fntNew1

                            lblScelta.ForeColor = Color.Green
                            Dim fntNew As New Font(lblScelta.Font, FontStyle.Bold)
                            lblScelta.Font = fntNew


                        Case 2
                            lbl_F.ForeColor = Color.Red
                            Dim fntNew1 As New Font(lbl_F.Font, FontStyle.Bold)
                            lbl_F.Font = fntNew1

                            lblMSG.ForeColor = Color.Red
                            btnOK.Visible = False
                            btnEsci.Enabled = True
                            If m_MsgERR = "" Then
                                lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                lblMSG.Text = m_MsgERR
                            End If

                            pnlMsg.Visible = True
                            lblMSG.Visible = True

                            btnEsci.Enabled = True

                    End Select


                Case 1
                    Select Case Stato
                        Case 0
                            lblValida.Text = " in corso..."


                        Case 1
                            lblValida.Text = msgValida_OK
                            lblValida.ForeColor = Color.Green
                            Dim fntNew1 As New Font(lblValida.Font, FontStyle.Bold)
                            lblValida.Font = fntNew1

                            lbl_V.ForeColor = Color.Green
                            Dim fntNew2 As New Font(lbl_V.Font, FontStyle.Bold)
                            lbl_V.Font = fntNew2

                        Case 2
                            ' The log button appears only when validation actually ran and wrote
                            ' its findings, not after an exception.
                            If m_bDaErrore Then
                                btn_V.Visible = False
                            Else
                                btn_V.Visible = True
                            End If
                            lblValida.Text = msgValida_KO
                            lblValida.ForeColor = Color.Red
                            Dim fntNew1 As New Font(lblValida.Font, FontStyle.Bold)
                            lblValida.Font = fntNew1

                            lbl_V.ForeColor = Color.Red
                            Dim fntNew2 As New Font(lbl_V.Font, FontStyle.Bold)
                            lbl_V.Font = fntNew2

                            lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                lblMSG.Text = m_MsgERR
                            End If

                            btnEsci.Enabled = True
                            pnlMsg.Visible = True
                            lblMSG.Visible = True

                    End Select
                Case 2
                    Select Case Stato

                        Case 0
                            lblPrelievo.Text = " in corso..."

                        Case 1
                            ' One success colour, but a different message depending on whether
                            ' anything had to be fetched.
                            If m_bCCDaPrelevare Then
                                lblPrelievo.Text = msgPrelievo_OK
                            Else
                                lblPrelievo.Text = msgPreleva_NO
                            End If
                            lblPrelievo.ForeColor = Color.Green
                            Dim fntNew As New Font(lblPrelievo.Font, FontStyle.Bold)
                            lblPrelievo.Font = fntNew

                            lbl_P.ForeColor = Color.Green
                            Dim fntNew2 As New Font(lbl_P.Font, FontStyle.Bold)
                            lbl_P.Font = fntNew2

                        Case 2
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            lblPrelievo.Text = msgPrelievo_KO
                            lblPrelievo.ForeColor = Color.Red
                            Dim fntNew As New Font(lblPrelievo.Font, FontStyle.Bold)
                            lblPrelievo.Font = fntNew
                            lbl_P.ForeColor = Color.Red
                            Dim fntNew2 As New Font(lbl_P.Font, FontStyle.Bold)
                            lbl_P.Font = fntNew2

                            lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                lblMSG.Text = m_MsgERR
                            End If


                            lblMSG.Visible = True
                            pnlMsg.Visible = True

                            ' After an ordinary failure the user can open the list of positions
                            ' still missing a code. From that list, btn_CC_Click can resume at
                            ' phase 3.
                            If Not m_bDaErrore Then
                                btn_CC.Visible = True

                            Else
                                btn_CC.Visible = False
                            End If
                            btnEsci.Enabled = True

                    End Select

                Case 3
                    Select Case Stato

                        Case 0
                            lblControllo.Text = " in corso..."
                            ' Hides Continua while checks run or re-run, so phase 4 cannot start
                            ' from an older result.
                            btnContinua.Visible = False
                            btnContinua.Enabled = False


                        Case 1
                            lblControllo.Text = msgControllo_OK
                            lblControllo.ForeColor = Color.Green
                            Dim fntNew As New Font(lblControllo.Font, FontStyle.Bold)
                            lblControllo.Font = fntNew

                            lbl_C.ForeColor = Color.Green
                            Dim fntNew2 As New Font(lbl_C.Font, FontStyle.Bold)
                            lbl_C.Font = fntNew2

                            ' No findings: the user may still open the editor, or go straight on
                            ' with Continua.
                            btn_Gest1.Visible = True
                            btn_Gest1.Enabled = True
                            btnContinua.Visible = True
                            btnContinua.Enabled = True

                        ' Blocking findings: Gestione and Continua stay hidden, and only the log
                        ' viewer is offered, unless an exception occurred.
                        Case 3
                            If m_bDaErrore Then
                                btn_ctrl.Visible = False
                            Else
                                btn_ctrl.Visible = True
                            End If
                            lblControllo.Text = msgControllo_KO
                            lblControllo.ForeColor = Color.Red
                            Dim fntNew As New Font(lblControllo.Font, FontStyle.Bold)
                            lblControllo.Font = fntNew
                            lbl_C.ForeColor = Color.Red
                            Dim fntNew2 As New Font(lbl_C.Font, FontStyle.Bold)
                            lbl_C.Font = fntNew2

                            lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                lblMSG.Text = "L'elaborazione è stata sospesa per la presenza di errori sui dati aziendali (dati non modificabili) "
                            Else
                                lblMSG.Text = m_MsgERR
                            End If

                            pnlMsg.Visible = True

                            btnEsci.Enabled = True
                        ' Review state for severities 1 and 2. Severity 1 enables Continua at
                        ' once. Severity 2 enables it only once m_bPrimaVolta is False. For
                        ' example, on a first run with severity 2, Continua stays disabled until
                        ' btn_ctrl1 or btn_Gest1 confirms that no error above gravita 2 remains.
                        Case 2
                            lblControllo.Text = msgControllo_KO
                            lblControllo.ForeColor = Color.Red
                            Dim fntNew As New Font(lblControllo.Font, FontStyle.Bold)
                            lblControllo.Font = fntNew
                            lbl_C.ForeColor = Color.Red
                            Dim fntNew2 As New Font(lbl_C.Font, FontStyle.Bold)
                            lbl_C.Font = fntNew2

                            lblMSG.ForeColor = Color.Red

                            btn_ctrl1.Visible = True
                            btn_Gest1.Visible = True
                            btn_Gest1.Enabled = True
                            btnContinua.Visible = True

                            'gestione Continua
                            If m_bPrimaVolta Then
                                btnContinua.Enabled = False
                            Else
                                btnContinua.Enabled = True
                            End If

                            btn_ctrl.Visible = False

                            If m_Gravita = 1 Then
                                btnContinua.Enabled = True
                                lblMSG.Text = "Elaborazione sospesa per presenza  possibili errori "
                                lblControllo.Text = msgControllo_KOGRAV1

                            ElseIf m_Gravita = 2 Then
                                lblMSG.Text = "Elaborazione sospesa per presenza errori forzabili"
                                lblControllo.Text = msgControllo_KOGRAV2

                            End If


                            pnlMsg.Visible = True
                            lblMSG.Visible = True


                            btnEsci.Enabled = True

                        Case 4

                        ' Entered from btnContinua just before phase 4. It hides every phase 3
                        ' button so the checks cannot be reopened while the file is being written.
                        Case 5
                            lblControllo.Text = msgControllo_Continua
                            btnEsci.Enabled = True
                            btn_ctrl.Visible = False
                            btn_ctrl1.Visible = False
                            btn_Gest1.Visible = False
                            btnContinua.Visible = False

                            lblMSG.Text = ""
                            lblControllo.ForeColor = Color.Green
                            Dim fntNew As New Font(lblControllo.Font, FontStyle.Bold)
                            lblControllo.Font = fntNew

                            lbl_C.ForeColor = Color.Green
                            Dim fntNew2 As New Font(lbl_C.Font, FontStyle.Bold)
                            lbl_C.Font = fntNew2

                    End Select

                Case 4
                    Select Case Stato
                        Case 0

                            lblSalvaFile.Text = " in corso..."


                        Case 1
                            pnlMsg.Visible = True
                            lblSalvaFile.Text = msgSalvaFile_OK
                            lblSalvaFile.ForeColor = Color.Green
                            Dim fntNew As New Font(lblSalvaFile.Font, FontStyle.Bold)
                            lblSalvaFile.Font = fntNew

                            lbl_S.ForeColor = Color.Green
                            Dim fntNew2 As New Font(lbl_S.Font, FontStyle.Bold)
                            lbl_S.Font = fntNew2

                            lblMSG.ForeColor = Color.Green
                            lblMSG.Text = "Elaborazione terminata con successo " & vbCrLf
                            ' The message names the output file and its folder, both taken from
                            ' m_NomeFileControllato.
                            lblMSG.Text = "Il file " & IO.Path.GetFileName(m_NomeFileControllato) & " è stato salvato regolarmente" & vbCrLf
                            lblMSG.Text &= "nella cartella: " & IO.Path.GetDirectoryName(m_NomeFileControllato)

                            lblMSG.ForeColor = Color.Green

                            btnEsci.Enabled = True

                        Case 2
                            pnlMsg.Visible = True
                            lblSalvaFile.Text = msgSalvaFile_KO
                            lblSalvaFile.ForeColor = Color.Red
                            Dim fntNew As New Font(lblSalvaFile.Font, FontStyle.Bold)
                            lblSalvaFile.Font = fntNew
                            lbl_S.ForeColor = Color.Red
                            Dim fntNew2 As New Font(lbl_S.Font, FontStyle.Bold)
                            lbl_S.Font = fntNew2

                            lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                lblMSG.Text = m_MsgERR
                            End If


                            pnlMsg.Visible = True
                            lblMSG.Visible = True

                            btnEsci.Enabled = True

                        Case Else
                            btnEsci.Enabled = True

                    End Select


            End Select

            ' Forces an immediate repaint, because the caller keeps the UI thread busy with the
            ' next step.
            Me.Refresh()


            Return True

        Catch ex As Exception
            m_bDaErrore = True
            ' Re-raises with the same number and puts the method name in front of Source. As
            ' errors pass through nested calls, Source builds up a path such as
            ' "DisplayFase-->...".
            Err.Raise(Err.Number, "DisplayFase-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function


#End Region


#Region "Funzioni di Utilita'"



    ''' <summary>
    ''' Runs ImpostaTCTL first. If that transform succeeds its output is validated, and otherwise
    ''' the original input is. Validation findings go to m_NomefileLOG for btn_V. m_fileValidato is
    ''' set only when the file conforms, so phase 2 never reads a file that failed the schema.
    ''' </summary>
    Private Function SchemaOK() As Boolean
        Dim Ris As Boolean = False
        Ris = ImpostaTCTL()
        Dim NomeFileDaControllare As String
        If Ris Then
            NomeFileDaControllare = m_NomeFileTCTL
        Else
            NomeFileDaControllare = m_NomeFileUNIEMENS
        End If

        Dim LogVal As System.Xml.XmlTextWriter = Nothing
        Try

            LogVal = New System.Xml.XmlTextWriter(m_NomefileLOG, Encoding.UTF8)

            ' The validator is built from UNIEMens.xsd. Validate returns False when the file does
            ' not conform, writing its findings through the log writer.
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            If Not IsNothing(m_VV) Then

                If Not m_VV.Validate(NomeFileDaControllare, LogVal) Then
                    LogVal.Close()
                    LogVal = Nothing
                    Ris = False
                Else
                    Ris = True
                End If
            End If

            If Ris = True Then


                ' Records which of the two candidates passed. CCOK and btn_CC_Click read it.
                m_fileValidato = NomeFileDaControllare

            End If

            Return Ris


        Catch ex As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "SchemaOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Ris = False
            Exit Try
        Finally

            ' Runs on every path, including after the re-raise in the Catch.
            If Not m_VV Is Nothing Then
                m_VV.Dispose()
            End If
            If Not LogVal Is Nothing Then LogVal.Close()
        End Try
        Me.Refresh()
    End Function

    ''' <summary>
    ''' Applies UNIEMens_TCTL.xslt to the input and writes indented UTF-8 XML with a declaration to
    ''' m_NomeFileTCTL. Any exception is cleared and False is returned, so SchemaOK falls back to
    ''' validating the original file and never fails because of this step.
    ''' </summary>
    Private Function ImpostaTCTL() As Boolean
        Dim dir_Root As String = AppDomain.CurrentDomain.BaseDirectory
        Dim NomeFileXSLT As String = IO.Path.Combine(dir_Root, "Controlli\XSLT\UNIEMens_TCTL.xslt")
        Dim wrtTCTL As XmlWriter = Nothing
        Try

            Dim SettaggiScrittura As XmlWriterSettings = New XmlWriterSettings

            SettaggiScrittura.Indent = True
            SettaggiScrittura.IndentChars = ControlChars.Tab
            SettaggiScrittura.OmitXmlDeclaration = False
            SettaggiScrittura.Encoding = Encoding.UTF8

            wrtTCTL = XmlWriter.Create(m_NomeFileTCTL, SettaggiScrittura)


            m_TR = New Validatore.New2005.Transform(NomeFileXSLT)
            If Not IsNothing(m_TR) Then

                If m_TR.TransformXML(m_NomeFileUNIEMENS, wrtTCTL, Nothing) Then
                    ImpostaTCTL = True
                    wrtTCTL.Close()
                    wrtTCTL = Nothing
                Else
                    ImpostaTCTL = False
                End If

            End If

        Catch ex As Exception
            Err.Clear()
            Return False
        Finally
            If Not m_TR Is Nothing Then
                m_TR.Dispose()
            End If
            If Not wrtTCTL Is Nothing Then wrtTCTL.Close()

        End Try
        Me.Refresh()
    End Function


    ''' <summary>
    ''' If some position lacks a CSC code, the codes are fetched through CaricaFileCarContr and
    ''' merged into m_NomefileCC by InserisciCarContr_Uni. The merged file is then checked again,
    ''' and the result is True only if no position is still missing one. For example, with three
    ''' positions of which one has no CSC, the result is True only if the service returned a code
    ''' for that one.
    ''' </summary>
    Private Function CCOK() As Boolean

        'Preleva le caratteristiche contributive se richiesto secondo le regole
        CCOK = True
        Try
            If AssentiCC(m_fileValidato) Then

                m_bCCDaPrelevare = True
                m_bPresentiCC = False
                CCOK = CaricaFileCarContr()

                If CCOK Then
                    CCOK = InserisciCarContr_Uni()
                Else
                    ' When the fetch fails, phase 3 and btn_CC_Click work from the validated file
                    ' itself.
                    m_NomefileCC = m_fileValidato
                End If
            Else
                m_bCCDaPrelevare = False
                m_bPresentiCC = False
                ' Nothing is missing, so there is no merge and the validated file goes straight to
                ' the checks.
                m_NomefileCC = m_fileValidato

            End If

            If m_bCCDaPrelevare = True Then
                If CCOK Then
                    CCOK = Not AssentiCC(m_NomefileCC)
                End If

            End If

        Catch ex As Exception
            CCOK = False
            m_bDaErrore = True
            Err.Raise(Err.Number, "CCOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

        End Try

    End Function

    ''' <summary>
    ''' Collects the Matricola and month of every position without a CSC code, sends them to the web
    ''' service, and saves the returned DataSet as CarContr\CarContr.xml. The result is True only if
    ''' that file exists afterwards. CCOK calls this only after AssentiCC has found such positions.
    ''' </summary>
    Private Function CaricaFileCarContr() As Boolean

        Try

            Dim myFile As XPathDocument
            Dim myExpr As XPathExpression
            Dim myNav As XPathNavigator
            Dim myIterator As XPathNodeIterator

            Dim Matricola As String
            Dim AnnoMeseDenuncia As String
            Dim dataElaborazione As String
            Dim AnnoMeseGiornoElab As String
            Dim ds As DataSet
            Dim ds1 As DataSet
            Dim tab As DataTable
            Dim carCont As DataSet

            Dim NomeFileCarContr As String
            Dim NomeDir As String
            Dim dir_Root As String = AppDomain.CurrentDomain.BaseDirectory

            NomeDir = IO.Path.Combine(dir_Root, "CarContr")
            NomeFileCarContr = IO.Path.Combine(NomeDir, "CarContr.xml")

            ' The folder is deleted recursively and created again, so a CarContr.xml from an
            ' earlier run cannot survive a failed call.
            If IO.Directory.Exists(NomeDir) Then
                IO.Directory.Delete(NomeDir, True)
            End If

            If Not IO.Directory.Exists(NomeDir) Then
                IO.Directory.CreateDirectory(NomeDir)
            End If

            If IO.Directory.Exists(NomeDir) Then
                CaricaFileCarContr = True
            Else
                CaricaFileCarContr = False
                MsgBox("Impossibile creare la cartella di appoggio" & NomeDir, MsgBoxStyle.Critical)
            End If

            If CaricaFileCarContr = True Then
                myFile = New XPathDocument(m_fileValidato)
                myNav = myFile.CreateNavigator()

                ' Matricola of each PosContributiva under an Azienda that has no
                ' CaratteristicheContributive/CSC child.
                myExpr = myNav.Compile("*//Azienda/PosContributiva[not(CaratteristicheContributive/CSC)]/Matricola")
                myIterator = myNav.Select(myExpr)

                If Not myIterator Is Nothing Then
                    If myIterator.Count > 0 Then
                        CaricaFileCarContr = True
                    End If
                End If

            End If

            If CaricaFileCarContr = True Then

                tab = ImpostaTabella()

                While myIterator.MoveNext
                    Matricola = myIterator.Current.ToString
                    ' "../../" climbs from Matricola to PosContributiva and then to its Azienda,
                    ' so the month is taken from the company level, and each position row gets its
                    ' company's month.
                    AnnoMeseDenuncia = myIterator.Current.SelectSingleNode("../../AnnoMeseDenuncia").ToString
                    If Matricola <> "" And AnnoMeseDenuncia <> "" Then
                        ' A month written as YYYY-MM becomes the integer YYYYMM01: characters 1 to
                        ' 4, then characters 6 and 7, then "01". Rows with an empty Matricola or
                        ' month are skipped.
                        AnnoMeseGiornoElab = Mid(AnnoMeseDenuncia, 1, 4) & Mid(AnnoMeseDenuncia, 6, 2) & "01"
                        RiempiTabella(tab, Matricola, CInt(AnnoMeseGiornoElab))
                    End If
                End While
            End If

            If Not tab Is Nothing Then
                If tab.Rows.Count > 0 Then
                    CaricaFileCarContr = True
                End If
            End If


            If CaricaFileCarContr = True Then
                ' invocazione del webservice
                CaricaFileCarContr = False

                ds = New DataSet
                ds.Tables.Add(tab)


                ' Calls CarContrAziendeHost first. Any exception from it is cleared, and
                ' CarContrAziende is called with the same DataSet. An exception from the second
                ' call reaches the outer Catch.
                Dim objCarContr As New WS_UniEMensCC

                Try

                    carCont = objCarContr.CarContrAziendeHost(ds)

                Catch ex As Exception
                    Err.Clear()
                    carCont = objCarContr.CarContrAziende(ds)
                End Try

                ' The call counts as successful only when the first returned table has at least
                ' one row. An empty answer leaves the function False.
                If Not carCont Is Nothing Then
                    If Not carCont.Tables(0) Is Nothing Then
                        If carCont.Tables(0).Rows.Count > 0 Then
                            CaricaFileCarContr = True
                        End If
                    End If
                End If

            End If

            If CaricaFileCarContr = True Then
                carCont.WriteXml(NomeFileCarContr)

                CaricaFileCarContr = IO.File.Exists(NomeFileCarContr)

            End If

        Catch ex As Exception
            m_bDaErrore = True

            CaricaFileCarContr = False
            Err.Raise(Err.Number, "CaricaFileCarContr-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' Builds the request table: Matricola as String and AnnoMeseGiorno as Int32, the two columns
    ''' RiempiTabella fills.
    ''' </summary>
    Private Function ImpostaTabella() As DataTable
        Dim tab As New DataTable
        Try
            tab.Columns.Add("Matricola", GetType(System.String))
            tab.Columns.Add("AnnoMeseGiorno", GetType(System.Int32))
        Catch ex As Exception
            tab = Nothing
            Err.Raise(Err.Number, "ImpostaTabella-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            m_bDaErrore = True
            Exit Function
        End Try

        Return tab
    End Function

    ''' <summary>
    ''' Appends one row. Duplicates are not filtered, so a Matricola selected twice is sent twice.
    ''' </summary>
    Private Function RiempiTabella(ByRef tab As DataTable, ByVal matricola As String, ByVal AnnoMeseGiorno As Integer) As Boolean

        Try

            Dim NewRow As DataRow = tab.NewRow()
            NewRow.Item("Matricola") = matricola
            NewRow.Item("AnnoMeseGiorno") = AnnoMeseGiorno
            tab.Rows.Add(NewRow)

            RiempiTabella = True

        Catch ex As Exception
            RiempiTabella = False
            m_bDaErrore = True
            Err.Raise(Err.Number, "RiempiTabella-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    Private Function InserisciCarContr_OLD() As Boolean

        Try
            Dim wrtCC As XmlWriter = New XmlTextWriter(m_NomefileCC, System.Text.Encoding.UTF8)

            If Not IsNothing(m_TR) Then

                If m_TR.TransformXML(m_fileValidato, wrtCC, Nothing) Then
                    InserisciCarContr_OLD = True
                    wrtCC.Close()
                    wrtCC = Nothing
                Else
                    InserisciCarContr_OLD = False
                End If
            End If

        Catch ex As Exception
            m_bDaErrore = True
            InserisciCarContr_OLD = False
            Err.Raise(Err.Number, "InserisciCarContr-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Exit Try
        Finally
            If Not m_TR Is Nothing Then
                m_TR.Dispose()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Applies UNIEMens_CC.xslt to the validated file and writes the result to m_NomefileCC as
    ''' indented UTF-8 XML. The result is True only when TransformXML reports success, and the
    ''' writer is closed on that path.
    ''' </summary>
    Private Function InserisciCarContr_Uni() As Boolean

        Dim wrtCC As XmlWriter = Nothing
        Try

            Dim SettaggiScrittura As XmlWriterSettings = New XmlWriterSettings

            SettaggiScrittura.Indent = True
            SettaggiScrittura.IndentChars = ControlChars.Tab
            SettaggiScrittura.OmitXmlDeclaration = False
            SettaggiScrittura.Encoding = Encoding.UTF8

            wrtCC = XmlWriter.Create(m_NomefileCC, SettaggiScrittura)

            m_TR = New Validatore.New2005.Transform(m_NomefileXSLTCC_Local)
            If Not IsNothing(m_TR) Then

                If m_TR.TransformXML(m_fileValidato, wrtCC, Nothing) Then
                    InserisciCarContr_Uni = True
                    wrtCC.Close()
                    wrtCC = Nothing
                Else
                    InserisciCarContr_Uni = False
                End If
            End If

        Catch ex As Exception
            m_bDaErrore = True
            InserisciCarContr_Uni = False
            Err.Raise(Err.Number, "InserisciCarContr_Uni-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Exit Try
        Finally
            If Not m_TR Is Nothing Then
                m_TR.Dispose()
            End If
            If Not wrtCC Is Nothing Then wrtCC.Close()

        End Try

    End Function

    ''' <summary>
    ''' True when any PosContributiva has no CaratteristicheContributive/CSC. CCOK uses it twice: on
    ''' the validated file before the fetch and on the merged file after it. A missing or malformed
    ''' file raises an exception for the caller.
    ''' </summary>
    Private Function AssentiCC(ByVal nomefile As String) As Boolean

        Dim myFile As XPathDocument
        Dim myExpr As XPathExpression
        Dim myNav As XPathNavigator
        Dim myIterator As XPathNodeIterator

        myFile = New XPathDocument(nomefile)
        myNav = myFile.CreateNavigator()

        myExpr = myNav.Compile("*//PosContributiva[not(CaratteristicheContributive/CSC)]/Matricola")
        myIterator = myNav.Select(myExpr)

        If myIterator.Count > 0 Then
            Return True
        End If

        Return False


    End Function


    ''' <summary>
    ''' Passes two stylesheet parameters to UNIEMens.xslt: "oggi", the current time as
    ''' yyyy-MM-ddTHH:mm:ss, and "vers", the appSettings value "versione". It transforms
    ''' m_NomefileCC into m_NomefileLOG, replacing the schema log, and grades the log with
    ''' PresentiErrori.
    ''' </summary>
    Private Function ControlliOK() As Integer

        Dim Ris As Integer = 0
        Dim ParametroXSLT As XSLTArgument
        Dim parametersObj As New XsltArgumentList
        Dim versione As String
        Dim LogVal As XmlWriter = Nothing


        versione = ConfigurationManager.AppSettings.Get("versione")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            ' The same holder is used for both parameters. AddParam stores the Name and Value it
            ' has at the moment of the call, so reusing it does not change the first parameter.
            ParametroXSLT.Name = "oggi"
            ParametroXSLT.Value = Format(System.DateTime.Now, "yyyy-MM-ddTHH:mm:ss")
            parametersObj.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value.ToString)

            ParametroXSLT.Name = "vers"
            ParametroXSLT.Value = versione
            parametersObj.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)

            LogVal = New XmlTextWriter(m_NomefileLOG, System.Text.Encoding.UTF8)

            m_TR = New Validatore.New2005.Transform(m_NomefileXSLT_Local)
            If Not IsNothing(m_TR) Then

                If m_TR.TransformXML(m_NomefileCC, LogVal, parametersObj) Then
                    LogVal.Flush()
                    LogVal.Close()
                    LogVal = Nothing

                    Ris = PresentiErrori(m_NomefileLOG)
                Else
                    Ris = 3
                End If
            End If

        Catch ex As Exception
            m_bDaErrore = True
            Ris = 4
            Err.Raise(Err.Number, "ControlliOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Exit Try
        Finally
            If Not m_TR Is Nothing Then
                m_TR.Dispose()
            End If
            If Not LogVal Is Nothing Then LogVal.Close()
        End Try
        Return Ris
    End Function


    ''' <summary>
    ''' Grades the Errore elements in a check log. With no errors the result is 0. If no error has
    ''' gravita above 1 it is 1. If every error above 1 has one of the four DM10-Quadro contexts it
    ''' is 2, and otherwise 3. For example, a gravita 2 error in QuadroA plus a gravita 3 error in
    ''' QuadroB gives 2, and adding a gravita 2 error in another context gives 3.
    ''' </summary>
    Private Function PresentiErrori(ByVal NomeFile As String) As Integer

        'restituisce 
        ' 0 --> nessun errore trovato
        ' 1 --> solo errori di avviso trovati
        ' 2 --> errori forzabili trovati
        ' 3 --> errori non forzabili trovati (errori sui dati aziendali)


        Dim Ris As Integer = 0
        Dim myFile As XPathDocument

        Dim myExpr As XPathExpression
        Dim myNav As XPathNavigator
        Dim myIterator As XPathNodeIterator
        Dim trovato As Boolean
        trovato = False

        myFile = New XPathDocument(NomeFile)
        myNav = myFile.CreateNavigator()

        myExpr = myNav.Compile("*//Errore")
        myIterator = myNav.Select(myExpr)

        If myIterator.Count > 0 Then
            trovato = True
        End If

        If trovato Then


            ' In XPath 1.0 the ">" operator compares numbers, so '1' becomes 1 and gravita values
            ' of 2 and 3 match.
            myExpr = myNav.Compile("*//Errore[@gravita > '1']")
            myIterator = myNav.Select(myExpr)

            Dim ct As Integer

            ct = myIterator.Count
            If ct = 0 Then 'solo warning di avviso trovato
                Ris = 1
                Return 1
            End If

            myExpr = myNav.Compile("*//Errore[@gravita > '1' and ((@contesto='DM10-QuadroA') or (@contesto='DM10-QuadroB') or (@contesto='DM10-QuadroD') or (@contesto='DM10-QuadroF'))]")
            myIterator = myNav.Select(myExpr)

            ' Compares the total count of serious errors with the count limited to the listed
            ' contexts. Equal counts mean every serious error falls in those contexts.
            If ct = myIterator.Count Then  ' errori forzabili 
                Ris = 2
            Else                           'errori sui dati aziendali
                Ris = 3

            End If

        End If

        Return Ris


    End Function

    ''' <summary>
    ''' True when any Errore in the given file has gravita above 2. btn_ctrl1_Click and
    ''' btn_Gest1_Click use it to decide whether Continua may be offered.
    ''' </summary>
    Private Function PresentiErroriBloccanti(ByVal NomeFile As String) As Boolean

        Dim Ris As Boolean = False
        Dim Ris1 As Boolean = False


        Dim myFile As XPathDocument
        Dim myExpr As XPathExpression
        Dim myNav As XPathNavigator
        Dim myIterator As XPathNodeIterator

        myFile = New XPathDocument(NomeFile)
        myNav = myFile.CreateNavigator()

        myExpr = myNav.Compile("*//Errore[@gravita > '2']")
        myIterator = myNav.Select(myExpr)

        If myIterator.Count > 0 Then
            Ris = True
        End If

        Return Ris

    End Function


    ''' <summary>
    ''' Builds the output path from the flat file: same folder, base name plus "_OK", original
    ''' extension. For example, C:\Dati\DM10.TXT becomes C:\Dati\DM10_OK.TXT. It then transforms
    ''' m_NomeFileOK with GeneraDM10flat.xslt into Temp\DM10FLAT.TMP and copies that file to the
    ''' output through AggiustaFile.
    ''' </summary>
    Private Function GeneraDM10Flat() As Boolean
        'legge il file xml controllato e genera il flat

        Dim NomeFileFlat As String
        Dim NomeDir As String

        'genera il nome del file di output
        Dim ResolverXSLT As Xml.XmlUrlResolver
        Dim settingsXSLT As XsltSettings
        Dim XsltDoc As XslCompiledTransform
        Dim NomeBaseOK As String
        Dim NomeFileOutput As String = ""
        Dim dir_Root As String = AppDomain.CurrentDomain.BaseDirectory

        NomeDir = System.IO.Path.GetDirectoryName(m_nomeFileOrigine)

        Dim EstensioneOrig As String = ""
        NomeBaseOK = ""

        XsltDoc = New XslCompiledTransform()
        ' XsltSettings(False, True) turns off the XSLT document() function and allows embedded
        ' script blocks. The XmlUrlResolver resolves any imports or includes in the stylesheet.
        settingsXSLT = New XsltSettings(False, True)
        ResolverXSLT = New XmlUrlResolver()

        NomeBaseOK = System.IO.Path.GetFileNameWithoutExtension(m_nomeFileOrigine)
        EstensioneOrig = IO.Path.GetExtension(m_nomeFileOrigine)
        NomeBaseOK &= "_OK"
        NomeFileFlat = IO.Path.Combine(dir_Root, "Temp\DM10FLAT.TMP")
        NomeFileOutput = NomeBaseOK & EstensioneOrig

        m_NomeFileControllato = IO.Path.Combine(NomeDir, NomeFileOutput)

        ' Deletes an existing output first, so a failed transform cannot leave an earlier result
        ' under the same name.
        If IO.File.Exists(m_NomeFileControllato) Then
            IO.File.Delete(m_NomeFileControllato)
        End If

        Try
            'use the stylesheet to transform the input document to the output document
            XsltDoc.Load(m_NomefileXSLT_Flat, settingsXSLT, ResolverXSLT)
            XsltDoc.Transform(m_NomeFileOK, NomeFileFlat)

            'imposta il contenitore del file
            Return AggiustaFile(NomeFileFlat, m_NomeFileControllato)

        Catch ex As Exception
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try

    End Function

    ''' <summary>
    ''' Copies DM10Src to DM10Trg line by line. WriteLine ends every line with CR LF, as the flat DM10 wants,
    ''' so for example a source "A\nB" with no final newline becomes "A\r\nB\r\n". The read happens
    ''' before the EndOfStream check, so an empty source still produces one empty line. Both streams
    ''' are closed in Finally.
    ''' </summary>
    Private Function AggiustaFile(ByVal DM10Src As String, ByVal DM10Trg As String) As Boolean

        Dim bEsito As Boolean = True
        Dim f As StreamReader = New StreamReader(DM10Src)
        Dim Rga As String
        Dim f1 As StreamWriter = New StreamWriter(DM10Trg)
        f1.NewLine = vbCrLf
        Dim cicla As Boolean = True

        Try
            While cicla

                Rga = f.ReadLine

                f1.WriteLine(Rga)

                If f.EndOfStream Then
                    cicla = False
                End If
            End While

        Catch ex As Exception
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        Finally
            f.Close()
            f1.Close()

        End Try

        Return bEsito
    End Function

#End Region

#Region "Eventi"
    ''' <summary>
    ''' Starts the pipeline once: the button is hidden and the checkbox locked. With the checkbox
    ''' checked (the default), existing contribution data is first stripped from the input file, so
    ''' phase 2 fetches codes for every position. An error in that step stops the run and is shown
    ''' in the message label.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        btnOK.Visible = False
        ChKPrelevaCC.Enabled = False

        Dim ris As Boolean
        Try
            If ChKPrelevaCC.Checked Then
                ris = EliminaCC(m_NomeFileUNIEMENS)
            End If

        Catch ex As Exception
            m_MsgERR = Err.Description
            DisplayFase(0, 2)
            Exit Sub
        End Try

        Elaborazione(1)

    End Sub

    ''' <summary>
    ''' Removes the first CaratteristicheContributive child of every PosContributiva and saves the
    ''' result over the same file. The file is rewritten only when at least one PosContributiva
    ''' exists. Positions without that child are left as they are.
    ''' </summary>
    Private Function EliminaCC(ByVal nomefile As String) As Boolean

        Dim ris As Boolean = True

        Try
            Dim xmlDoc As XmlDocument
            Dim nodi As XmlNodeList
            Dim ris1 As Boolean
            xmlDoc = New XmlDocument()
            xmlDoc.Load(nomefile)
            nodi = xmlDoc.SelectNodes("*//PosContributiva")

            If nodi IsNot Nothing Then
                If nodi.Count > 0 Then
                    For Each nodo As XmlNode In nodi
                        Dim nodorem As XmlNode = nodo.SelectSingleNode("CaratteristicheContributive")
                        If nodorem IsNot Nothing Then
                            ris1 = nodo.RemoveChild(nodorem) IsNot Nothing

                        End If
                    Next

                    xmlDoc.Save(nomefile)

                End If
            End If


        Catch ex As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "EliminaCC-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            ris = False
            Exit Try

        End Try
        Return ris

    End Function


    ''' <summary>
    ''' Loads m_NomefileCC and, under /DenunceMensili/DatiMittente, blanks each sender field whose
    ''' exact content equals one of the fixed literals below. SedeINPS equal to sedeinps becomes
    ''' "0000". The document is always saved to m_NomeFileOK, even when DatiMittente is missing, so
    ''' phase 4 always has an input.
    ''' </summary>
    Private Function RicompilaXMLDatiMittente() As Boolean

        Dim Bris As Boolean = True
        Dim codfisc As String = "XYZABC80A01H501K"
        Dim Dm10DatiMittente As XmlNode
        Dim xmlDocCC As New XmlDocument
        Dim currentNodeFND As XmlNode
        Dim ragsocc As String = "RAGSOCMITTENTE"
        Dim sedeinps As String = "8800"

        Try
            xmlDocCC.Load(m_NomefileCC)
            Dm10DatiMittente = xmlDocCC.SelectSingleNode("/DenunceMensili/DatiMittente")
            If Not Dm10DatiMittente Is Nothing Then
                With Dm10DatiMittente
                    currentNodeFND = .SelectSingleNode("CFPersonaMittente")
                    If Not currentNodeFND Is Nothing Then
                        ' The match is on InnerXml, so a value with extra spaces or different
                        ' letter case is left unchanged.
                        If currentNodeFND.InnerXml = codfisc Then
                            currentNodeFND.InnerXml = "                "
                        End If

                    End If

                    currentNodeFND = .SelectSingleNode("RagSocMittente")
                    If Not currentNodeFND Is Nothing Then
                        If currentNodeFND.InnerXml = ragsocc Then
                            currentNodeFND.InnerXml = "                              "
                        End If
                    End If

                    currentNodeFND = .SelectSingleNode("CFMittente")
                    If Not currentNodeFND Is Nothing Then
                        If currentNodeFND.InnerXml = codfisc Then
                            currentNodeFND.InnerXml = "                "
                        End If

                    End If

                    currentNodeFND = .SelectSingleNode("CFSoftwarehouse")
                    If Not currentNodeFND Is Nothing Then
                        If currentNodeFND.InnerXml = codfisc Then
                            currentNodeFND.InnerXml = "                "
                        End If
                    End If

                    currentNodeFND = .SelectSingleNode("SedeINPS")
                    If Not currentNodeFND Is Nothing Then
                        If currentNodeFND.InnerXml = sedeinps Then
                            currentNodeFND.InnerXml = "0000"
                        End If
                    End If

                End With
            End If

            xmlDocCC.Save(m_NomeFileOK)
        Catch ex As Exception
            Bris = False
            Err.Raise(Err.Number, "CompilaXML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Exit Try

        End Try

        Return Bris
    End Function

    ''' <summary>
    ''' Shows the positions without codes, read from m_NomefileCC when that file exists and from the
    ''' validated file otherwise. Exit and this button are hidden while AzSenzaCC.Display runs. If
    ''' that form reports ContinuaElaborazione, the pipeline resumes at phase 3, skipping the CSC
    ''' check of phase 2.
    ''' </summary>
    Private Sub btn_CC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CC.Click



        btnEsci.Visible = False
        btn_CC.Visible = False

        Dim frm As New AzSenzaCC


        If IO.File.Exists(m_NomefileCC) Then

            frm.Display(m_NomefileCC)

        ElseIf IO.File.Exists(m_fileValidato) Then

            frm.Display(m_fileValidato)

        End If


        btnEsci.Visible = True
        btn_CC.Visible = True

        If frm.ContinuaElaborazione Then
            Elaborazione(3)
        End If


    End Sub

    ''' <summary>
    ''' Opens the Log form on the current log file with mode 3. By this point the file holds the
    ''' extended-check results.
    ''' </summary>
    Private Sub btn_ctrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ctrl.Click
        Dim frmLog As New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        frmLog.Text = "INPS - UNIEMENS        Visualizzazione errori presenti nel file " & m_NomeFileUNIEMENS
        frmLog.Display(m_NomefileLOG, 3, "")

        If Not frmLog Is Nothing Then
            frmLog.Dispose()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the severity review. If the user accepts it, Gestione is enabled. If the log has no
    ''' error with gravita above 2, m_bPrimaVolta is cleared and Continua is enabled.
    ''' </summary>
    Private Sub btn_ctrl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ctrl1.Click
        Dim frmLogGrav As New LogGravita

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        frmLogGrav.Display(m_NomefileLOG, m_Gravita)

        If Not frmLogGrav Is Nothing Then
            If frmLogGrav.Continua Then
                btn_Gest1.Enabled = True
                If Not PresentiErroriBloccanti(m_NomefileLOG) Then
                    m_bPrimaVolta = False
                    btnContinua.Enabled = True
                End If
            End If
            frmLogGrav.Dispose()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Opens the editor on the working file, passing the log path unless severity is 0. The
    ''' Continua result decides what follows: 0 leaves everything unchanged, 1 adopts the edited
    ''' file and re-runs phase 3, and any other value forces severity 3 and shows the review state
    ''' without Continua.
    ''' </summary>
    Private Sub btn_Gest1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Gest1.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim frmgest As New Util_ModifDM10

        Select Case m_Gravita

            Case 0
                frmgest.CaricaSource(m_NomefileCC, "")
            Case Else

                frmgest.CaricaSource(m_NomefileCC, m_NomefileLOG)

        End Select

        If Not frmgest Is Nothing Then
            Select Case frmgest.Continua
                Case 0
                    frmgest.Dispose()

                Case 1 'continua con i controlli
                    ' From here on, the checks and RicompilaXMLDatiMittente read the edited file,
                    ' not the previous working file.
                    m_NomefileCC = frmgest.NomeFileDaControllare


                    btn_ctrl.Visible = False
                    btn_ctrl1.Visible = False
                    btn_Gest1.Visible = False
                    If Not PresentiErroriBloccanti(m_NomefileLOG) Then
                        btnContinua.Visible = True
                        m_bPrimaVolta = False
                    Else
                        btnContinua.Visible = False
                    End If
                    ' Resets the phase 3 row to black before the checks run again, so the next
                    ' result shows in its own colour.
                    Dim fntNew As New Font(lblControllo.Font, FontStyle.Bold)
                    lbl_C.Font = fntNew
                    lbl_C.ForeColor = Color.Black

                    Dim Font As New Font(lbl_C.Font, FontStyle.Bold)
                    lblControllo.Font = Font
                    lblControllo.Text = ""
                    lblControllo.ForeColor = Color.Black

                    frmgest.Dispose()
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    Me.Refresh()
                    DisplayFase(3, 0)
                    Elaborazione(3)

                Case Else
                    m_Gravita = 3

                    frmgest.Dispose()
                    ' The review state shows its buttons, so they are hidden after it.
                    DisplayFase(3, 2)
                    btn_ctrl1.Visible = False
                    btn_Gest1.Visible = False
                    btnContinua.Visible = False
            End Select
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        btnEsci.Enabled = True
    End Sub

    ''' <summary>
    ''' After a failure inside Display, End terminates the whole application. Otherwise disposing
    ''' the form closes the dialog, and Display returns from ShowDialog.
    ''' </summary>
    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click

        If m_bDaErroreDisplay Then
            End
        End If

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the schema validation findings from the shared log with mode 1. Exit is disabled while
    ''' the viewer is open.
    ''' </summary>
    Private Sub btn_V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_V.Click
        Dim frmLog As New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        btnEsci.Enabled = False

        frmLog.Text = "INPS - UNIEMENS     Visualizzazione errori presenti nel file " & m_NomeFileUNIEMENS
        frmLog.Display(m_NomefileLOG, 1, "")

        If Not frmLog Is Nothing Then
            frmLog.Dispose()
        End If

        btnEsci.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Marks phase 3 as proceeding, which hides its buttons, and then writes the output file in
    ''' phase 4.
    ''' </summary>
    Private Sub btnContinua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinua.Click

        DisplayFase(3, 5)
        Elaborazione(4)

    End Sub

#End Region

End Class
