Imports Validatore.New2005
Imports System
Imports System.IO
Imports System.Data
Imports System.Xml

''' <summary>
''' Form that takes one declaration through four chained phases: schema validation, completing the
''' contribution codes, extended checks, and output packaging. Each phase shows its result in its
''' own panel row and status picture. State lives in the m_ fields: Display fills the working file
''' names, each phase writes the file the next phase reads (validated file, CC file, LogVal.xml,
''' _OK.xml), and the Esito buttons reopen those files in viewer forms.
''' </summary>
Public Class GestUniEMens
    ''' <summary>
    ''' SchemaOK creates a new validator on every run and disposes it in its Finally block, so
    ''' between phases this field never holds a usable validator.
    ''' </summary>
    Private WithEvents m_VV As Validatore.New2005.Validatore
    ''' <summary>
    ''' XSLT runner shared by ImpostaTCTL, both CC insertions, ControlliOK and ImpostaFileOutput.
    ''' Each of them assigns a new Transform here and disposes it in Finally, so these methods must
    ''' not run nested or overlap.
    ''' </summary>
    Private WithEvents m_TR As Transform
    ''' <summary>
    ''' Full path of the declaration given by the caller. It names the derived Temp files, is the
    ''' input of the TCTL transform and of EliminaCC (which rewrites it in place), and supplies the
    ''' base of the output name.
    ''' </summary>
    Private m_NomeFileUNIEMENS As String
    'variabili per le directory di lavoro
    Private m_DirTemp As String
    'variabili per i nomi dei file
    Private m_NomefileCC As String              'file con caratteristiche contributive
    ''' <summary>
    ''' Read from the FoglioTrasformazioneCC app setting when the form is constructed. Appending ""
    ''' turns a missing setting into an empty string instead of Nothing. Only InserisciCarContr uses
    ''' this path; CCOK goes through InserisciCarContr_Uni and the local copy below.
    ''' </summary>
    Private m_NomefileXSLTCC As String = System.Configuration.ConfigurationManager.AppSettings("FoglioTrasformazioneCC") & ""
    Private m_NomefileXSLTCC_Local As String
    ''' <summary>
    ''' Encrypted .INPSu1 file under the output folder. SalvafileDaTrasmettere receives it ByRef and
    ''' may replace it with the path the user saves to, and the success panel shows whichever path
    ''' it holds at the end.
    ''' </summary>
    Private m_NomeFileDaTrasmettere As String
    ''' <summary>
    ''' Temp\&lt;name&gt;_OK.xml, written by ImpostaFileOutput. It is the plain XML that SecurityOK
    ''' copies and encrypts.
    ''' </summary>
    Private m_NomeFileOK As String
    ''' <summary>
    ''' Temp\LogVal.xml. Schema validation writes it first and the extended checks overwrite it, so
    ''' after phase 3 it holds only the check messages. Every error viewer and GestGravita reads
    ''' whatever the last phase left here.
    ''' </summary>
    Private m_NomefileLOG As String
    Private m_NomefileXSLT_Local As String
    ''' <summary>
    ''' Copy of the encrypted file under the backup folder. Only its directory is shown in the
    ''' success panel.
    ''' </summary>
    Private m_NomeFileBackup As String
    ''' <summary>
    ''' Temp\&lt;name&gt;_UNIEMensTCTL.xml. When the TCTL transform succeeds, this output is
    ''' validated instead of the original input.
    ''' </summary>
    Private m_NomeFileTCTL As String
    Private m_NomefileXSD_Local As String
    ''' <summary>
    ''' File that passed the schema check, either the TCTL output or the original input. CCOK and
    ''' both CC transforms read from it, and it becomes m_NomefileCC when no codes are inserted.
    ''' </summary>
    Private m_fileValidato As String
    'Flag che indicano la presenza dei file con e senza CC e la 
    'necessità di prelevare le CC
    Private m_bCCDaPrelevare As Boolean
    Private m_bPresentiCC As Boolean        'presenza di CC? true=si; false=no
    ''' <summary>
    ''' Set whenever a phase raises an exception, and also when the save dialog is cancelled. In the
    ''' failure states DisplayFase then hides the row's Esito button, because no log was produced to
    ''' inspect.
    ''' </summary>
    Private m_bDaErrore As Boolean
    ''' <summary>
    ''' Set only when Display itself throws. btnEsci then ends the whole application with End
    ''' instead of just disposing this form.
    ''' </summary>
    Private m_bDaErroreDisplay As Boolean
    ''' <summary>
    ''' Controlli\Index.xml under the application folder, the source of m_VersCtrl and m_VersProt.
    ''' </summary>
    Private m_FileIndex As String
    'Messaggi di fase di elaborazione
    Private msgValida_OK As String = " completata con successo."
    ''' <summary>
    ''' Outcome suffixes written into the italic status label to the right of each fixed caption.
    ''' For the code-fetch row, m_bCCDaPrelevare chooses between msgPrelievo_OK and msgPreleva_NO.
    ''' </summary>
    Private msgValida_KO As String = " non effettuata: presenti errori."
    Private msgPrelievo_OK As String = " effettuato con successo."
    Private msgPrelievo_KO As String = " non riuscito."
    Private msgPreleva_Si As String = " in corso..."
    Private msgPreleva_NO As String = " non necessario."
    'messaggi relativi all'ultimo controllo
    Private msgControllo_OK As String = ": esito positivo."
    Private msgControllo_KO As String = ": presenti errori nel file."
    ''' <summary>
    ''' KOGRAV1 and KOGRAV2 are shown for severities 1 and 2 from PresentiErrori, when the run is
    ''' suspended but may be forced. msgControllo_Continua replaces them once forcing is accepted.
    ''' </summary>
    Private msgControllo_KOGRAV1 As String = ": presenti possibili errori nel file."
    Private msgControllo_KOGRAV2 As String = ": presenti errori nel file."
    Private msgControllo_Continua As String = ": continua l'elaborazione dei dati esatti."
    Private msgZippatura_OK As String = "effettuate con successo."
    Private msgZippatura_KO As String = " non riuscito."
    ''' <summary>
    ''' Description of the last caught exception. While it is non-empty, every failure state shows
    ''' it in lblMSG instead of the generic "terminated for errors" text.
    ''' </summary>
    Private m_MsgERR As String
    'costanti 
    Private Const cstFaseValidazione As Integer = 1
    ''' <summary>
    ''' Phase ids for DisplayFase and Elaborazione. cstFaseDistinta (2) is also used as the "failed"
    ''' state code, so DisplayFase(x, cstFaseDistinta) means phase x failed, not that the CC phase
    ''' is meant.
    ''' </summary>
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3

    ''' <summary>
    ''' Severity from PresentiErrori: 0 no errors, 1 only errors of other levels, 2 at least one
    ''' level-2 error, 3 blocking. It selects the phase-3 display, drives btn_Gest1 and LogGravita,
    ''' adds "_FZ_" to the output name when 2, and is raised to 3 when GestGravita refuses forcing.
    ''' </summary>
    Private m_Gravita As Integer
    ''' <summary>
    ''' FormParent value of the calling form, kept so this form's own FormParent can pass it on.
    ''' </summary>
    Private m_Parent As Object
    ''' <summary>
    ''' Both must be non-empty for Display to allow validation. ImpostaFileOutput passes them to the
    ''' output stylesheet as vers and versprot.
    ''' </summary>
    Private m_VersCtrl As String
    Private m_VersProt As String
    ''' <summary>
    ''' Entry point. It builds the paths, checks prerequisites, paints the initial state and shows
    ''' the form modally. No phase runs until the user presses btnOK, so all processing happens
    ''' inside ShowDialog. The calls on mform are late-bound, which needs Option Strict Off.
    ''' </summary>
    Public Function Display(ByVal NomeFileUNIEMens As String, Optional ByVal mform As Object = Nothing) As Boolean
        Dim Ritorno As Boolean
        Dim indDirXSLT As String
        Dim Appdir As String
        Dim indDirXSD As String
        Dim ok As Boolean
        Dim msg As String

        '***********************************************************************************
        ' Otteniamo il path sul quale eseguire la ricerca (Directory di lavoro)
        '***********************************************************************************
        Appdir = AppDomain.CurrentDomain.BaseDirectory
        ' Every support file is resolved from the application base directory rather than the
        ' current directory, so the Controlli tree must sit beside the executable.
        indDirXSLT = IO.Path.Combine(Appdir, "Controlli\XSLT")
        indDirXSD = IO.Path.Combine(Appdir, "Controlli\XSD")
        m_FileIndex = IO.Path.Combine(Appdir, "Controlli\Index.xml")

        ' Cleared for each run so that an exception left from a previous call does not hide the
        ' Esito buttons.
        m_bDaErrore = False
        Try
            'Modifichiamo la visibilità del frmMain dopo aver passato il riferimento
            'della working list TorraVo
            If IsNothing(mform) = False Then
                ' The caller's form is hidden while this one is open; its FormParent value is
                ' stored for FormParent.
                m_Parent = mform.FormParent
                mform.visible = False
            End If

            m_NomeFileUNIEMENS = NomeFileUNIEMens
            ' Shows the file name and the first picture before any phase has a state.
            DisplayFase(0, 0)

            'impostazione nomi file
            m_DirTemp = IO.Path.Combine(Appdir, "Temp")

            'controllo se esistono le directory delle trasformazioni e xsd
            ok = IO.Directory.Exists(m_DirTemp)

            ' Temp must already exist; this method does not create it, although every later phase
            ' writes into it.
            If ok = True Then
                ok = IO.File.Exists(m_FileIndex)
            Else
                msg = "File: " & m_FileIndex & " non trovato"
            End If

            If ok Then
                Dim qXPath As System.Xml.XPath.XPathDocument
                Dim Navig As System.Xml.XPath.XPathNavigator
                Dim Espressione As System.Xml.XPath.XPathExpression
                Dim NIt As System.Xml.XPath.XPathNodeIterator
                Dim Sel As System.Xml.XPath.XPathNavigator
                Dim nodeName As String


                ' Every Versione element below the root is scanned for VersCtrl and VersProt
                ' children. If there are several Versione elements, the last value assigned wins.
                qXPath = New System.Xml.XPath.XPathDocument(m_FileIndex)
                Navig = qXPath.CreateNavigator()

                'determinazione della versione
                Espressione = Navig.Compile("*//Versione")
                NIt = Navig.Select(Espressione)

                If NIt.Count > 0 Then
                    Do While NIt.MoveNext()
                        Sel = NIt.Current

                        Sel.MoveToFirstChild()
                        nodeName = Sel.Name
                        If nodeName = "VersCtrl" Then

                            m_VersCtrl = NIt.Current.Value

                        End If
                        Do Until Sel.MoveToNext() = False
                            nodeName = Sel.Name
                            If nodeName = "VersProt" Then
                                m_VersProt = NIt.Current.Value
                            End If

                        Loop
                        Sel = Nothing
                    Loop
                End If
            End If

            ' Both version strings must be non-empty to continue. A missing or empty Index.xml
            ' leaves them empty and produces the version message.
            If m_VersCtrl <> "" And m_VersProt <> "" Then
                ok = True
            Else
                msg = "Non è possibile procedere alla verifica della versione"
            End If

            If ok = True Then
                ok = IO.File.Exists(m_NomeFileUNIEMENS)
            Else
                msg = "File: " & m_NomeFileUNIEMENS & " non trovato"
            End If

            ' For an input D:\dati\Mese.xml the derived files are Temp\Mese_CC.xml,
            ' Temp\Mese_OK.xml and Temp\Mese_UNIEMensTCTL.xml; the input's own folder is not used
            ' for them.
            If ok = True Then
                'Nomi file di controllo
                m_NomefileLOG = m_DirTemp & "\LogVal.xml"
                'impostazione nomi file XSLT e XSD
                m_NomefileXSLT_Local = IO.Path.Combine(indDirXSLT, "UNIEMens.xslt")
                m_NomefileXSLTCC_Local = IO.Path.Combine(indDirXSLT, "UNIEMens_CC.xslt")
                m_NomefileXSD_Local = IO.Path.Combine(indDirXSD, "UNIEMens.xsd")

                m_NomefileCC = m_DirTemp & "\" & IO.Path.GetFileNameWithoutExtension(m_NomeFileUNIEMENS) & "_CC.xml"
                m_NomeFileOK = m_DirTemp & "\" & IO.Path.GetFileNameWithoutExtension(m_NomeFileUNIEMENS) & "_OK.xml"
                m_NomeFileTCTL = m_DirTemp & "\" & IO.Path.GetFileNameWithoutExtension(m_NomeFileUNIEMENS) & "_UNIEMensTCTL.xml"
            End If


            ' Leftovers from an earlier run on the same input are removed, so a step that fails
            ' cannot leave an old file for the next phase to read. When the names were never set,
            ' File.Exists(Nothing) returns False and nothing is deleted.
            If IO.File.Exists(m_NomefileCC) Then IO.File.Delete(m_NomefileCC)
            If IO.File.Exists(m_NomeFileOK) Then IO.File.Delete(m_NomeFileOK)
            If IO.File.Exists(m_NomeFileTCTL) Then IO.File.Delete(m_NomeFileTCTL)

            ' State 1 colours the file row green and leaves btnOK usable. State 2 hides btnOK and
            ' enables Uscita, so no phase can start.
            If ok Then
                DisplayFase(0, cstFaseValidazione)
            Else
                DisplayFase(0, cstFaseDistinta)
            End If

            ' Modal: control returns here only after btnEsci disposes the form or the window is
            ' closed.
            Me.ShowDialog()

        Catch ex As Exception
            ' Marks the form so that Uscita ends the application. A failure before any message is
            ' recorded takes the description of the exception and shows the form in the "cannot
            ' start" state.
            m_bDaErroreDisplay = True
            If m_MsgERR <> "" Then
                Me.lblMSG.Text = m_MsgERR
            Else
                m_MsgERR = Err.Description
                DisplayFase(0, cstFaseDistinta)

                Me.Visible = False
                Me.ShowDialog()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns the parent stored by Display, so a caller can read it late-bound in the same way
    ''' Display reads mform.FormParent.
    ''' </summary>
    Public Function FormParent() As Object
        FormParent = m_Parent
    End Function
    ''' <summary>
    ''' Runs one phase and, on success, calls itself for the next one. A single btnOK click
    ''' therefore runs phases 1, 2, 3 and 4 in one call stack and stops at the first failure or
    ''' suspension. idfase is a String but callers pass Integers; implicit conversion makes 2 match
    ''' Case "2".
    ''' </summary>
    Private Sub Elaborazione(ByVal idfase As String)
        Dim Ritorno As Integer

        ' Everything runs on the UI thread, so the wait cursor and the Refresh calls in each step
        ' are the only feedback during a phase.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Disabled while working. The failure and success states of DisplayFase, btn_Gest1_Click
        ' and btn_V_Click enable them again.
        btnEsci.Enabled = False
        btnContinua.Enabled = False
        Me.lblMSG.Text = ""
        Try
            Select Case idfase
                '---------------------------
                ' 0) lettura file UniEMens
                '---------------------------
                Case "0"
                    ' Phase 0 is the file selection already done by Display, so there is nothing
                    ' to run here.
                    Exit Sub
                    '------------------------------------------------------------------
                ' 1) validazione del file di uni emens
                '------------------------------------------------------------------
                Case "1"
                    DisplayFase(cstFaseValidazione, 0)

                    ' Phase 1: schema validation. Only a valid file moves on to the code check.
                    If SchemaOK() Then
                        DisplayFase(cstFaseValidazione, 1)
                        Elaborazione(2)
                    Else
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        DisplayFase(cstFaseValidazione, 2)
                    End If
                    '------------------------------------------------------------------
                ' 2) Verifica della completezza delle CC
                '------------------------------------------------------------------
                Case "2"
                    DisplayFase(cstFaseDistinta, 0)

                    ' Phase 2: any position still missing a code after CCOK stops the chain here,
                    ' and the row's Esito button lists those positions.
                    If CCOK() Then
                        DisplayFase(cstFaseDistinta, 1)
                        Elaborazione(3)
                    Else
                        DisplayFase(cstFaseDistinta, 2)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                    End If

                    '---------------------------
                    ' 3) Controlli estesi
                    '---------------------------
                Case "3"
                    DisplayFase(cstFaseControlli, 0)
                    ' Phase 3: the severity is kept in m_Gravita because the display, the forcing
                    ' buttons and the output name all read it later.
                    m_Gravita = ControlliOK()

                    Select Case m_Gravita
                        Case 0
                            DisplayFase(cstFaseControlli, 1)
                            Elaborazione(4)
                        ' Severities 1 and 2 both use state 3, which suspends the run. DisplayFase
                        ' reads m_Gravita to pick the text and shows the LogGravita and force
                        ' buttons.
                        Case 1
                            DisplayFase(cstFaseControlli, 3)
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                        Case 2
                            DisplayFase(cstFaseControlli, 3)
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                        ' Severity 3 uses state 2, which ends the run with only the plain error
                        ' viewer.
                        Case 3
                            DisplayFase(cstFaseControlli, 2)
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                    End Select
                    '---------------------------
                    ' 4) zippatura file
                    '---------------------------
                Case "4"
                    DisplayFase(4, 0)
                    ' Phase 4: builds the output file, encrypts it, backs it up and asks where to
                    ' save it.
                    If SecurityOK() Then
                        DisplayFase(4, 1)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                    Else
                        DisplayFase(4, 2)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                    End If

            End Select
        Catch ex As Exception
            ' m_bDaErrore is set before painting so that the failed row hides its Esito button.
            ' idfase is compared with Integer cases here, and the string "3" still selects Case 3
            ' after conversion.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            m_bDaErrore = True
            m_MsgERR = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase(0, cstFaseDistinta)
                Case 1
                    DisplayFase(cstFaseValidazione, cstFaseDistinta)
                Case 2
                    DisplayFase(cstFaseDistinta, cstFaseDistinta)
                Case 3
                    DisplayFase(cstFaseControlli, cstFaseDistinta)
                Case 4
                    DisplayFase(4, 2)
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Paints one phase row. Stato 0 means running, 1 succeeded and cstFaseDistinta (2) failed;
    ''' phase 3 adds 3 and 4 for suspended with severity and 5 for forcing accepted. Always returns
    ''' True; any error is re-raised to the caller.
    ''' </summary>
    Private Function DisplayFase(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean

        ' Scrive nell'etichetta corrispondente lo stato della fase
        ' al momento dell'elaborazione
        Try

            ' All status pictures share one location at the left of the panel, so they are all
            ' hidden first and each state then shows at most one of them.
            NascondiPic()

            Select Case IdFase
                '----------------------------------------------------------------------
                ' 0 - Scelta file
                '----------------------------------------------------------------------
                Case 0
                    'caricamento di nome file
                    Me.lblScelta.Text = System.IO.Path.GetFileName(m_NomeFileUNIEMENS)
                    ' Phase 0 handles states 0 and 1, plus cstFaseDistinta for "cannot start",
                    ' which hides btnOK so no phase can run.
                    Select Case Stato
                        Case 0
                            Me.lblValida.Visible = True
                            Me.picPrima.Visible = True
                        Case 1
                            Me.lbl_F.ForeColor = System.Drawing.Color.Green
                            Dim fntGrassetto As New System.Drawing.Font(Me.lbl_F.Font, FontStyle.Bold)
                            Me.lbl_F.Font = fntGrassetto
                            Me.lblScelta.ForeColor = System.Drawing.Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lblScelta.Font, FontStyle.Bold)
                            Me.lblScelta.Font = fntGrassetto
                            picPrima.Visible = True
                        Case cstFaseDistinta
                            Me.lbl_F.ForeColor = System.Drawing.Color.Red
                            Dim fntGrassetto As New System.Drawing.Font(Me.lbl_F.Font, FontStyle.Bold)
                            Me.lbl_F.Font = fntGrassetto
                            Me.lblMSG.ForeColor = System.Drawing.Color.Red
                            Me.btnOK.Visible = False
                            Me.btnEsci.Enabled = True
                            If m_MsgERR = "" Then
                                Me.lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                Me.lblMSG.Text = m_MsgERR
                            End If
                            picPrima.Visible = True
                    End Select

                    '------------------------------------------------------------------
                    ' 1 - controllo di fase validazione
                    '------------------------------------------------------------------
                Case cstFaseValidazione
                    Select Case Stato
                        Case 0
                            ' pannello di fase validazione/ valori iniziali
                            Me.picValidTest.Visible = True
                            Me.lblValida.Text = "in corso..."

                        Case 1
                            ' pannello di fase validazione/ operazione OK
                            Me.picValidOK.Visible = True
                            Me.lblValida.Text = msgValida_OK
                            Me.lblValida.ForeColor = Color.Green
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblValida.Font, FontStyle.Bold)
                            Me.lblValida.Font = fntGrassetto
                            Me.lbl_V.ForeColor = System.Drawing.Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_V.Font, FontStyle.Bold)
                            Me.lbl_V.Font = fntGrassetto

                        ' A failure caused by an exception has no validation log, so the Esito
                        ' button is offered only when the validator itself reported errors.
                        Case cstFaseDistinta
                            ' pannello di fase validazione/ operazione KO
                            If m_bDaErrore Then
                                Me.btn_V.Visible = False
                            Else
                                Me.btn_V.Visible = True
                            End If
                            Me.picValidNo.Visible = True
                            Me.lblValida.Text = msgValida_KO
                            Me.lblValida.ForeColor = Color.Red
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblValida.Font, FontStyle.Bold)
                            Me.lblValida.Font = fntGrassetto
                            Me.lbl_V.ForeColor = System.Drawing.Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lbl_V.Font, FontStyle.Bold)
                            Me.lbl_V.Font = fntGrassetto
                            Me.lblMSG.ForeColor = System.Drawing.Color.Red
                            If m_MsgERR = "" Then
                                Me.lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                Me.lblMSG.Text = m_MsgERR
                            End If
                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True
                    End Select
                    '------------------------------------------------------------------
                    ' 2 - controllo di fase aggiunta CC
                    '------------------------------------------------------------------
                Case cstFaseDistinta
                    Select Case Stato
                        Case 0
                            Me.picCarConTest.Visible = True
                            Me.lblPrelievo.Text = "in corso..."

                        Case 1
                            Me.picCarConOK.Visible = True
                            ' The green text tells whether codes were actually fetched or were
                            ' already all present.
                            If m_bCCDaPrelevare Then
                                Me.lblPrelievo.Text = msgPrelievo_OK
                            Else
                                Me.lblPrelievo.Text = msgPreleva_NO
                            End If
                            Me.lblPrelievo.ForeColor = Color.Green
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblPrelievo.Font, FontStyle.Bold)
                            Me.lblPrelievo.Font = fntGrassetto
                            Me.lbl_P.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_P.Font, FontStyle.Bold)
                            Me.lbl_P.Font = fntGrassetto

                        Case cstFaseDistinta
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            ' inserimento CC riferimento al prodotto
                            Me.picCarConNo.Visible = True
                            Me.lblPrelievo.Text = msgPrelievo_KO
                            Me.lblPrelievo.ForeColor = Color.Red
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblPrelievo.Font, FontStyle.Bold)
                            Me.lblPrelievo.Font = fntGrassetto
                            Me.lbl_P.ForeColor = Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lbl_P.Font, FontStyle.Bold)
                            Me.lbl_P.Font = fntGrassetto
                            Me.lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                Me.lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                Me.lblMSG.Text = m_MsgERR
                            End If
                            ' btn_CC opens AzSenzaCC on the positions still lacking codes and can
                            ' restart from the extended checks. After an exception there is no
                            ' reliable file to list, so the button stays hidden.
                            If m_bDaErrore = False Then
                                Me.btn_CC.Visible = True
                            Else
                                Me.btn_CC.Visible = False
                            End If

                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True

                    End Select

                    '------------------------------------------------------------------
                    ' 3 - controlli estesi (gestione parziali)
                    '------------------------------------------------------------------
                Case cstFaseControlli
                    Select Case Stato
                        Case 0
                            Me.picConEstTest.Visible = True
                            Me.lblControllo.Text = "in corso..."

                        Case 1
                            Me.picConEstOK.Visible = True
                            Me.lblControllo.Text = msgControllo_OK
                            Me.lblControllo.ForeColor = Color.Green
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblControllo.Font, FontStyle.Bold)
                            Me.lblControllo.Font = fntGrassetto
                            Me.lbl_C.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_C.Font, FontStyle.Bold)
                            Me.lbl_C.Font = fntGrassetto
                        Case 2
                            If m_bDaErrore Then
                                Me.btn_ctrl.Visible = False
                            Else
                                Me.btn_ctrl.Visible = True
                            End If
                            Me.picConEstNo.Visible = True
                            Me.lblControllo.Text = msgControllo_KO
                            Me.lblControllo.ForeColor = Color.Red
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblControllo.Font, FontStyle.Bold)
                            Me.lblControllo.Font = fntGrassetto
                            Me.lbl_C.ForeColor = Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lbl_C.Font, FontStyle.Bold)
                            Me.lbl_C.Font = fntGrassetto
                            Me.lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                Me.lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                Me.lblMSG.Text = m_MsgERR
                            End If
                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True
                        ' States 3 and 4 share one branch, and the severity picks the buttons.
                        ' btn_Gest1 starts disabled; btn_ctrl1_Click enables it only when
                        ' LogGravita reports Continua, so forcing always requires reviewing the
                        ' errors first.
                        Case 3, 4
                            Me.picConEstNo.Visible = True
                            Me.lblControllo.Text = msgControllo_KO
                            Me.lblControllo.ForeColor = Color.Red
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblControllo.Font, FontStyle.Bold)
                            Me.lblControllo.Font = fntGrassetto
                            Me.lbl_C.ForeColor = Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lbl_C.Font, FontStyle.Bold)
                            Me.lbl_C.Font = fntGrassetto
                            Me.lblMSG.ForeColor = Color.Red
                            If m_Gravita = 1 Then
                                Me.btn_ctrl1.Visible = True
                                Me.btn_Gest1.Visible = True
                                Me.btn_Gest1.Enabled = False
                                Me.btn_ctrl.Visible = False
                                Me.lblMSG.Text = "Elaborazione sospesa per presenza  possibili errori "
                                Me.lblControllo.Text = msgControllo_KOGRAV1
                            ElseIf m_Gravita = 2 Then
                                Me.btn_ctrl1.Visible = True
                                Me.btn_Gest1.Visible = True
                                Me.btn_Gest1.Enabled = False
                                Me.btn_ctrl.Visible = False
                                Me.lblMSG.Text = "Elaborazione sospesa per presenza errori forzabili"
                                Me.lblControllo.Text = msgControllo_KOGRAV2
                            Else
                                Me.btn_ctrl.Visible = True
                                Me.btn_ctrl1.Visible = False
                                Me.btn_Gest1.Visible = False
                                Me.lblMSG.Text = "Elaborazione sospesa per presenza errori "
                                Me.lblControllo.Text = msgControllo_KO
                            End If
                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True
                        ' Forcing accepted: the checks row turns green with the "continua" text,
                        ' all forcing buttons go away, and phase 4 is called next.
                        Case 5
                            Me.picConEstOK.Visible = True
                            Me.lblControllo.Text = msgControllo_Continua
                            Me.btnEsci.Enabled = True
                            Me.btn_ctrl.Visible = False
                            Me.btn_ctrl1.Visible = False
                            Me.btn_Gest1.Visible = False
                            Me.lblMSG.Text = ""
                            Me.lblControllo.ForeColor = Color.Green
                            Dim fntGrassetto As New System.Drawing.Font(Me.lblControllo.Font, FontStyle.Bold)
                            Me.lblControllo.Font = fntGrassetto
                            Me.lbl_C.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_C.Font, FontStyle.Bold)
                            Me.lbl_C.Font = fntGrassetto
                    End Select

                    '------------------------------------------------------------------
                ' 4 - controlli file criptografia
                '------------------------------------------------------------------

                Case 4
                    Dim fntGrassetto As System.Drawing.Font
                    Select Case Stato
                        Case 0
                            ' operazione in corso
                            Me.picCriptTest.Visible = True
                            Me.lblZippatura.Text = "in corso..."
                        Case 1
                            ' operazione completata
                            Me.picCriptOK.Visible = True
                            Me.lblZippatura.Text = msgZippatura_OK
                            Me.lblZippatura.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lblZippatura.Font, FontStyle.Bold)
                            Me.lblZippatura.Font = fntGrassetto
                            Me.lbl_Z.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_Z.Font, FontStyle.Bold)
                            Me.lbl_Z.Font = fntGrassetto
                            Me.lblMSG.ForeColor = Color.Green
                            Me.lblMSG.Text = "Elaborazione terminata con successo " & vbNewLine
                            ' Lists the file to transmit (already replaced by the path chosen in
                            ' the save dialog) and the backup folder.
                            Me.lbl_Trasm.Text = "  File da trasmettere: " & Me.m_NomeFileDaTrasmettere & vbNewLine
                            Me.lbl_Trasm.Text = Me.lbl_Trasm.Text & "  salvato anche in:      " & System.IO.Path.GetDirectoryName(Me.m_NomeFileBackup) & vbNewLine
                            Me.lbl_Trasm.ForeColor = Color.Green
                            fntGrassetto = New System.Drawing.Font(Me.lbl_Trasm.Font, FontStyle.Bold)
                            Me.lbl_Trasm.Font = fntGrassetto
                            Me.lblAvviso.Text = "Si raccomanda di non visualizzare il contenuto del file da trasmettere con i consueti prodotti di editing (Blocco Note, Word Pad...) "
                            Me.lblAvviso.Text = Me.lblAvviso.Text & "al fine di garantirne l'integrità: "
                            Me.lblAvviso.Text = Me.lblAvviso.Text & "utilizzare il pulsante 'Esito' del presente pannello o "
                            Me.lblAvviso.Text = Me.lblAvviso.Text & "l'opzione 'Utilità / Distinta contenuto file validato' del pannello principale. "

                            pnlTrasm.Visible = True
                            picFreccia.Visible = True
                            Me.btn_ZipOK.Visible = True
                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True
                        Case cstFaseDistinta
                            ' operazione KO
                            Me.picCriptNO.Visible = True
                            Me.lblZippatura.Text = msgZippatura_KO
                            Me.lblZippatura.ForeColor = Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lblZippatura.Font, FontStyle.Bold)
                            Me.lblZippatura.Font = fntGrassetto
                            Me.lbl_Z.ForeColor = Color.Red
                            fntGrassetto = New System.Drawing.Font(Me.lbl_Z.Font, FontStyle.Bold)
                            Me.lbl_Z.Font = fntGrassetto
                            Me.lblMSG.ForeColor = Color.Red
                            If m_MsgERR = "" Then
                                Me.lblMSG.Text = "Elaborazione terminata per presenza errori "
                            Else
                                Me.lblMSG.Text = m_MsgERR
                            End If
                            Me.btnEsci.Enabled = True
                            Me.btnContinua.Enabled = True
                    End Select
            End Select
            ' The phases run synchronously on the UI thread, so without this repaint the row
            ' change would not show until the whole chain ended.
            Me.Refresh()

        Catch ex As Exception
            ' Re-raised with "DisplayFase-->" prefixed to the source. Every phase method does the
            ' same, so Err.Source builds a chain of method names that ends up in m_MsgERR.
            m_bDaErrore = True
            Err.Raise(Err.Number, "DisplayFase-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Validates the TCTL output, or the original input if that transform failed, against
    ''' Controlli\XSD\UNIEMens.xsd. Messages go to LogVal.xml, and the file that passes becomes
    ''' m_fileValidato for CCOK.
    ''' </summary>
    Private Function SchemaOK() As Boolean
        '************************************** 
        '      VALIDAZIONE CONTRO LO SCHEMA 
        '************************************** 
        'Dichiarazioni variabili
        Dim RetVal As Boolean = False
        Dim nomefileXML As String

        ' The TCTL output is preferred; the original input is used only when ImpostaTCTL returned
        ' False.
        RetVal = ImpostaTCTL()
        If RetVal Then
            nomefileXML = m_NomeFileTCTL
        Else
            nomefileXML = m_NomeFileUNIEMENS
        End If

        Dim wrtlog As System.Xml.XmlTextWriter = Nothing
        Try
            wrtlog = New System.Xml.XmlTextWriter(m_NomefileLOG, System.Text.Encoding.UTF8)

            ' Validate writes its messages through wrtlog. On failure the writer is closed so that
            ' btn_V can read a complete LogVal.xml.
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            If IsNothing(m_VV) = False Then
                If Not m_VV.Validate(nomefileXML, wrtlog) Then
                    wrtlog.Close()
                    wrtlog = Nothing
                    RetVal = False
                Else
                    RetVal = True
                End If
            End If
            ' m_fileValidato changes only on success; after a failure it keeps the value from the
            ' previous run.
            If RetVal Then
                m_fileValidato = nomefileXML
            End If

            Return RetVal
        Catch e As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "SchemaOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            RetVal = False
        Finally

            ' Runs on every path, including after Err.Raise, so the validator never outlives this
            ' call.
            If IsNothing(m_VV) = False Then m_VV.Dispose()
            If IsNothing(wrtlog) = False Then wrtlog.Close()
        End Try
        Me.Refresh()
    End Function
    ''' <summary>
    ''' Produces Temp\&lt;name&gt;_UNIEMensTCTL.xml by running Controlli\XSLT\UNIEMens_TCTL.xslt
    ''' over the input with no parameters. Returns True only if the transform reports success.
    ''' </summary>
    Private Function ImpostaTCTL() As Boolean
        Dim RetVal As Boolean
        Dim Appdir As String
        Dim NomefileXSLT As String
        Dim xsltarg As New System.Xml.Xsl.XsltArgumentList
        Dim ris As Boolean

        Appdir = AppDomain.CurrentDomain.BaseDirectory
        NomefileXSLT = IO.Path.Combine(Appdir, "Controlli\XSLT\UNIEMens_TCTL.xslt")

        Dim wrtTCTL As System.Xml.XmlWriter = Nothing
        Try
            Dim settings As New System.Xml.XmlWriterSettings()
            settings.Indent = True
            settings.IndentChars = ControlChars.Tab
            settings.OmitXmlDeclaration = False
            settings.Encoding = System.Text.Encoding.UTF8

            ' XmlWriter.Create creates or truncates the TCTL file before the transform runs, so a
            ' failed transform can leave a partial file behind; SchemaOK then ignores it because
            ' this returns False.
            wrtTCTL = System.Xml.XmlWriter.Create(m_NomeFileTCTL, settings)

            m_TR = New Transform(NomefileXSLT)
            If IsNothing(m_TR) = False Then

                ris = m_TR.TransformXML(m_NomeFileUNIEMENS, wrtTCTL, xsltarg)

                If ris Then
                    RetVal = True
                    wrtTCTL.Close()
                    wrtTCTL = Nothing
                Else
                    RetVal = False
                End If
            End If
        Catch
            ' Any error is swallowed and reported only as False, so validation quietly falls back
            ' to the original input.
            Err.Clear()
            RetVal = False
        Finally
            If IsNothing(wrtTCTL) = False Then wrtTCTL.Close()
            If IsNothing(m_TR) = False Then m_TR.Dispose()
        End Try
        Me.Refresh()
        Return RetVal
    End Function

    ''' <summary>
    ''' Makes sure every position carries a contribution code. If some are missing, codes are
    ''' fetched into CarContr\CarContr.xml and the validated file is rewritten through the local CC
    ''' stylesheet into m_NomefileCC. Returns True only when the file that phase 3 will read has no
    ''' position left without a code.
    ''' </summary>
    Private Function CCOK() As Boolean
        Dim Ritorno As Boolean = True

        Try

            ' With all codes present, m_NomefileCC simply points at the validated file and the
            ' result stays True.
            If AssentiCC(m_fileValidato) Then
                m_bCCDaPrelevare = True
                m_bPresentiCC = False
                Ritorno = CaricaFileCarContr()

                If Ritorno Then

                    Ritorno = InserisciCarContr_Uni()          'aggiornamento m_nomefilecc con contributive
                Else
                    ' If the fetch failed, the validated file is passed on unchanged. Ritorno is
                    ' already False here, so phase 2 still reports the failure.
                    m_NomefileCC = m_fileValidato
                End If
            Else
                m_bCCDaPrelevare = False
                m_bPresentiCC = False
                m_NomefileCC = m_fileValidato
            End If
            ' The rewritten file is checked again, so positions the service did not answer for
            ' still stop the run.
            If m_bCCDaPrelevare Then
                If Ritorno Then
                    Ritorno = Not (AssentiCC(m_NomefileCC))
                End If
            End If
        Catch ex As Exception
            Ritorno = False
            m_bDaErrore = True
            Err.Raise(Err.Number, "CCOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
        Return Ritorno
    End Function
    ''' <summary>
    ''' Collects the Matricola of every position lacking a CSC code together with its declaration
    ''' month, asks the web service for their codes, and writes the answer to CarContr\CarContr.xml.
    ''' Returns True only if that file now exists and the answer's first table had rows.
    ''' </summary>
    Private Function CaricaFileCarContr() As Boolean
        Dim Ritorno As Boolean
        Dim qXPath As System.Xml.XPath.XPathDocument
        Dim espressione As System.Xml.XPath.XPathExpression

        Dim DirCarContr As String
        Dim FileCarContr As String
        Dim Appdir As String
        Dim nit As System.Xml.XPath.XPathNodeIterator
        Dim AnnoMeseGiorno As String
        Dim AnnoMeseDenuncia As String
        Dim Matricola As String
        Dim dstCC As DataSet
        Dim TabCarCont As DataTable

        Try

            Appdir = AppDomain.CurrentDomain.BaseDirectory
            DirCarContr = IO.Path.Combine(Appdir, "CarContr")
            FileCarContr = IO.Path.Combine(DirCarContr, "CarContr.xml")

            ' The CarContr folder is deleted and recreated so that no answer from an earlier run
            ' can be mistaken for the current one.
            If IO.Directory.Exists(DirCarContr) Then IO.Directory.Delete(DirCarContr, True)
            If IO.Directory.Exists(DirCarContr) = False Then IO.Directory.CreateDirectory(DirCarContr)

            If IO.Directory.Exists(DirCarContr) = True Then
                Ritorno = True
            Else
                Ritorno = False
                MsgBox("Impossibile creare la cartella di appoggio" & DirCarContr, MsgBoxStyle.Critical)
            End If
            If Ritorno Then
                qXPath = New System.Xml.XPath.XPathDocument(m_fileValidato)
                Dim Navig As XPath.XPathNavigator = qXPath.CreateNavigator()

                ' Same condition as AssentiCC, limited to positions under an Azienda element.
                espressione = Navig.Compile("*//Azienda/PosContributiva[not(CaratteristicheContributive/CSC)]/Matricola")
                nit = Navig.Select(espressione)
                If nit IsNot Nothing AndAlso nit.Count > 0 Then
                    Ritorno = True
                End If

            End If

            ' Creazione della tabella con tutte e sole le chiavi da richiamare

            If Ritorno Then
                TabCarCont = ImpostaTabella()

                ' One row per position, with no de-duplication, so a Matricola that appears in
                ' several positions is sent more than once. A missing AnnoMeseDenuncia makes
                ' SelectSingleNode return Nothing and the ToString call throws.
                Do While nit.MoveNext
                    Matricola = nit.Current.ToString
                    AnnoMeseDenuncia = nit.Current.SelectSingleNode("../../AnnoMeseDenuncia").ToString
                    If Matricola <> "" And AnnoMeseDenuncia <> "" Then
                        ' A value shaped "yyyy-MM" keeps its first four characters and the two
                        ' after the dash, then appends "01", giving the eight-digit key yyyyMM01
                        ' that RiempiTabella stores as an Integer.
                        AnnoMeseGiorno = Mid(AnnoMeseDenuncia, 1, 4) & Mid(AnnoMeseDenuncia, 6, 2) & "01"
                        RiempiTabella(TabCarCont, Matricola, AnnoMeseGiorno)
                    End If
                Loop

            End If


            If Not (TabCarCont Is Nothing) AndAlso TabCarCont.Rows.Count > 0 Then
                Ritorno = True
            End If



            If Ritorno Then
                'Estrazione dei dati per le CC richieste
                Ritorno = False
                Dim myDs As DataSet
                myDs = New DataSet()
                myDs.Tables.Add(TabCarCont)

                ' CarContrAziendeHost is tried first. Any exception is cleared and the same
                ' DataSet is sent to CarContrAziende instead; an exception from that second call
                ' reaches the outer Catch.
                Dim Ws_CC As New CCUniEMens.WS_UniEMensCC
                Try

                    dstCC = Ws_CC.CarContrAziendeHost(myDs)

                Catch
                    Err.Clear()
                    dstCC = Ws_CC.CarContrAziende(myDs)

                End Try

                ' Only the first table of the answer is examined; an empty answer counts as
                ' failure.
                If dstCC Is Nothing = False Then
                    If Not (dstCC.Tables(0) Is Nothing) AndAlso dstCC.Tables(0).Rows.Count > 0 Then
                        Ritorno = True
                    End If
                End If

            End If

            ' Success also requires the file to be written, and the result is checked by its
            ' existence.
            If Ritorno Then
                dstCC.WriteXml(FileCarContr)
                Ritorno = IO.File.Exists(FileCarContr)

            End If

        Catch ex As Exception
            m_bDaErrore = True
            Ritorno = False
            Err.Raise(Err.Number, "CaricaFileCarContr-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

        Return Ritorno
    End Function
    ''' <summary>
    ''' Builds the request table: Matricola as text and AnnoMeseGiorno as Integer, the key format
    ''' CaricaFileCarContr derives.
    ''' </summary>
    Private Function ImpostaTabella() As DataTable
        Dim tab As New DataTable
        Try
            tab.Columns.Add("Matricola", GetType(String))
            tab.Columns.Add("AnnoMeseGiorno", GetType(Integer))

        Catch ex As Exception
            tab = Nothing
            Err.Raise(Err.Number, "ImpostaTabella-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            m_bDaErrore = True
        End Try
        Return tab
    End Function
    ''' <summary>
    ''' Adds one request row. The caller passes a String for AnnoMeseGiorno, so a non-numeric month
    ''' value fails with a cast error at the call, before this body runs.
    ''' </summary>
    Private Function RiempiTabella(ByRef tab As DataTable, ByVal matricola As String, ByVal AnnoMeseGiorno As Integer) As Boolean
        Dim Ritorno As Boolean
        Try

            Dim nr As DataRow = tab.NewRow
            nr.Item("Matricola") = matricola
            nr.Item("AnnoMeseGiorno") = AnnoMeseGiorno
            tab.Rows.Add(nr)
            Ritorno = True
        Catch ex As Exception
            Ritorno = False
            m_bDaErrore = True
            Err.Raise(Err.Number, "RiempiTabella-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

        End Try
        Return Ritorno
    End Function
    ''' <summary>
    ''' Writes m_NomefileCC by running the stylesheet named in the FoglioTrasformazioneCC setting
    ''' over the validated file, with no parameters. Returns True only when the transform reports
    ''' success; errors are re-raised with the method name in the source.
    ''' </summary>
    Private Function InserisciCarContr() As Boolean
        Dim bTrasformato As Boolean
        Try


            Dim wrtCC As System.Xml.XmlWriter = New System.Xml.XmlTextWriter(m_NomefileCC, System.Text.Encoding.UTF8)
            m_TR = New Transform(m_NomefileXSLTCC)
            If IsNothing(m_TR) = False Then

                bTrasformato = m_TR.TransformXML(m_fileValidato, wrtCC, Nothing)          'inserimento serverside delle CC da db

                If bTrasformato Then
                    wrtCC.Close()
                    wrtCC = Nothing
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "InserisciCarContr-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Return False
        Finally
            If IsNothing(m_TR) = False Then m_TR.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same as InserisciCarContr but uses Controlli\XSLT\UNIEMens_CC.xslt and an indented UTF-8
    ''' writer. CCOK calls this one after the codes have been fetched.
    ''' </summary>
    Private Function InserisciCarContr_Uni() As Boolean
        Dim wrtCC As System.Xml.XmlWriter = Nothing
        Try

            Dim settings As New System.Xml.XmlWriterSettings()
            settings.Indent = True
            settings.IndentChars = ControlChars.Tab
            settings.OmitXmlDeclaration = False
            settings.Encoding = System.Text.Encoding.UTF8

            ' Creates or truncates m_NomefileCC before the transform runs.
            wrtCC = System.Xml.XmlWriter.Create(m_NomefileCC, settings)
            m_TR = New Transform(m_NomefileXSLTCC_Local)
            If IsNothing(m_TR) = False Then

                Dim ritorno_TR As Boolean = m_TR.TransformXML(m_fileValidato, wrtCC, Nothing)


                If ritorno_TR Then
                    wrtCC.Close()
                    wrtCC = Nothing
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "InserisciCarContr_Uni-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Return False
        Finally
            If IsNothing(wrtCC) = False Then wrtCC.Close()
            If IsNothing(m_TR) = False Then m_TR.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Removes every CaratteristicheContributive element under each PosContributiva and saves over
    ''' the same file. btnOK uses it on the user's input when "Preleva per tutte" is checked, so
    ''' every code is fetched again from the service. The file is saved only if at least one
    ''' PosContributiva exists.
    ''' </summary>
    Private Function EliminaCC(ByVal nomefile As String) As Boolean
        Dim Ritorno As Boolean = True
        Dim xdoc As XmlDocument
        Dim xnodlist As XmlNodeList
        Dim xnod1 As XmlNode
        Dim xnod2 As XmlNode
        Try

            xdoc = New XmlDocument
            ' With no resolver, references to external DTDs or entities are not followed while
            ' loading.
            xdoc.XmlResolver = Nothing
            xdoc.Load(nomefile)
            xnodlist = xdoc.SelectNodes("*//PosContributiva")
            If Not xnodlist Is Nothing AndAlso xnodlist.Count > 0 Then
                For Each xnod1 In xnodlist

                    xnod2 = xnod1.SelectSingleNode("CaratteristicheContributive")
                    If Not xnod2 Is Nothing Then
                        xnod1.RemoveChild(xnod2)
                    End If
                Next
                xdoc.Save(nomefile)
            End If
        Catch ex As Exception
            m_bDaErrore = True
            Err.Raise(Err.Number, "EliminaCC-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            Return False
        End Try
        Return Ritorno
    End Function
    ''' <summary>
    ''' True if any PosContributiva has a Matricola but no CaratteristicheContributive/CSC. A
    ''' position with no Matricola at all is not counted. An unreadable file throws to the caller.
    ''' </summary>
    Private Function AssentiCC(ByVal nomefile As String) As Boolean
        'Cerca nel file se sono presenti le Caratteristiche contributive
        'Dichiarazione variabili
        Dim qXPath As System.Xml.XPath.XPathDocument
        Dim Navig As System.Xml.XPath.XPathNavigator
        Dim Espressione As System.Xml.XPath.XPathExpression

        Dim Nit As System.Xml.XPath.XPathNodeIterator
        ' Caricamento file
        qXPath = New System.Xml.XPath.XPathDocument(nomefile)

        Navig = qXPath.CreateNavigator()


        Espressione = Navig.Compile("*//PosContributiva[not(CaratteristicheContributive/CSC)]/Matricola")
        Nit = Navig.Select(Espressione)
        If Nit.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Runs the extended checks: Controlli\XSLT\UNIEMens.xslt is applied to m_NomefileCC and writes
    ''' its findings to LogVal.xml, which PresentiErrori then grades from 0 to 3. The stylesheet
    ''' receives the current time as "oggi" and the "versione" app setting as "vers".
    ''' </summary>
    Private Function ControlliOK() As Integer
        Dim RetVal As Integer = 0
        Dim xsltarg As New System.Xml.Xsl.XsltArgumentList
        Dim bTrasformato As Boolean
        Dim ParametroXSLT As Validatore.XSLTArgument
        Dim wrtlog As System.Xml.XmlTextWriter = Nothing

        'Leggiamo nel fileconfig versione del DM
        Dim versione As String
        versione = Configuration.ConfigurationManager.AppSettings.Get("versione")

        '***************************************************** 
        '      ELABORAZIONE CONTROLLI CON CALCOLI 
        '***************************************************** 

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            'Passaggio parametro con l'orario di sistema
            ParametroXSLT.Name = "oggi"
            ' The "T" in the pattern is not a format specifier, so it is copied as a literal,
            ' giving an ISO-like timestamp such as yyyy-MM-ddTHH:mm:ss.
            ParametroXSLT.Value = Format(System.DateTime.Now, "yyyy-MM-ddTHH:mm:ss")
            xsltarg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value.ToString)
            ParametroXSLT.Name = "vers"
            ParametroXSLT.Value = versione
            xsltarg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)


            ' Opening this writer overwrites the schema-validation log, which is why btn_V and
            ' btn_ctrl both read the same file.
            wrtlog = New System.Xml.XmlTextWriter(m_NomefileLOG, System.Text.Encoding.UTF8)
            m_TR = New Transform(m_NomefileXSLT_Local)
            If IsNothing(m_TR) = False Then

                ' The log is graded only after the writer is closed, so that PresentiErrori reads
                ' a complete document.
                bTrasformato = m_TR.TransformXML(m_NomefileCC, wrtlog, xsltarg)
                If bTrasformato Then
                    wrtlog.Close()
                    wrtlog = Nothing

                    Return PresentiErrori(m_NomefileLOG)

                Else
                    RetVal = 3
                End If
            End If
        Catch e As Exception
            m_bDaErrore = True
            RetVal = 4

            Err.Raise(Err.Number, "ControlliOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally
            If IsNothing(wrtlog) = False Then wrtlog.Close()
            If IsNothing(m_TR) = False Then m_TR.Dispose()
        End Try

        Return RetVal
    End Function
    ''' <summary>
    ''' Grades the Errore elements in the log: 0 if none, 3 if any has gravita 3 or no gravita
    ''' attribute, 2 if any has gravita 2, otherwise 1. For example, a log with one Errore
    ''' gravita="1" and one gravita="2" gives 2, while a single Errore without the attribute gives
    ''' 3.
    ''' </summary>
    Private Function PresentiErrori(ByVal NomeFile As String) As Integer
        '***************************************************** 
        '      controllo presenza errori 
        '***************************************************** 

        Dim RetVal As Integer = 0
        Dim qXPath As System.Xml.XPath.XPathDocument
        Dim Navig As System.Xml.XPath.XPathNavigator
        Dim Espressione As System.Xml.XPath.XPathExpression
        Dim NIt As System.Xml.XPath.XPathNodeIterator

        qXPath = New System.Xml.XPath.XPathDocument(NomeFile)
        Navig = qXPath.CreateNavigator()

        Espressione = Navig.Compile("*//Errore")
        NIt = Navig.Select(Espressione)

        If NIt.Count > 0 Then

            qXPath = New System.Xml.XPath.XPathDocument(NomeFile)
            Navig = qXPath.CreateNavigator()
            ' An Errore with no gravita attribute is treated as blocking, the same as gravita 3.
            Espressione = Navig.Compile("*//Errore[@gravita='3' or not(@gravita)]")
            NIt = Navig.Select(Espressione)
            If NIt.Count > 0 Then
                RetVal = 3
            Else
                qXPath = New System.Xml.XPath.XPathDocument(NomeFile)
                Navig = qXPath.CreateNavigator()
                Espressione = Navig.Compile("*//Errore[@gravita='2']")
                NIt = Navig.Select(Espressione)
                If NIt.Count > 0 Then
                    RetVal = 2
                Else
                    RetVal = 1
                End If
            End If
        Else
            RetVal = 0
        End If
        Return RetVal
    End Function
    ''' <summary>
    ''' Two-level grading: 3 if any Errore has gravita 3, has no gravita, or has gravita 2 without a
    ''' forzato attribute; otherwise 1 when errors exist, and 0 when there are none.
    ''' </summary>
    Private Function PresentiErrori_OLD(ByVal NomeFile As String) As Integer
        '***************************************************** 
        '      controllo presenza errori 
        '***************************************************** 

        Dim RetVal As Integer = 0
        Dim qXPath As System.Xml.XPath.XPathDocument
        Dim Navig As System.Xml.XPath.XPathNavigator
        Dim Espressione As System.Xml.XPath.XPathExpression
        Dim NIt As System.Xml.XPath.XPathNodeIterator

        qXPath = New System.Xml.XPath.XPathDocument(NomeFile)
        Navig = qXPath.CreateNavigator()

        Espressione = Navig.Compile("*//Errore")
        NIt = Navig.Select(Espressione)
        If NIt.Count > 0 Then

            qXPath = New System.Xml.XPath.XPathDocument(NomeFile)
            Navig = qXPath.CreateNavigator()
            Espressione = Navig.Compile("*//Errore[@gravita='3' or not(@gravita) or (@gravita='2' and not(@forzato))]")
            NIt = Navig.Select(Espressione)
            If NIt.Count > 0 Then
                RetVal = 3
            Else
                RetVal = 1
            End If
        Else
            RetVal = 0
        End If
        Return RetVal

    End Function
    ''' <summary>
    ''' Phase 4. It builds the _OK.xml output, copies it to Temp under the final name with .xml,
    ''' encrypts and signs that copy into output\&lt;name&gt;.INPSu1 through Security.GeneraEMens,
    ''' deletes the plain copy, copies the result into backup, and then lets the user save it.
    ''' Returns True only if every step, including the save dialog, succeeds.
    ''' </summary>
    Private Function SecurityOK() As Boolean
        Dim Ritorno As Boolean

        Dim ObjSec As New Security
        Ritorno = False
        Try
            'prima di tutto viene trasformato il file per la produzione del file di output 
            Ritorno = ImpostaFileOutput()
            If Ritorno Then
                Dim indDir As String
                Dim indDirBack As String
                Dim Appdir As String
                Dim cartellafile As String
                Dim NomeFileXML As String = ""
                Dim NomeFileCriptato As String = ""

                cartellafile = System.IO.Path.GetDirectoryName(m_NomeFileOK)
                'in caso di errori gestiti, NON deve rimanere file .xml sulla stessa cartella
                'dei file validati da trasferire

                'path per il file da trasmettere
                Appdir = AppDomain.CurrentDomain.BaseDirectory
                ' The output and backup folders sit beside the executable; this method does not
                ' create them.
                indDir = IO.Path.Combine(Appdir, "output")
                'path per il file backup
                indDirBack = IO.Path.Combine(Appdir, "backup")
                'creazione nome file zippato
                NomeFileXML = ImpostaNomeFile(System.IO.Path.GetFileNameWithoutExtension(m_NomeFileUNIEMENS))
                ' The same base name is used for the plain .xml copy in Temp and for the encrypted
                ' .INPSu1 files, which differ only in extension.
                NomeFileCriptato = NomeFileXML
                NomeFileXML = NomeFileXML & ".xml"
                NomeFileCriptato = NomeFileCriptato & ".INPSu1"

                Dim NomeFileXMLFinale As String = System.IO.Path.Combine(cartellafile, NomeFileXML)

                m_NomeFileDaTrasmettere = System.IO.Path.Combine(indDir, NomeFileCriptato)
                m_NomeFileBackup = System.IO.Path.Combine(indDirBack, NomeFileCriptato)

                ' Files with the same name left by an earlier run are removed first, because
                ' File.Copy here does not overwrite.
                If System.IO.File.Exists(NomeFileXMLFinale) Then System.IO.File.Delete(NomeFileXMLFinale)
                If IO.File.Exists(m_NomeFileDaTrasmettere) Then IO.File.Delete(m_NomeFileDaTrasmettere)
                If IO.File.Exists(m_NomeFileBackup) Then IO.File.Delete(m_NomeFileBackup)

                ' Copies rather than renames, so _OK.xml stays in Temp.
                IO.File.Copy(m_NomeFileOK, NomeFileXMLFinale)

                Ritorno = IO.File.Exists(NomeFileXMLFinale)
                If Ritorno Then

                    ' If encryption fails, the method exits and returns False; the plain .xml copy
                    ' is then left in Temp.
                    Ritorno = ObjSec.GeneraEMens(NomeFileXMLFinale, m_NomeFileDaTrasmettere)

                    If Not Ritorno Then
                        Exit Function
                    End If
                    'crittografia di files
                    ' elimino file non zippato
                    System.IO.File.Delete(NomeFileXMLFinale)

                    ' Salvataggio file criptato sulla cartella di Backup
                    System.IO.File.Copy(m_NomeFileDaTrasmettere, m_NomeFileBackup)

                    ' The backup copy is made before the save dialog, so a cancelled dialog still
                    ' leaves the encrypted file in both output and backup.
                    Ritorno = SalvafileDaTrasmettere(m_NomeFileDaTrasmettere)

                Else
                    MsgBox("Impossibile copiare nella cartella di appoggio  il file da trasmettere", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("Errore in fase di trasformazione", MsgBoxStyle.Critical)
            End If
        Catch e As Exception
            Ritorno = False
            m_bDaErrore = True
            Err.Raise(Err.Number, "SecurityOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

        Return Ritorno
    End Function
    ''' <summary>
    ''' Writes Temp\&lt;name&gt;_OK.xml by running Controlli\XSLT\UniEMens_Output.xslt over
    ''' m_NomefileCC, passing the current time as "oggi" and the Index.xml versions as "vers" and
    ''' "versprot". Returns True only when the transform reports success.
    ''' </summary>
    Private Function ImpostaFileOutput() As Boolean
        Dim Ritorno As Boolean
        Dim Appdir As String
        Dim NomefileXSLT As String
        Dim xsltarg As New System.Xml.Xsl.XsltArgumentList
        Dim bTrasformato As Boolean
        Dim ParametroXSLT As Validatore.XSLTArgument

        'Identificazione cartella di lavoro mediante AppDomain.CurrentDomain.BaseDirectory
        Appdir = AppDomain.CurrentDomain.BaseDirectory
        NomefileXSLT = IO.Path.Combine(Appdir, "Controlli\XSLT\UniEMens_Output.xslt")

        Dim wrtOK As System.Xml.XmlWriter = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            'Passaggio parametro con l'orario di sistema

            ParametroXSLT.Name = "oggi"
            ParametroXSLT.Value = Format(System.DateTime.Now, "yyyy-MM-ddTHH:mm:ss")
            xsltarg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value.ToString)
            ParametroXSLT.Name = "vers"
            ParametroXSLT.Value = m_VersCtrl

            xsltarg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)
            ParametroXSLT.Name = "versprot"
            ParametroXSLT.Value = m_VersProt
            xsltarg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)

            Dim settings As New System.Xml.XmlWriterSettings()
            With settings
                .Indent = True
                .IndentChars = ControlChars.Tab
                .OmitXmlDeclaration = False
                .Encoding = System.Text.Encoding.UTF8
            End With

            ' The output file is created or truncated before the transform runs.
            wrtOK = System.Xml.XmlWriter.Create(m_NomeFileOK, settings)

            m_TR = New Transform(NomefileXSLT)
            If IsNothing(m_TR) = False Then

                bTrasformato = m_TR.TransformXML(m_NomefileCC, wrtOK, xsltarg)
                If bTrasformato Then
                    Ritorno = True
                    wrtOK.Close()
                    wrtOK = Nothing
                Else
                    Ritorno = False
                End If
            End If
        Catch ex As Exception
            m_bDaErrore = True
            Ritorno = False
            Err.Raise(Err.Number, "ImpostaFileOutput-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally
            If IsNothing(wrtOK) = False Then wrtOK.Close()
            If IsNothing(m_TR) = False Then m_TR.Dispose()
        End Try

        Me.Refresh()
        Return Ritorno

    End Function
    ''' <summary>
    ''' Asks where to save the encrypted file and insists that the file name stays the same.
    ''' Choosing the same path returns True with no copy. Choosing another folder copies the file
    ''' there and updates the ByRef path, so the caller shows the new location. Any other name
    ''' triggers an error message and the dialog again.
    ''' </summary>
    Private Function SalvafileDaTrasmettere(ByRef Nomefile As String) As Boolean
        Dim Ritorno As Boolean
        Dim nf As String = ""


        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.ValidateNames = True
        SaveFileDialog1.OverwritePrompt = False


        SaveFileDialog1.Title = "Salvataggio file UniEMens aggregato elaborato "

        SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(Nomefile)


        SaveFileDialog1.FileName = Nomefile           'file suggerito da salvare
        SaveFileDialog1.Filter = "Tutti i files (*.INPSu1)|*.INPSu1"
        SaveFileDialog1.RestoreDirectory = True

        Try
            ' An exception from the dialog leaves nf empty. The name check below then fails, which
            ' leads to the message and a fresh dialog.
            Dim esitoDialogo As DialogResult = SaveFileDialog1.ShowDialog()

            If esitoDialogo = DialogResult.OK Then

                nf = SaveFileDialog1.FileName
                GoTo Copiafile
            End If

            ' Cancel skips the copy and jumps past the Return, so the function yields its default
            ' False and phase 4 reports failure.
            If esitoDialogo = DialogResult.Cancel Then
                m_bDaErrore = True
                Ritorno = False
                GoTo Uscita
            End If

        Catch
            nf = ""
        End Try

' Names are compared case-insensitively, first the file name alone and then the full path.
Copiafile:
        'ora copio il file
        If System.IO.Path.GetFileName(nf).ToUpper = System.IO.Path.GetFileName(Nomefile).ToUpper Then
            ' A different folder with the same file name: the file is copied there and the ByRef
            ' Nomefile is replaced, which updates m_NomeFileDaTrasmettere.
            If Nomefile.ToUpper <> nf.ToUpper Then
                System.IO.File.Copy(Nomefile, nf)
                If System.IO.File.Exists(nf) Then
                    Nomefile = nf
                    Ritorno = True
                Else
                    Ritorno = False
                    MsgBox("Non è stato possibile copiare il file da trasmettere", MsgBoxStyle.Critical)
                End If
            Else
                Ritorno = True
            End If
        Else
            ' A changed name is refused, and the method calls itself to show the dialog again; its
            ' result replaces this one.
            Ritorno = False
            MsgBox("Lasciare invariato il nome del file da trasmettere", MsgBoxStyle.Critical)
            SaveFileDialog1.Dispose()
            If SalvafileDaTrasmettere(Nomefile) Then
                Return True
            End If
        End If
        Return Ritorno
' Reached only on Cancel. The function ends here with its default value, False.
Uscita:
    End Function
    ''' <summary>
    ''' Builds the output base name. Only characters whose upper case appears in the allowed list
    ''' (the ASCII letters, digits, '-' and '_') are kept, in their original case. The name is then
    ''' followed by "_" and a 12-digit yyyyMMddHHmm stamp, or by "_FZ_" and the stamp when severity
    ''' 2 was forced. For example, "paga-01 (a)" becomes "paga-01a_" plus the stamp.
    ''' </summary>
    Private Function ImpostaNomeFile(ByVal nomefile As String) As String
        Dim conta As Integer
        Dim controllo As String
        Dim listval As String
        Dim Nome As String = ""
        listval = "ABCDEFGHKIJLMNOPQRSTUVZWXY0123456789-_"

        For conta = 1 To nomefile.Length
            controllo = UCase(Mid(nomefile, conta, 1))
            If InStr(listval, controllo) > 0 Then
                Nome = Nome & Mid(nomefile, conta, 1)
            End If
        Next
        If m_Gravita = 2 Then
            Nome = Nome & "_FZ_" & Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
        Else
            Nome = Nome & "_" & Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
        End If

        Return Nome
    End Function
    ''' <summary>
    ''' Hides every status picture; they overlap, so only the one DisplayFase shows afterwards
    ''' remains visible.
    ''' </summary>
    Private Sub NascondiPic()
        picPrima.Visible = False

        PicNomeFile.Visible = False

        picValidTest.Visible = False
        picValidOK.Visible = False
        picValidNo.Visible = False

        picCarConTest.Visible = False
        picCarConOK.Visible = False
        picCarConNo.Visible = False

        picConEstTest.Visible = False
        picConEstOK.Visible = False
        picConEstNo.Visible = False

        picCriptTest.Visible = False
        picCriptOK.Visible = False
        picCriptNO.Visible = False

    End Sub

    ''' <summary>
    ''' Forces the run past the extended checks. Severity 1 goes straight to phase 4. Severity 2
    ''' first asks GestGravita to review the level-2 errors: Continua 1 goes on to phase 4, 0 leaves
    ''' the form unchanged, and any other value marks the run as blocked at severity 3.
    ''' </summary>
    Private Sub btn_Gest1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Gest1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Select Case m_Gravita
            Case 1
                DisplayFase(cstFaseControlli, 5)
                Elaborazione(4)
            Case 2

                Dim ogg As New GestGravita
                ogg.CaricaErroriDM10(m_NomefileLOG, m_NomefileCC)
                If Not ogg Is Nothing Then

                    ' The "_FZ_" marker in the output name depends on m_Gravita still being 2 when
                    ' phase 4 runs; the refusal branch sets it to 3 before repainting.
                    Select Case ogg.Continua
                        Case 0
                        Case 1
                            DisplayFase(cstFaseControlli, 5)
                            Elaborazione(4)
                        Case Else
                            m_Gravita = 3
                            Me.btn_ctrl1.Visible = False
                            Me.btn_Gest1.Visible = False
                            DisplayFase(cstFaseControlli, cstFaseDistinta)

                    End Select
                End If
        End Select
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.btnEsci.Enabled = True
        Me.btnContinua.Enabled = True

    End Sub

    ''' <summary>
    ''' Starts processing. The button and the checkbox are disabled so the choice cannot change
    ''' during the run. With "Preleva per tutte" checked, every existing code is first stripped from
    ''' the input so the service supplies them all. Any error while stripping stops the run and
    ''' is shown in the message label.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOK.Click

        btnOK.Visible = False
        ChKPrelevaCC.Enabled = False
        Try
            If ChKPrelevaCC.Checked = True Then
                EliminaCC(m_NomeFileUNIEMENS)
            End If
        Catch ex As Exception
            m_MsgERR = Err.Description
            DisplayFase(0, cstFaseDistinta)
            Exit Sub
        End Try

        Elaborazione(cstFaseValidazione)
    End Sub
    Private Sub btn_V_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btn_V.Click
        ' consente la visione del file LogVal.xml ed in particolare degli errori al suo interno
        Dim f As New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        btnEsci.Enabled = False
        btnContinua.Enabled = False
        f.Text = "INPS - UNIEMENS     Visualizzazione errori presenti nel file " & m_NomeFileUNIEMENS
        ' Mode 1 on LogVal.xml shows the schema-validation errors. The Log form is expected to
        ' block until closed, since it is disposed right after.
        f.Display(m_NomefileLOG, 1, "")

        If Not f Is Nothing Then
            f.Dispose()
        End If

        btnEsci.Enabled = True
        btnContinua.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn_ctrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ctrl.Click
        ' consente la visione del file LogVal.xml ed in particolare degli errori al suo interno
        Dim f As New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        f.Text = "INPS - UNIEMENS        Visualizzazione errori presenti nel file " & m_NomeFileUNIEMENS
        ' Mode 3 on the same LogVal.xml, which by now holds the extended-check messages.
        f.Display(m_NomefileLOG, 3, "")

        If Not f Is Nothing Then
            f.Dispose()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub btn_ZipOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ZipOK.Click
        ' consente la visione della distinta del contenuto del file da trasmettere
        Dim f As New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        f.Text = "INPS  - UNIEMENS         Distinta del contenuto del file  " & Me.m_NomeFileDaTrasmettere
        ' Mode 2 on m_NomefileCC shows the content summary of what was packaged, read from the
        ' plain XML rather than the encrypted file.
        f.Display(m_NomefileCC, 2, "")

        If Not f Is Nothing Then
            f.Dispose()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn_CC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_CC.Click
        btnEsci.Visible = False
        btn_CC.Visible = False
        Dim f As New AzSenzaCC
        ' Prefers the CC file and falls back to the validated file. When neither exists, the form
        ' is not displayed and ContinuaElaborazione decides alone.
        If IO.File.Exists(m_NomefileCC) Then
            f.Display(m_NomefileCC)
        ElseIf IO.File.Exists(m_fileValidato) Then
            f.Display(m_fileValidato)
        End If

        btnEsci.Visible = True
        btn_CC.Visible = True
        ' Continuing skips the code check and goes straight to the extended checks on
        ' m_NomefileCC.
        If f.ContinuaElaborazione Then
            Elaborazione(cstFaseControlli)
        End If

    End Sub

    ' Under Mono it runs again once the form is shown, after the font autoscaling has moved the panel.
    Private Sub GestUNIEMens_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize, Me.Shown
        ' Centres Panel1 horizontally. For example, Width 880 with a panel 832 wide gives Left 24;
        ' the division yields a Double that is rounded to even on assignment, so a width of 881
        ' gives 24.5, which becomes 24.
        Me.Panel1.Left = (Me.Width - Me.Panel1.Width) / 2
        Me.Panel1.Height = Me.Height - 10

        Me.btnContinua.Top = Me.btnEsci.Top
        ' Keeps "Nuova elaborazione" 10 pixels to the left of Uscita on the same row.
        Me.btnContinua.Left = Me.btnEsci.Left - Me.btnContinua.Width - 10


    End Sub

    Private Sub btn_ctrl1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ctrl1.Click
        Dim f As New LogGravita
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Shows the graded errors for the current severity. Only a positive Continua enables
        ' btn_Gest1, so forcing always follows a review of the errors.
        f.Display(m_NomefileLOG, m_Gravita)
        If Not f Is Nothing Then
            If f.Continua Then
                Me.btn_Gest1.Enabled = True
            End If
            f.Dispose()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnEsci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEsci.Click
        ' After a failure inside Display the whole application ends. Otherwise disposing the form
        ' ends ShowDialog and returns control to Display's caller.
        If m_bDaErroreDisplay Then
            End
        Else
            Me.Dispose()
        End If
    End Sub
End Class
