''' <summary>
''' Drives a three-stage wizard on one modal form: the EMens declaration is checked and
''' schema-validated, an optional DM10 flat file is converted to XML, and the two results are merged
''' into one UniEMens file whose summary is then shown. Display stores the input paths and
''' Elaborazione_EM(0) opens the form modally; every later stage runs from a button click inside
''' that modal loop. Each stage pairs a CartelleOK_* check, a worker (SchemaOK, Flat_XML,
''' UnisciFile_Uni) and a DisplayFase_* routine that draws state 0 waiting, 1 success or 2 failure.
''' The stages share the path fields and the m_Msg_* texts, which the workers fill and the display
''' routines show.
''' </summary>
Public Class GestEMens

    ''' <summary>
    ''' Path of the DM10 file passed to Display; when it is non-empty, DisplayFase_EM keeps the
    ''' append and create buttons hidden after a successful validation.
    ''' </summary>
    Private m_NomeFileDM10 As String
    Private m_NomeFileEMEns As String
    ''' <summary>
    ''' Validated copy of the EMens file under EMens_Val, named &lt;input base name&gt;_EMensOK.xml;
    ''' deleted at the start of each run and rewritten only when SchemaOK succeeds, so its existence
    ''' later tells CartelleOK_Uni that validation passed.
    ''' </summary>
    Private m_NomeFileEMensOK As String
    ''' <summary>
    ''' Validation log in the Temp folder; written by SchemaOK and opened by the Esito button.
    ''' CartelleOK_DM sets the same Temp path again.
    ''' </summary>
    Private m_NomeFileLog As String
    Private m_NomefileXSD_Local As String
    Private m_Msg_EM As String
    Private m_DirTemp_EM As String
    ''' <summary>
    ''' Normalised copy of the EMens file produced by ImpostaTCTL_EM in Temp, named &lt;input base
    ''' name&gt;_EMensTCTL.xml; it is validated instead of the input whenever the transform
    ''' succeeds.
    ''' </summary>
    Private m_NomeFileTCTL As String
    Private m_DirValidati As String
    ''' <summary>
    ''' Set and reset only inside SchemaOK.
    ''' </summary>
    Private b_DaErrore As Boolean
    ''' <summary>
    ''' Phase numbers passed to DisplayFase_EM; it has cases only for 0 and 1, so cstFaseDistinta
    ''' (2) changes no panel and just repaints.
    ''' </summary>
    Private Const cstFaseValidazione As Integer = 1
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3
    Private WithEvents m_VV As Validatore.New2005.Validatore
    Private WithEvents m_TR As Validatore.New2005.Transform
    ''' <summary>
    ''' Owner window used for every ShowDialog call; taken from the form passed to Display and
    ''' handed on through FormParent.
    ''' </summary>
    Private m_Parent As Object
    Private m_bDaErrore As Boolean
    ''' <summary>
    ''' Set when a folder check throws; the exit button then ends the whole application instead of
    ''' only closing this form.
    ''' </summary>
    Private m_bDaErroreCartelle As Boolean

    Private m_NomeFileDM10_FLAT As String
    ''' <summary>
    ''' XML produced from the DM10 flat file, Temp\&lt;flat base name&gt;_DM10XML.xml; stays empty
    ''' when no DM10 file was chosen, which DisplayFase_Uni reports as no file given.
    ''' </summary>
    Private m_NomeFileDM10_XML As String
    Private m_Msg_DM As String
    Private m_DirTemp_DM As String
    Private m_Uni As IXSAREN.bsFusioneFile
    ''' <summary>
    ''' Fixed output path of the merged file, set by UnisciFile_Uni.
    ''' </summary>
    Private m_NomeFileUNIEMENS As String
    Private m_Msg_Uni As String

    ''' <summary>
    ''' Stores the paths, takes the owner from the optional previous form and disposes that form,
    ''' then runs the first stage, which blocks in ShowDialog until the user leaves. If taking over
    ''' the owner fails, the form is shown modally with the error instead, and Display returns once
    ''' that dialog closes.
    ''' </summary>
    Public Function Display(ByVal NomeFileEMens As String, Optional ByVal NomeFileDM10 As String = "", Optional ByVal mform As Object = Nothing) As Boolean

        Dim strDirCorrente As String
        strDirCorrente = System.AppDomain.CurrentDomain.BaseDirectory

        Try
            m_NomeFileEMEns = NomeFileEMens
            m_NomeFileDM10 = NomeFileDM10
            If Not mform Is Nothing Then
                ' Late-bound call: mform must expose FormParent, as this class does, or the call
                ' throws and the catch below shows the error.
                m_Parent = mform.FormParent()
                mform.Dispose()
            End If


        Catch ex As Exception
            Display = False
            m_bDaErrore = True
            m_Msg_EM = Err.Description
            DisplayFase_EM(0, 2)
            Try
                Me.ShowDialog(m_Parent)
            Catch
            End Try
            Exit Function
        End Try

        Elaborazione_EM(0)
    End Function

    ''' <summary>
    ''' Runs one EMens stage: 0 checks folders and files and opens the form, 1 validates against the
    ''' schema. idfase is a String, so the Integer arguments 0 and 1 are converted and matched
    ''' against the numeric cases.
    ''' </summary>
    Private Sub Elaborazione_EM(ByVal idfase As String)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try
            'Gestione Elaborazione_EM 
            Select Case idfase

                Case 0			        'Validozione Flat File

                    DisplayFase_EM(0, 0)
                    ' State 1 shows the file name in green and leaves the Continua button to start
                    ' phase 1; state 2 shows the diagnostic text that CartelleOK_EM left in
                    ' m_Msg_EM.
                    If CartelleOK_EM() Then
                        'Fase Validazione Di Conformita'
                        DisplayFase_EM(0, 1)
                    Else
                        'Visualizza fine elaborazione errore
                        DisplayFase_EM(0, 2)
                    End If
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    ' Blocks here until the form closes; btnOK_EM_Click runs phase 1 from inside
                    ' this modal loop.
                    Me.ShowDialog(m_Parent)

                Case 1		'Creazione Flat File

                    DisplayFase_EM(1, 0)
                    ' The cursor is reset in both branches before the result is drawn because the
                    ' wait cursor was set on entry.
                    If SchemaOK() Then
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        DisplayFase_EM(1, 1)
                    Else
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        DisplayFase_EM(1, 2)
                    End If

            End Select

        Catch ex As Exception
            ' Any exception, including those CartelleOK_EM rethrows with Err.Raise, lands here and
            ' is drawn as the failure state of the phase that was running.
            m_bDaErrore = True
            Select Case idfase
                Case 0
                    DisplayFase_EM(0, 2)
                Case 1
                    DisplayFase_EM(1, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            If Not Me.Visible Then Me.ShowDialog(m_Parent)
        End Try

    End Sub

    ''' <summary>
    ''' Checks, in order, the Temp and EMens_Val folders under the program folder, the EMens input
    ''' file and Controlli\XSD\EMens.xsd. Each later branch writes Diagnostica only while it is
    ''' still empty, so m_Msg_EM holds the first failure; a missing EMens_Val gets the same folder
    ''' message as a missing Temp. Returns True only when all four exist, and only then clears the
    ''' outputs of earlier runs.
    ''' </summary>
    Private Function CartelleOK_EM() As Boolean

        Dim DirExist As Boolean

        Dim DirExeCorrente As String
        Dim Diagnostica As String

        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory
        Diagnostica = ""
        Try
            ' controllo esistenza cartelle di lavoro
            m_DirTemp_EM = System.IO.Path.Combine(DirExeCorrente, "Temp")
            m_DirValidati = System.IO.Path.Combine(DirExeCorrente, "EMens_Val")

            DirExist = System.IO.Directory.Exists(m_DirTemp_EM)
            If DirExist Then
                DirExist = System.IO.Directory.Exists(m_DirValidati)
            Else
                Diagnostica = "Cartelle di lavoro non trovate"
            End If

            ' controllo esistenza files
            If DirExist Then
                DirExist = System.IO.File.Exists(m_NomeFileEMEns)
            Else
                If Diagnostica = "" Then
                    Diagnostica = "Cartelle di lavoro non trovate"
                End If

            End If

            If DirExist Then
                ' Set only when the earlier checks pass, so the missing-schema message below
                ' always has a path to show.
                m_NomefileXSD_Local = System.IO.Path.Combine(DirExeCorrente, "Controlli\XSD\EMens.xsd")

                DirExist = System.IO.File.Exists(m_NomefileXSD_Local)
            Else
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomeFileEMEns & " non trovato"
                End If
            End If


            If DirExist Then
                ' se gia' presente cancella file di log di Validazione
                m_NomeFileLog = m_DirTemp_EM & "\LogVal.xml"
                ' Removing the old log keeps the Esito button from showing errors of an earlier
                ' run.
                If System.IO.File.Exists(m_NomeFileLog) Then System.IO.File.Delete(m_NomeFileLog)


                ' controllo ultimo aggiornamento EMensOK.xml
                Dim fname As String = System.IO.Path.GetFileNameWithoutExtension(m_NomeFileEMEns)
                Dim f As String = fname & "_EMensOK.xml"
                m_NomeFileEMensOK = System.IO.Path.Combine(m_DirValidati, f)

                ' Deleting the stale outputs makes their existence after SchemaOK mean this run
                ' succeeded; CartelleOK_Uni relies on that for the EMensOK file.
                If System.IO.File.Exists(m_NomeFileEMensOK) Then System.IO.File.Delete(m_NomeFileEMensOK)

                f = fname & "_EMensTCTL.xml"
                m_NomeFileTCTL = System.IO.Path.Combine(m_DirTemp_EM, f)

                If System.IO.File.Exists(m_NomeFileTCTL) Then System.IO.File.Delete(m_NomeFileTCTL)
            Else
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomefileXSD_Local & " non trovato"
                End If
            End If


            m_Msg_EM = Diagnostica
            CartelleOK_EM = DirExist
            Exit Function


        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            DirExist = False
            m_Msg_EM = Err.Description
            ' Rethrows with the method name prefixed to the source so Elaborazione_EM's catch
            ' shows the failure; the flags set above make the exit button end the application.
            Err.Raise(Err.Number, "CartelleOK_EM" & "-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try


    End Function

    ''' <summary>
    ''' Gives the owner window to the next form's Display, which reads it through a late-bound call
    ''' on the form it receives.
    ''' </summary>
    Public Function FormParent() As Object
        Return m_Parent
    End Function
    ''' <summary>
    ''' Draws the EMens stage on the panels: IdFase 0 is the file check, 1 the validation; other
    ''' values only repaint. The file name is appended to lbl_F_EM's current text in states 1 and 2,
    ''' so each of those is meant to run once per form.
    ''' </summary>
    Private Function DisplayFase_EM(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean

        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        '# Visualizza i messaggi delle fasi 
        '# Parametri  : 
        '#  > IdFase   : identificativo fase
        '#  > Stato    : 0 Attesa, 1 Ok, 2 Ko
        '# Output   : valore assunto dalla funzione
        '#  > True    : esito positivo
        '#  > False   : esito negativo 
        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        Select Case IdFase

            Case 0				'Validazione Flat File
                Select Case Stato

                    Case 0
                        pnlFile_EM.Visible = False
                        pnlXSD_EM.Visible = False
                        pnlFineElab_EM.Visible = False

                    Case 1
                        lbl_F_EM.ForeColor = System.Drawing.Color.Green
                        Dim newFont As New Drawing.Font(lbl_F_EM.Font, Drawing.FontStyle.Bold)
                        lbl_F_EM.Font = newFont
                        lbl_F_EM.Text = lbl_F_EM.Text + " " + System.IO.Path.GetFileName(m_NomeFileEMEns)

                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = False
                        pnlFineElab_EM.Visible = False

                    Case 2
                        lbl_F_EM.ForeColor = System.Drawing.Color.Red
                        Dim newFont As New Drawing.Font(lbl_F_EM.Font, Drawing.FontStyle.Bold)
                        lbl_F_EM.Text = lbl_F_EM.Text + " " + System.IO.Path.GetFileName(m_NomeFileEMEns)
                        lbl_F_EM.Font = newFont

                        lblMsg_EM.ForeColor = System.Drawing.Color.Red
                        If m_Msg_EM = "" Then
                            lblMsg_EM.Text = "Elaborazione  terminata per presenza errori "
                        Else
                            lblMsg_EM.Text = m_Msg_EM
                        End If
                        pnlFineElab_EM.Visible = True
                        btnSI_EM.Visible = False
                        btnNO_EM.Visible = False

                End Select

            Case 1  'Creazione's Distinta flat File

                ' The Continua button is hidden for every validation state, so validation can be
                ' started only once.
                btnOK_EM.Visible = False
                Select Case Stato
                    Case 0
                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = True
                        pnlFineElab_EM.Visible = False
                        lbl_D_EM.Text = "Importazione e validazione in corso......"

                    Case 1
                        lbl_D_EM.Text = "Importazione e validazione completate con successo"
                        lbl_D_EM.ForeColor = System.Drawing.Color.Green
                        Dim newFont As New Drawing.Font(lbl_D_EM.Font, Drawing.FontStyle.Bold)
                        lbl_D_EM.Font = newFont

                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = True
                        ' Append and create buttons appear only when Display got no DM10 path;
                        ' with a DM10 path the stage ends on the success message.
                        If m_NomeFileDM10 <> "" Then
                            'Non visualizzare accoda/crea unieMens PER ora
                            btnSI_EM.Visible = False
                            btnNO_EM.Visible = False

                        Else
                            btnSI_EM.Visible = True
                            btnNO_EM.Visible = True

                        End If
                    Case 2
                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = True
                        lbl_D_EM.Text = "Importazione e validazione  del file " + System.IO.Path.GetFileName(m_NomeFileEMEns) + " non riuscita"
                        lbl_D_EM.ForeColor = System.Drawing.Color.Red
                        Dim newFont As New Drawing.Font(lbl_F_EM.Font, Drawing.FontStyle.Bold)
                        lbl_D_EM.Font = newFont

                        lblMsg_EM.ForeColor = System.Drawing.Color.Red
                        If m_Msg_EM = "" Then
                            lblMsg_EM.Text = "Elaborazione  terminata per presenza errori "
                        Else
                            lblMsg_EM.Text = m_Msg_EM
                        End If
                        ' Esito opens m_NomeFileLog, which SchemaOK filled with the validation
                        ' errors.
                        btnEsito_EM.Visible = True
                        pnlFineElab_EM.Visible = True
                        btnSI_EM.Visible = False
                        btnNO_EM.Visible = False
                End Select

        End Select

        Me.Refresh()
        Return True
    End Function


    ''' <summary>
    ''' Validates the EMens data against m_NomefileXSD_Local. It first tries the TCTL normalisation;
    ''' if that succeeds the transformed file is validated, otherwise the original input. Errors go
    ''' to the log at m_NomeFileLog. On success the validated file is copied over m_NomeFileEMensOK,
    ''' which is what the merge stage reads. Exceptions show a critical message box and make the
    ''' result False.
    ''' </summary>
    Private Function SchemaOK() As Boolean

        Dim _ValidationOK As Boolean
        Dim NomeFileDaValidare As String
        _ValidationOK = False
        b_DaErrore = False

        DisplayFase_EM(cstFaseDistinta, 0)

        'Valida file elaborato tctl
        _ValidationOK = ImpostaTCTL_EM()
        ' The transform is optional: its failure only changes which file is validated.
        If _ValidationOK Then
            NomeFileDaValidare = m_NomeFileTCTL
        Else
            NomeFileDaValidare = m_NomeFileEMEns
        End If


        Dim m_LogValidazione As System.Xml.XmlTextWriter = Nothing
        Try
            ' The log writer is opened before the validator so Validate can write its errors into
            ' it.
            m_LogValidazione = New System.Xml.XmlTextWriter(m_NomeFileLog, System.Text.Encoding.UTF8)
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            If Not IsNothing(m_VV) Then
                ' Avvia Elaborazione
                _ValidationOK = m_VV.Validate(NomeFileDaValidare, m_LogValidazione)


                'Dispose area validazione
                If Not _ValidationOK Then
                    ' Closing the writer on failure flushes the log so btnEsito_EM_Click can read
                    ' it.
                    m_LogValidazione.Close()
                    m_LogValidazione = Nothing
                Else
                    _ValidationOK = True
                End If

            End If

        Catch ex As Exception
            MsgBox("SchemaOK: Err.Number: " & Err.Number & " Err.Description: " & Err.Description & " Err.Source : " & Err.Source & " Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
            b_DaErrore = True
            _ValidationOK = False

        Finally
            ' Runs on every path, releasing the validator whether Validate returned or threw.
            If Not m_VV Is Nothing Then m_VV.Dispose()
            If Not m_LogValidazione Is Nothing Then m_LogValidazione.Close()
        End Try


        Me.Refresh()

        If _ValidationOK = True Then
            ' Overwrite is True, though CartelleOK_EM has already removed any old copy.
            System.IO.File.Copy(NomeFileDaValidare, m_NomeFileEMensOK, True)
        End If
        Return _ValidationOK
    End Function


    ''' <summary>
    ''' Applies Controlli\XSLT\EMENS_TCTL.xslt to the EMens input and writes the result to
    ''' m_NomeFileTCTL as tab-indented UTF-8 with an XML declaration. Returns True only when
    ''' TransformXML reports success; any exception is cleared and gives False, so a missing
    ''' stylesheet never stops validation. The result also stays False when no transform object is
    ''' created, since the function value is not set then.
    ''' </summary>
    Private Function ImpostaTCTL_EM() As Boolean
        Dim DirExeCorrente As String
        Dim m_NomeFileEMensXSLT As String
        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory

        ' cerca Xslt per effettuare la Normalizzazione . - Operazione non bloccante
        m_NomeFileEMensXSLT = System.IO.Path.Combine(DirExeCorrente, "Controlli\XSLT\EMENS_TCTL.xslt")

        Dim writer As System.Xml.XmlWriter = Nothing
        Try
            Dim xwSettings As System.Xml.XmlWriterSettings = New System.Xml.XmlWriterSettings()
            xwSettings.Indent = True
            xwSettings.IndentChars = vbTab
            xwSettings.OmitXmlDeclaration = False
            xwSettings.Encoding = System.Text.Encoding.UTF8

            ' The output file is created here, before the transform runs.
            writer = System.Xml.XmlWriter.Create(m_NomeFileTCTL, xwSettings)

            m_TR = New Validatore.New2005.Transform(m_NomeFileEMensXSLT)

            If Not IsNothing(m_TR) Then
                ' Avvia Elaborazione
                If m_TR.TransformXML(m_NomeFileEMEns, writer, Nothing) Then
                    ImpostaTCTL_EM = True
                    'Dispose area Normalizzazione
                    writer.Close()
                    writer = Nothing
                Else
                    ImpostaTCTL_EM = False
                End If
            End If

        Catch ex As System.Exception
            Err.Clear()
            ImpostaTCTL_EM = False
        Finally
            ' Releases the transform on every path.
            If Not m_TR Is Nothing Then m_TR.Dispose()
            If Not writer Is Nothing Then writer.Close()
        End Try
        Me.Refresh()

    End Function

    ' Under Mono the wide label lbl_F_EM, created after the "Continua" button it overlaps, lies above
    ' it: once the form is shown, the button is brought to the front (sent back first, as Mono does
    ' nothing for a control already first).
    Private Sub GestEMens_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btnOK_EM.SendToBack()
        btnOK_EM.BringToFront()
    End Sub

    ''' <summary>
    ''' Continua on the first panel: switches to validation state 0 and runs phase 1. Errors not
    ''' handled inside are written straight to the message panel.
    ''' </summary>
    Private Sub btnOK_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK_EM.Click
        Try
            DisplayFase_EM(cstFaseValidazione, 0)
            pnlFile_EM.Visible = True

            Elaborazione_EM(1)

        Catch ex As Exception
            lblMsg_EM.Text = Err.Description
            pnlFineElab_EM.Visible = True
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Log form on this run's validation log, titled with the EMens file path, and
    ''' disposes it afterwards.
    ''' </summary>
    Private Sub btnEsito_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsito_EM.Click
        Dim fLog As Log
        fLog = New Log

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        fLog.Text = "INPS - UNIEMENS     Visualizzazione errori presenti nel file " + m_NomeFileEMEns
        fLog.Display(m_NomeFileLog, 1, "")
        If (Not fLog Is Nothing) Then
            fLog.Dispose()
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' After a folder-check exception the program ends outright; otherwise disposing the form
    ''' closes it and returns control to the ShowDialog call that opened it.
    ''' </summary>
    Private Sub btnEsc_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc_EM.Click
        If m_bDaErroreCartelle Then
            Me.Dispose()
            End
        Else
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Builds UniEMens from the validated EMens file alone: the DM panel stays hidden and the Uni
    ''' panel moves up to its position so no gap is left. m_NomeFileDM10_XML is still empty here, so
    ''' CartelleOK_Uni goes on with the EMensOK file only.
    ''' </summary>
    Private Sub btnNO_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNO_EM.Click
        ' crea unieMens
        btnSI_EM.Visible = False
        btnNO_EM.Visible = False
        Panel1_DM.Visible = False
        ' Panel1_DM.Top is 112 from the designer, just under the EMens panel.
        Panel1_Uni.Top = Panel1_DM.Top
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Appends a DM10 file: SceltaTipoElab lets the user pick it, given the validated EMens path
    ''' and any earlier choice. A non-empty choice starts the DM10 file check; an empty one or a
    ''' cancel restores the two buttons so the user can choose again.
    ''' </summary>
    Private Sub btnSI_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_EM.Click
        Dim NomeFileScelto As String
        NomeFileScelto = ""
        btnSI_EM.Visible = False
        btnNO_EM.Visible = False
        Panel1_DM.Visible = True


        Dim fsceltaNomeFile As SceltaTipoElab = New SceltaTipoElab
        If fsceltaNomeFile.Display("EMENS", m_NomeFileEMensOK, m_NomeFileDM10_FLAT) Then
            NomeFileScelto = fsceltaNomeFile.FileScelto
            fsceltaNomeFile.Dispose()
        Else
            fsceltaNomeFile.Dispose()
        End If
        ' The chosen name is trimmed, so a name of only spaces counts as no choice.
        If NomeFileScelto.Trim() <> "" Then
            m_NomeFileDM10_FLAT = NomeFileScelto.Trim()
            Panel1_DM.Visible = True
            btnContinua_DM.Visible = True
            Elaborazione_DM(0)
        Else
            Panel1_DM.Visible = False
            btnSI_EM.Visible = True
            btnNO_EM.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs one DM10 stage: 0 checks the Temp folder and the flat file, 1 converts it to XML.
    ''' Unlike Elaborazione_EM it does not call ShowDialog on success, because the form is already
    ''' showing.
    ''' </summary>
    Private Sub Elaborazione_DM(ByVal idfase As String)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try
            'Gestione Elaborazione_DM 
            Select Case idfase

                Case 0			        'Importazione file

                    DisplayFase_DM(0, 0)
                    If CartelleOK_DM() Then
                        'Fase Validazione Di Conformita'
                        DisplayFase_DM(0, 1)
                    Else
                        'Visualizza fine elaborazione errore
                        DisplayFase_DM(0, 2)
                    End If
                    ' Phase 0 stops here; the Continua button on the DM panel starts phase 1.
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

                Case 1		'Creazione Flat File

                    DisplayFase_DM(1, 0)
                    If Flat_XML() Then
                        DisplayFase_DM(1, 1)
                    Else
                        DisplayFase_DM(1, 2)
                    End If


            End Select
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' Exceptions rethrown by CartelleOK_DM or Flat_XML are drawn as the failure state of
            ' the running phase, with their description in m_Msg_DM.
            m_bDaErrore = True
            m_Msg_DM = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_DM(0, 2)
                    If Not Me.Visible Then Me.ShowDialog(m_Parent)
                Case 1
                    DisplayFase_DM(1, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Converts m_NomeFileDM10_FLAT into m_NomeFileDM10_XML with cFlat_XML. m_Msg_DM is emptied
    ''' first and passed along so the failure panel shows only text from this call. Exceptions are
    ''' rethrown with the method name in the source.
    ''' </summary>
    Private Function Flat_XML() As Boolean


        Try
            m_Msg_DM = ""
            Dim FlatToXML As IXSAREN.cFlat_XML = New IXSAREN.cFlat_XML
            If FlatToXML.CreaFileXML(m_NomeFileDM10_FLAT, m_NomeFileDM10_XML, m_Msg_DM) Then
                Flat_XML = True
            Else
                Flat_XML = False
            End If

        Catch ex As Exception
            m_bDaErrore = True
            Flat_XML = False
            Err.Raise(Err.Number, "Flat_XML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try


    End Function

    ''' <summary>
    ''' Checks the Temp folder and then the DM10 flat file, recording the first failure in m_Msg_DM.
    ''' On success derives the output path: flat file D:\in\gen.txt gives Temp\gen_DM10XML.xml.
    ''' Unlike CartelleOK_EM it deletes nothing beforehand.
    ''' </summary>
    Private Function CartelleOK_DM() As Boolean

        Dim DirExist As Boolean


        Dim DirExeCorrente As String
        Dim Diagnostica As String

        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory
        Diagnostica = ""
        Try
            ' controllo esistenza cartelle di lavoro
            m_DirTemp_DM = System.IO.Path.Combine(DirExeCorrente, "Temp")

            DirExist = System.IO.Directory.Exists(m_DirTemp_DM)
            If Not DirExist Then
                Diagnostica = "Cartelle di lavoro non trovate"
            Else
                DirExist = System.IO.File.Exists(m_NomeFileDM10_FLAT)
            End If

            ' controllo esistenza files
            If Not DirExist Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomeFileDM10_FLAT & " non trovato"
                End If
            Else
                m_NomeFileLog = m_DirTemp_DM & "\LogVal.xml"

                Dim f As String
                Dim fname As String = System.IO.Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)
                f = fname & "_DM10XML.xml"
                m_NomeFileDM10_XML = System.IO.Path.Combine(m_DirTemp_DM, f)


            End If

            m_Msg_DM = Diagnostica
            Return DirExist
        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            DirExist = False
            m_Msg_DM = Err.Description
            ' Rethrown so Elaborazione_DM's catch draws the failure; the flags make the exit
            ' button end the application.
            Err.Raise(Err.Number, "CartelleOK_DM" & "-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try


    End Function

    ''' <summary>
    ''' Draws the DM10 stage: IdFase 0 is the file check, 1 the conversion; states 0 waiting, 1
    ''' success, 2 failure.
    ''' </summary>
    Private Function DisplayFase_DM(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean

        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        '# Visualizza i messaggi delle fasi 
        '# Parametri  : 
        '#  > IdFase   : identificativo fase
        '#  > Stato    : 0 Attesa, 1 Ok, 2 Ko
        '# Output   : valore assunto dalla funzione
        '#  > True    : esito positivo
        '#  > False   : esito negativo 
        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        Select Case IdFase

            Case 0				'Validazione Flat File
                Select Case Stato

                    Case 0
                        pnlFile_DM.Visible = False
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False

                    Case 1
                        lbl_F_DM.ForeColor = System.Drawing.Color.Green
                        Dim newFont As New Drawing.Font(lbl_F_DM.Font, Drawing.FontStyle.Bold)
                        lbl_F_DM.Font = newFont
                        lbl_F_DM.Text = lbl_F_DM.Text + " " + System.IO.Path.GetFileName(m_NomeFileDM10_FLAT)

                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False

                    Case 2

                        lbl_F_DM.ForeColor = System.Drawing.Color.Red
                        Dim newFont As New Drawing.Font(lbl_F_DM.Font, Drawing.FontStyle.Bold)
                        lbl_F_DM.Font = newFont
                        lbl_F_DM.Text = lbl_F_DM.Text + " " + System.IO.Path.GetFileName(m_NomeFileDM10_FLAT)

                        pnlFile_DM.Visible = True
                        ' The exit button is hidden after a failed DM10 file check.
                        btnEsc_EM.Visible = False
                        lblMsg_DM.ForeColor = System.Drawing.Color.Red
                        ' Keeps any text already on the label when m_Msg_DM is empty, and falls
                        ' back to the generic message only if the label is blank.
                        If m_Msg_DM <> "" Then
                            lblMsg_DM.Text = m_Msg_DM
                        End If
                        If lblMsg_DM.Text = "" Then
                            lblMsg_DM.Text = "Elaborazione DM10 terminata per presenza errori "
                        End If
                        pnlFineElab_DM.Visible = True


                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default


                End Select


            Case 1  'Creazione's Distinta flat File
                Select Case Stato
                    Case 0
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = True
                        pnlFineElab_DM.Visible = False
                        lbl_T_DM.Text = "Importazione e trasformazione  del file in corso......"

                    Case 1
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = True
                        pnlFineElab_DM.Visible = False
                        lbl_T_DM.Text = "Importazione e trasformazione completate con successo "
                        lbl_T_DM.ForeColor = System.Drawing.Color.Green
                        Dim newFont As New Drawing.Font(lbl_T_DM.Font, Drawing.FontStyle.Bold)
                        lbl_T_DM.Font = newFont
                        ' Continua to the merge appears only when an EMens file name is set.
                        If m_NomeFileEMEns <> "" Then
                            btnContinuaElab_DM.Visible = True
                        Else
                            btnContinuaElab_DM.Visible = False
                        End If
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

                    Case 2
                        lbl_T_DM.Text = "Trasformazione  del file " + System.IO.Path.GetFileName(m_NomeFileDM10_XML) + " non riuscita"
                        lbl_T_DM.ForeColor = System.Drawing.Color.Red
                        Dim newFont As New Drawing.Font(lbl_F_DM.Font, Drawing.FontStyle.Bold)
                        lbl_T_DM.Font = newFont

                        lblMsg_DM.ForeColor = System.Drawing.Color.Red
                        If m_Msg_DM <> "" Then
                            lblMsg_DM.Text = m_Msg_DM
                        Else
                            If lblMsg_DM.Text = "" Then
                                lblMsg_DM.Text = "Elaborazione  DM10 terminata per presenza errori "
                            End If

                        End If
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        pnlFineElab_DM.Visible = True

                End Select

        End Select

        Me.Refresh()
        Return True

    End Function

    ''' <summary>
    ''' Draws the merge stage: IdFase 0 lists the two inputs, 1 the merge itself. A missing input is
    ''' named as not given and keeps its default colour in states 1 and 2, while each given one
    ''' turns green or red.
    ''' </summary>
    Private Function DisplayFase_Uni(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean

        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        '# Visualizza i messaggi delle fasi 
        '# Parametri  : 
        '#  > IdFase   : identificativo fase
        '#  > Stato    : 0 Attesa, 1 Ok, 2 Ko
        '# Output   : valore assunto dalla funzione
        '#  > True    : esito positivo
        '#  > False   : esito negativo 
        '≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈≈'
        Select Case IdFase

            Case 0				'Generazione unEMens : All'inizio Stato < file elaborati >
                Select Case Stato

                    Case 0
                        If m_NomeFileDM10_XML <> "" Then
                            ' Appends to the designer text, so state 0 is meant to run once per
                            ' form.
                            lbl_F_Uni.Text = lbl_F_Uni.Text + " " + System.IO.Path.GetFileName(m_NomeFileDM10_XML)
                        Else
                            lbl_F_Uni.Text = "File DM10 elaborato:  non  è stato indicato nessun file"
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.Text = lbl_F1_Uni.Text + " " + System.IO.Path.GetFileName(m_NomeFileEMensOK)
                        Else
                            lbl_F1_Uni.Text = "File EMens elaborato:  non  è stato indicato nessun file"
                        End If

                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False

                    Case 1					'Generazione unEMens : <file elaborati> Ok
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = System.Drawing.Color.Green
                            Dim newFont As New Drawing.Font(lbl_F_Uni.Font, Drawing.FontStyle.Bold)
                            lbl_F_Uni.Font = newFont
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = System.Drawing.Color.Green
                            Dim newFont As New Drawing.Font(lbl_F1_Uni.Font, Drawing.FontStyle.Bold)
                            lbl_F1_Uni.Font = newFont
                        End If
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False

                    Case 2
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = System.Drawing.Color.Red
                            Dim newFont As New Drawing.Font(lbl_F_Uni.Font, Drawing.FontStyle.Bold)
                            lbl_F_Uni.Font = newFont
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = System.Drawing.Color.Red
                            Dim newFont As New Drawing.Font(lbl_F1_Uni.Font, Drawing.FontStyle.Bold)
                            lbl_F1_Uni.Font = newFont
                        End If
                        lblMsg_Uni.ForeColor = System.Drawing.Color.Red
                        If m_Msg_Uni <> "" Then
                            lblMsg_Uni.Text = m_Msg_Uni
                        Else
                            lblMsg_Uni.Text = "Elaborazione terminata per presenza errori (file non trovati) "
                        End If
                        pnlFineElab_Uni.Visible = True

                End Select

            Case 1  'Creazione's Distinta flat File

                ' Hidden first so the summary button appears only through the success branch.
                btnContinuaElab_Uni.Visible = False
                Select Case Stato
                    Case 0
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Generazione UniEMens in corso......"

                    Case 1
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Generazione UniEMens completata con successo"
                        lbl_D_Uni.ForeColor = System.Drawing.Color.Green
                        Dim newFont As New Drawing.Font(lbl_D_Uni.Font, Drawing.FontStyle.Bold)
                        lbl_D_Uni.Font = newFont
                        lblMsg_Uni.ForeColor = System.Drawing.Color.Green
                        lblMsg_Uni.Text = "Il file UNIEMENS  è  stato creato"
                        ' Splits m_NomeFileUNIEMENS into folder and name for the message.
                        lblMsg_Uni.Text += " nella cartella: " + System.IO.Path.GetDirectoryName(m_NomeFileUNIEMENS)
                        lblMsg_Uni.Text += " con il nome: " + System.IO.Path.GetFileName(m_NomeFileUNIEMENS)
                        If m_NomeFileUNIEMENS <> "" Then
                            btnContinuaElab_Uni.Visible = True
                        End If

                    Case 2
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        lbl_D_Uni.Text = "Generazione UniEMens non riuscita"
                        lbl_D_Uni.ForeColor = System.Drawing.Color.Red
                        Dim newFont As New Drawing.Font(lbl_F_Uni.Font, Drawing.FontStyle.Bold)
                        lbl_D_Uni.Font = newFont

                        lblMsg_Uni.ForeColor = System.Drawing.Color.Red
                        If m_Msg_Uni <> "" Then
                            lblMsg_Uni.Text = m_Msg_Uni
                        Else
                            lblMsg_Uni.Text = "Elaborazione terminata per presenza errori (file non trovati) "
                        End If
                        pnlFineElab_Uni.Visible = True
                End Select

        End Select

        Me.Refresh()
        Return True
    End Function
    ''' <summary>
    ''' Runs the merge stage. Phase 0 checks the inputs and on success calls phase 1 at once, with
    ''' no click in between. Each call has its own Try, so a failure in phase 1 is caught and drawn
    ''' by the inner call.
    ''' </summary>
    Private Sub Elaborazione_Uni(ByVal idfase As String)

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try
            'Gestione Elaborazione_Uni
            Select Case idfase

                Case 0			        'inizializza file UniEmens

                    DisplayFase_Uni(0, 0)
                    If CartelleOK_Uni() Then
                        'Fase Validazione Di Conformita'
                        DisplayFase_Uni(0, 1)
                        Elaborazione_Uni(1)
                    Else
                        'Visualizza fine elaborazione errore
                        DisplayFase_Uni(0, 2)
                    End If
                Case 1		'Creazione Flat File

                    DisplayFase_Uni(1, 0)

                    If UnisciFile_Uni() Then
                        DisplayFase_Uni(1, 1)
                    Else
                        DisplayFase_Uni(1, 2)
                    End If

            End Select
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        Catch ex As Exception
            m_bDaErrore = True
            m_Msg_Uni = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_Uni(0, 2)
                Case 1
                    DisplayFase_Uni(1, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Needs at least one input: FileExist becomes True if either the DM10 XML or the EMensOK file
    ''' exists. Missing-file messages are joined, but cleared once one input is found. Then
    ''' UNIEMens_Unif under the program folder is checked and created if missing. Example: no DM10
    ''' chosen and EMensOK present gives True with an empty message.
    ''' </summary>
    Private Function CartelleOK_Uni() As Boolean

        Dim FileExist As Boolean
        Dim DirExist As Boolean
        Dim DirLavoro_Unieems As String
        Dim Diagnostica As String
        Dim DirExeCorrente As String
        FileExist = False

        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory
        Diagnostica = ""
        Try
            ' verifica esistenza files


            If System.IO.File.Exists(m_NomeFileDM10_XML) Then
                FileExist = True
            Else
                Diagnostica = "File: " & m_NomeFileDM10_XML & " non trovato"
            End If

            If System.IO.File.Exists(m_NomeFileEMensOK) Then
                FileExist = True
            Else
                Diagnostica = Diagnostica & "File: " & m_NomeFileEMensOK & " non trovato"
            End If

            DirExist = FileExist
            ' controllo esistenza cartelle di lavoro
            If DirExist Then
                Diagnostica = ""

                DirLavoro_Unieems = System.IO.Path.Combine(DirExeCorrente, "UNIEMens_Unif")
                DirExist = System.IO.Directory.Exists(DirLavoro_Unieems)
                If Not DirExist Then
                    System.IO.Directory.CreateDirectory(DirLavoro_Unieems)
                    DirExist = System.IO.Directory.Exists(DirLavoro_Unieems)
                End If
            End If

            If Not DirExist Then
                If Diagnostica = "" Then
                    Diagnostica = "Cartella di lavoro non trovata"
                End If
            End If

            m_Msg_Uni = Diagnostica
            CartelleOK_Uni = DirExist

        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            DirExist = False
            m_Msg_Uni = Err.Description
            ' Rethrown to Elaborazione_Uni; the flags make the exit button end the application.
            Err.Raise(Err.Number, "CartelleOK_Uni" & "-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try


    End Function


    ''' <summary>
    ''' Merges m_NomeFileDM10_XML and m_NomeFileEMensOK into UNIEMens_Unif\UNiEMens.xml under the
    ''' program folder, using Controlli\XSLT\DM_EM_UniEMens.xslt, through
    ''' bsFusioneFile.GeneraUniemens, whose result is returned. The output name is the same on every
    ''' run. Exceptions are rethrown with Elabora as the source prefix.
    ''' </summary>
    Private Function UnisciFile_Uni() As Boolean
        Dim DirExeCorrente As String
        Dim m_NomeFileDM_EMens_XSLT As String

        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory
        m_NomeFileUNIEMENS = DirExeCorrente & "UNIEMens_Unif\UNiEMens.xml"
        ' cerca Xslt per effettuare la Normalizzazione . - Operazione non bloccante
        m_NomeFileDM_EMens_XSLT = System.IO.Path.Combine(DirExeCorrente, "Controlli\XSLT\DM_EM_UniEMens.xslt")
        Try
            m_Msg_Uni = ""
            UnisciFile_Uni = True

            If UnisciFile_Uni Then
                m_Uni = New IXSAREN.bsFusioneFile
                UnisciFile_Uni = m_Uni.GeneraUniemens(m_NomeFileUNIEMENS, m_NomeFileDM10_XML, m_NomeFileEMensOK, m_NomeFileDM_EMens_XSLT)
            End If


        Catch ex As Exception
            UnisciFile_Uni = False
            Err.Raise(Err.Number, "Elabora" & "-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

        End Try


    End Function


    ''' <summary>
    ''' After a successful DM10 conversion, opens the merge panel at its designer position below the
    ''' DM panel and runs the merge.
    ''' </summary>
    Private Sub btnContinuaElab_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_DM.Click
        btnContinuaElab_DM.Visible = False
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Hides this form, shows the summary for the merged file with the base names of the original
    ''' inputs rather than the derived files, then disposes both forms. Any error is shown in the
    ''' merge panel's failure layout.
    ''' </summary>
    Private Sub btnContinuaElab_Uni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_Uni.Click
        Dim NomeFileDM10 As String
        Dim NomeFileEMENS As String
        NomeFileDM10 = ""
        NomeFileEMENS = ""
        Dim Riass As DatiRiassuntivi
        Riass = New DatiRiassuntivi()
        Try
            If m_NomeFileEMEns <> "" Then
                ' Base name only: for C:\dati\feb.xml the summary gets feb.
                NomeFileEMENS = System.IO.Path.GetFileNameWithoutExtension(m_NomeFileEMEns)
            End If

            If m_NomeFileDM10_FLAT <> "" Then
                NomeFileDM10 = System.IO.Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)
            End If
            Me.Visible = False
            Riass.Display(m_NomeFileUNIEMENS, NomeFileDM10, NomeFileEMENS)

            If (Not Riass Is Nothing) Then
                Riass.Dispose()
            End If
            Me.Dispose()
        Catch ex As Exception
            m_Msg_Uni = Err.Description 'Visualizza Schermo Errore
            DisplayFase_Uni(0, 2)
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Second step of the DM10 stage after the file check; the button is hidden so the conversion
    ''' runs once.
    ''' </summary>
    Private Sub btnContinua_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinua_DM.Click
        btnContinua_DM.Visible = False
        Elaborazione_DM(1)
    End Sub

End Class
