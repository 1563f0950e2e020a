Imports System.IO
Imports Validatore.New2005
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports IXSAREN

Partial Public Class GestEMens_Zip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Optional second argument of Display, kept as given. The DM10 steps below work from
    ''' m_NomeFileDM10_FLAT instead, which the user picks in btnSI_Click.
    ''' </summary>
    Private m_NomeFileDM10 As String
    ''' <summary>
    ''' Path of the decrypted EMens XML in the Temp folder, set by FileDecriptato. It is the input
    ''' of the TCTL transform and the fallback file for validation. When it is non-empty,
    ''' DisplayFase_DM offers the step on to unification.
    ''' </summary>
    Private m_NomeFileEMens As String
    ''' <summary>
    ''' The signed, encrypted input file received by Display. Every derived output name (validated
    ''' copy, TCTL copy) is built from its file name without extension.
    ''' </summary>
    Private m_NomeFileEMEnsZip As String
    ''' <summary>
    ''' Validated copy in EMens_Val, named &lt;base&gt;_EMensOK.xml. CartelleOK_Zip deletes any old
    ''' copy first, so the existence check in CartelleOK_Uni can only pass for this EMens once
    ''' SchemaOK_Zip has copied this run's file there.
    ''' </summary>
    Private m_NomeFileEMensOK As String
    ''' <summary>
    ''' Validation log in Temp. SchemaOK_Zip writes it through the validator and btnEsito_Click
    ''' shows it. CartelleOK_DM recomputes it as the same Temp\LogVal.xml path.
    ''' </summary>
    Private m_NomeFileLog As String
    ''' <summary>
    ''' Schema used by SchemaOK_Zip; CartelleOK_Zip refuses to continue when this file is absent.
    ''' </summary>
    Private m_NomefileXSD_Local As String
    '
    Private m_Msg_Zip As String
    ''' <summary>
    ''' Temp folder under the application base directory; FileDecriptato extracts into the same
    ''' folder by its own Path.Combine.
    ''' </summary>
    Private m_DirTemp_Zip As String
    ''' <summary>
    ''' Output of the TCTL XSLT step, &lt;base&gt;_EMensTCTL.xml in Temp. When the transform
    ''' succeeds, this is the file that gets validated and copied to m_NomeFileEMensOK.
    ''' </summary>
    Private m_NomeFileTCTL_Zip As String
    ''' <summary>
    ''' EMens_Val folder under the base directory; CartelleOK_Zip requires it to exist already and
    ''' never creates it.
    ''' </summary>
    Private m_DirValidati_Zip As String
    ''' <summary>
    ''' Reset at the start of SchemaOK_Zip and set when validation throws, separately from
    ''' m_bDaErrore.
    ''' </summary>
    Private b_DaErrore As Boolean
    '
    Private Const cstFaseValidazione As Integer = 1
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3
    '
    '----------------------------------------------------------------------

    Private WithEvents m_VV As Validatore.New2005.Validatore
    ''' <summary>
    ''' Like m_VV, each use creates a fresh instance and disposes it in a Finally, so the field only
    ''' holds the most recent one.
    ''' </summary>
    Private WithEvents m_TR As Validatore.New2005.Transform
    ''' <summary>
    ''' Owner window for ShowDialog, taken from the form passed to Display and handed on through
    ''' FormParent.
    ''' </summary>
    Private m_Parent As Object
    ''' <summary>
    ''' Raised by any stage that catches an exception; the shown code sets it but never reads it
    ''' back.
    ''' </summary>
    Private m_bDaErrore As Boolean
    ''' <summary>
    ''' Set only when a CartelleOK_* check throws. btnEsc_Click reads it to decide between closing
    ''' this form and ending the whole application.
    ''' </summary>
    Private m_bDaErroreCartelle As Boolean
    '
    '******** Variabili Trasformazione DM10 ***************
    Private m_NomeFileDM10_FLAT As String
    ''' <summary>
    ''' Converted DM10 file, Temp\&lt;flat base&gt;_DM10XML.xml, derived by CartelleOK_DM. It stays
    ''' empty when the user skips the DM10 step, and DisplayFase_Uni and CartelleOK_Uni react to
    ''' that.
    ''' </summary>
    Private m_NomeFileDM10_XML As String
    Private m_Msg_DM As String
    ''' <summary>
    ''' Same Temp folder as m_DirTemp_Zip, recomputed independently by CartelleOK_DM.
    ''' </summary>
    Private m_DirTemp_DM As String
    '
    '******** Variabili Creazione unificato    *************** 
    Private m_Uni As bsFusioneFile
    ''' <summary>
    ''' Fixed output path set by UnisciFile_Uni. DisplayFase_Uni reports it, and
    ''' btnContinuaElab_Uni_Click passes it to the summary screen.
    ''' </summary>
    Private m_NomeFileUNIEMENS As String
    ''' <summary>
    ''' Message for the unification stage, filled by CartelleOK_Uni or by a caught exception.
    ''' DisplayFase_Uni falls back to a generic text when it is empty.
    ''' </summary>
    Private m_Msg_Uni As String
    '
    '---------------------------ZIP ------------------------------------
    Public Function Display(ByVal NomeFileZip As String, Optional ByVal NomeFileDM10 As String = "", Optional ByVal mform As Object = Nothing) As Boolean

        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory

        ' Only storing the arguments is guarded here. Any failure shows the folder-check error
        ' state and opens the form modally at once.
        Try
            m_NomeFileEMEnsZip = NomeFileZip
            m_NomeFileDM10 = NomeFileDM10
            ' mform is typed Object, so FormParent is resolved at run time. Any object exposing
            ' that member works, including another GestEMens_Zip, whose owner is thus inherited.
            If Not IsNothing(mform) Then
                m_Parent = mform.FormParent
                ' The previous form is disposed only after its owner has been read, so this form
                ' takes its place on screen.
                mform.Dispose()
            End If
        Catch ex As Exception
            ' With m_Msg_Zip set from the error, DisplayFase_Zip(0, 2) shows that text instead of
            ' the generic failure message.
            Display = False
            m_bDaErrore = True
            m_Msg_Zip = Err.Description
            DisplayFase_Zip(0, 2)
            ShowDialog(m_Parent)
            Exit Function
        End Try
        ' Phase 0 ends in ShowDialog, so Display returns only after the form closes. Every later
        ' phase runs from button handlers while the dialog is open.
        Elaborazione_Zip(0) '
    End Function

    ''' <summary>
    ''' Runs one phase of the EMens pipeline. 0 checks folders and opens the dialog, 1 decrypts, 2
    ''' validates. idfase is a String compared against integer cases, so callers pass 0, 1 or 2.
    ''' Each phase shows state 0 (running), then 1 (success) or 2 (failure) through DisplayFase_Zip.
    ''' </summary>
    Private Sub Elaborazione_Zip(ByVal idfase As String)

        Dim b_ok As Boolean
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '
        Try
            Select Case idfase
                Case 0
                    '
                    DisplayFase_Zip(0, 0)
                    ' CartelleOK_Zip also derives the log, validated-copy and TCTL paths that
                    ' phases 1 and 2 rely on, so it must run before them.
                    If CartelleOK_Zip() Then
                        DisplayFase_Zip(0, 1)
                        '
                    Else
                        DisplayFase_Zip(0, 2)
                    End If
                    Cursor.Current = Cursors.Default
                    ' The cursor is reset before the modal call, since ShowDialog blocks until the
                    ' user leaves the form.
                    ShowDialog(Me.m_Parent)
                Case 1
                    DisplayFase_Zip(1, 0)
                    ' On success, validation starts at once by recursion into phase 2, without
                    ' another click. The Return skips the cursor reset of the failure branch.
                    b_ok = FileDecriptato()
                    If b_ok Then
                        Cursor.Current = Cursors.Default
                        DisplayFase_Zip(1, 1)
                        Elaborazione_Zip(2)
                        Return
                    Else
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        DisplayFase_Zip(1, 2)
                    End If
                Case 2
                    DisplayFase_Zip(2, 0)
                    ' SchemaOK_Zip shows the running state itself as well, then transforms,
                    ' validates and copies. The success screen reveals the two buttons for the
                    ' next step.
                    b_ok = SchemaOK_Zip()
                    If b_ok Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        DisplayFase_Zip(2, 1)
                        Return
                    Else
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        DisplayFase_Zip(2, 2)
                    End If
            End Select
        Catch ex As Exception
            ' The failure state of the phase that threw is shown, using whatever message the
            ' failing routine left in m_Msg_Zip.
            m_bDaErrore = True
            Select Case idfase
                Case 0
                    DisplayFase_Zip(0, 2)
                Case 1
                    DisplayFase_Zip(1, 2)
                Case 2
                    DisplayFase_Zip(2, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Cursors.Default
            If Not Me.Visible Then ShowDialog(Me.m_Parent)
        End Try
    End Sub


    ''' <summary>
    ''' Checks, in order: Temp folder, EMens_Val folder, input file, XSD. Only the first failing
    ''' check sets the message, because later branches write only while Msg is still empty. For
    ''' example, a missing EMens_Val leaves Msg empty at the first branch, so the second branch
    ''' fills in the folder message and the file and XSD messages are skipped.
    ''' </summary>
    Private Function CartelleOK_Zip() As Boolean

        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim b_ok As Boolean
        Dim Msg As String

        Msg = ""
        Try
            m_DirTemp_Zip = Path.Combine(StartPath, "Temp")
            m_DirValidati_Zip = Path.Combine(StartPath, "EMens_Val")

            ' The EMens_Val check runs only when Temp exists. A missing Temp sets the message here
            ' directly.
            b_ok = Directory.Exists(m_DirTemp_Zip)
            If b_ok Then
                b_ok = Directory.Exists(m_DirValidati_Zip)
            Else
                Msg = "Cartelle di lavoro non trovate"
            End If
            '---------
            If b_ok Then
                ' Reached only when both folders exist, so a missing input file produces the "non
                ' trovato" text carrying its full path.
                b_ok = File.Exists(m_NomeFileEMEnsZip)
            Else
                If Msg = "" Then
                    Msg = "Cartelle di lavoro non trovate"
                End If
            End If
            '--------------------------
            If b_ok Then
                'path del file XSD
                m_NomefileXSD_Local = Path.Combine(StartPath, "Controlli\XSD\EMens.xsd")
                ' The XSD path is relative to the base directory and is stored even when the file
                ' is absent, so the failure message can name it.
                b_ok = File.Exists(m_NomefileXSD_Local)
            Else
                If Msg = "" Then
                    Msg = "File: " & m_NomeFileEMEnsZip & " non trovato"
                End If
            End If
            '------------
            If b_ok Then
                'path file di LOG
                m_NomeFileLog = m_DirTemp_Zip & "\LogVal.xml"
                ' Removing the old log keeps btnEsito_Click from showing errors left by an earlier
                ' run.
                If File.Exists(m_NomeFileLog) Then File.Delete(m_NomeFileLog)

                Dim FileNameNoExt As String
                Dim FiileName As String
                FileNameNoExt = Path.GetFileNameWithoutExtension(m_NomeFileEMEnsZip)
                FiileName = FileNameNoExt
                FiileName = FiileName & "_EMensOK.xml"
                ' Example: input C:\in\ABC.p7m gives EMens_Val\ABC_EMensOK.xml, and the line below
                ' gives Temp\ABC_EMensTCTL.xml.
                m_NomeFileEMensOK = Path.Combine(m_DirValidati_Zip, FiileName)
                ' E' gia approata ed esistente una EMens con lo stesso nome
                If File.Exists(m_NomeFileEMensOK) Then File.Delete(m_NomeFileEMensOK)

                FiileName = FileNameNoExt
                FiileName = FiileName & "_EMensTCTL.xml"
                ' creata una uova versione della EMens con un TCTR diverso
                m_NomeFileTCTL_Zip = Path.Combine(m_DirTemp_Zip, FiileName)
                ' Deleting the old TCTL copy matters because, if the transform fails, validation
                ' falls back to the decrypted file. Nothing stale must remain under this name.
                If File.Exists(m_NomeFileTCTL_Zip) Then File.Delete(m_NomeFileTCTL_Zip)
                '
            Else
                If Msg = "" Then
                    Msg = "File: " & m_NomefileXSD_Local & " non trovato"
                End If
            End If
            ' On success Msg is still empty, so m_Msg_Zip is cleared and later failure screens use
            ' their generic text unless a step sets a new message.
            m_Msg_Zip = Msg
            Return b_ok
        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            b_ok = False
            m_Msg_Zip = Err.Description
            ' The flags and message are set before re-raising with the source prefixed, so the
            ' catch in Elaborazione_Zip can show the original description.
            Err.Raise(Err.Number, "CartelleOK_Zip-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    ''' <summary>
    ''' Lets a later form built from this one reuse the same owner window, through the late-bound
    ''' call in Display.
    ''' </summary>
    Public Function FormParent() As Object
        Return m_Parent
    End Function


    ''' <summary>
    ''' Sets panel visibility and label colour for IdFase 0 (folders and file), 1 (decryption) and 2
    ''' (validation). Stato 0 means running, 1 success, 2 failure. Panels stack top to bottom in
    ''' that order, so each state shows every panel up to the current phase and the result panel
    ''' only when a stage ends.
    ''' </summary>
    Private Function DisplayFase_Zip(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean
        Select Case IdFase
            ' State 0 hides everything, so only the buttons outside the panels are visible while
            ' the folders are checked.
            Case 0 '-------------- CartelleOK_Zip()
                Select Case Stato
                    Case 0
                        pnlFile_Zip.Visible = False
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 1
                        lbl_F_Zip.ForeColor = Color.Green
                        Dim fontBold As New Font(Me.lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_F_Zip.Font = fontBold
                        ' The file name is appended to the designer caption, so the label reads
                        ' the prompt followed by the name of the input file.
                        lbl_F_Zip.Text = lbl_F_Zip.Text & " " & Path.GetFileName(m_NomeFileEMEnsZip)
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 2
                        lbl_F_Zip.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_F_Zip.Font = fontBold
                        lbl_F_Zip.Text = lbl_F_Zip.Text & " " & Path.GetFileName(m_NomeFileEMEnsZip)
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = True
                        btnSI_Zip.Visible = False
                        btnNO_Zip.Visible = False
                End Select
            ' Phase 1 reuses lbl_T_Zip for both the progress text and the outcome, changing only
            ' text, colour and weight.
            Case 1
                Select Case Stato
                    Case 0
                        lbl_T_Zip.Text = "Normalizzazione  del file in corso......."
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 1
                        lbl_T_Zip.ForeColor = Color.Green
                        ' The bold font is built from lbl_F_Zip's font, not lbl_T_Zip's. Both
                        ' labels use the same Arial 9.75 bold from the designer, so the result
                        ' looks the same.
                        Dim fontBold As New Font(Me.lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_T_Zip.Font = fontBold
                        lbl_T_Zip.Text = "Normalizzazione effettuata con successo"
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 2
                        lbl_T_Zip.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_T_Zip.Font = fontBold
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlFineElab_Zip.Visible = True
                        btnSI_Zip.Visible = False
                        btnNO_Zip.Visible = False
                End Select
            Case 2
                ' Once validation starts, the first "Continua" button is hidden for good, so
                ' phases 1 and 2 cannot be started again from this form.
                btnOK_Zip.Visible = False
                Select Case Stato
                    Case 0
                        lbl_D_Zip.Text = "Importazione e validazione del file in corso......"
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        pnlFineElab_Zip.Visible = False
                    Case 1
                        lbl_D_Zip.Text = "Importazione e validazione del file completate con successo"
                        lbl_D_Zip.ForeColor = Color.Green
                        Dim fontBold As New Font(Me.lbl_D_Zip.Font, FontStyle.Bold)
                        lbl_D_Zip.Font = fontBold
                        ' The success message tells the user where the validated copy went, using
                        ' the folder and file name derived by CartelleOK_Zip.
                        lblMsg_Zip.ForeColor = Color.Green
                        lblMsg_Zip.Text = "Il file " & Path.GetFileName(m_NomeFileEMEnsZip) & " è  stato validato"
                        lblMsg_Zip.Text = lblMsg_Zip.Text & " nella cartella: " & Path.GetDirectoryName(m_NomeFileEMensOK)
                        lblMsg_Zip.Text = lblMsg_Zip.Text & " con il nome: " & Path.GetFileName(m_NomeFileEMensOK)
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        ' The two choices appear only after a successful validation. btnSI_Zip
                        ' leads to picking a DM10 file, and btnNO_Zip goes straight to
                        ' unification.
                        btnSI_Zip.Visible = True
                        btnNO_Zip.Visible = True
                    Case 2
                        pnlFile_Zip.Visible = True 'Cartelle di lavoro trovate
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        lbl_D_Zip.Text = "Importazione e validazione del file " & Path.GetFileName(m_NomeFileEMEnsZip) & " non riuscita"
                        lbl_D_Zip.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_D_Zip.Font = fontBold
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        ' btnEsito_Zip sits in the same spot as btnNO_Zip. Failure hides the SI/NO
                        ' pair, so only the log button shows.
                        btnEsito_Zip.Visible = True
                        pnlFineElab_Zip.Visible = True
                        btnSI_Zip.Visible = False
                        btnNO_Zip.Visible = False
                End Select
        End Select
        ' All work runs on the UI thread inside a click handler, so without Refresh the new panel
        ' states would not paint until the whole chain finished.
        Me.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Validates the decrypted EMens against the local XSD, writing errors to the log. A file that
    ''' passes is copied into EMens_Val. Returns False both on schema errors and on exceptions, and
    ''' the exception case also shows a message box.
    ''' </summary>
    Private Function SchemaOK_Zip() As Boolean

        Dim b_ok As Boolean = False
        b_DaErrore = False
        '
        DisplayFase_Zip(2, 0)
        ' The TCTL transform is tried first. If it fails, the untransformed decrypted file is
        ' validated instead, so a transform failure never stops the stage by itself.
        b_ok = ImpostaTCTL_Zip()
        Dim NomeFileDaValidare As String
        If b_ok Then
            NomeFileDaValidare = m_NomeFileTCTL_Zip
        Else
            NomeFileDaValidare = m_NomeFileEMEns
        End If
        Dim wrtLog As XmlWriter = Nothing
        Try
            ' The log writer is opened before the validator exists, so the log file is recreated
            ' even when validation throws.
            wrtLog = New XmlTextWriter(m_NomeFileLog, System.Text.Encoding.UTF8)
            '
            ' OGGETTO VALIDAZIONE
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            ' Validate receives the log writer and reports pass or fail. Errors go into the log
            ' that btnEsito_Click displays.
            If Not IsNothing(m_VV) Then
                b_ok = m_VV.Validate(NomeFileDaValidare, wrtLog)
                '
                If Not b_ok Then
                    ' Closing the writer on failure completes the log file before the user can
                    ' open it with the "Esito" button.
                    wrtLog.Close()
                    wrtLog = Nothing
                    b_ok = False
                    '
                Else
                    b_ok = True
                End If
            End If
                '
        Catch ex As Exception
            MsgBox( _
                  "SchemaOK_Zip: Err.Number: " & _
                  Err.Number.ToString & _
                  " Err.Description: " & _
                  Err.Description & _
                  " Err.Source : " & _
                  Err.Source & _
                  " Err.HelpFile : " & _
                  Err.HelpFile, MsgBoxStyle.Critical)
            b_DaErrore = True
            b_ok = False
            '
        Finally
            '
            ' Libero le risorse allocata da VLM Validatore 
            If Not IsNothing(m_VV) Then
                ' Disposed in Finally so the validator is released whether validation passed,
                ' failed or threw.
                m_VV.Dispose()
            End If
            If Not IsNothing(wrtLog) Then
                wrtLog.Close()
                wrtLog = Nothing
            End If
            '            
        End Try
        Me.Refresh()
        '
        ' in ogni caso salvo la EMens che supera tutti i controlli tecnici di struttura
        ' e di composizione
        If b_ok Then
            ' The copy overwrites any existing file. The copied file is whichever one was
            ' validated, either the TCTL output or the decrypted original.
            File.Copy(NomeFileDaValidare, m_NomeFileEMensOK, True)
        End If
        Return b_ok
    End Function

    ''' <summary>
    ''' Applies EMENS_TCTL.xslt to the decrypted EMens and writes the result to m_NomeFileTCTL_Zip.
    ''' Any exception is swallowed and turned into False. If no branch assigns the function name, VB
    ''' returns False as well.
    ''' </summary>
    Private Function ImpostaTCTL_Zip() As Boolean
        '
        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim PATH_XSLT As String = Path.Combine(StartPath, "Controlli\XSLT\EMENS_TCTL.xslt")
        '
        Dim wrtTCTL As XmlWriter = Nothing
        Dim xmlSettings As XmlWriterSettings
        '
        xmlSettings = New XmlWriterSettings
        ' Tab indentation, UTF-8 and an explicit XML declaration set the format of the file that
        ' may later be validated and copied to EMens_Val.
        xmlSettings.Indent = True
        xmlSettings.IndentChars = ControlChars.Tab
        xmlSettings.OmitXmlDeclaration = False
        xmlSettings.Encoding = System.Text.Encoding.UTF8
        '
        Try
            ' Creating the writer creates or truncates the TCTL file before the transform runs, so
            ' a failed transform can leave a partial file behind. SchemaOK_Zip then validates the
            ' decrypted original instead.
            wrtTCTL = XmlWriter.Create(m_NomeFileTCTL_Zip, xmlSettings)
            m_TR = New Validatore.New2005.Transform(PATH_XSLT)
            If Not IsNothing(m_TR) Then
                ' On success the writer is closed here so the TCTL file is complete before
                ' SchemaOK_Zip opens it for validation.
                If m_TR.TransformXML(m_NomeFileEMEns, wrtTCTL, Nothing) Then
                    ImpostaTCTL_Zip = True
                    wrtTCTL.Close()
                    wrtTCTL = Nothing
                Else
                    ImpostaTCTL_Zip = False
                End If
            End If
        Catch
            ' Clearing the VB Err object keeps this expected failure from showing up in later
            ' Err.Description reads.
            Err.Clear()
            ImpostaTCTL_Zip = False
        Finally
            If Not IsNothing(m_TR) Then
                m_TR.Dispose()
            End If
            If Not IsNothing(wrtTCTL) Then
                wrtTCTL.Close()
                wrtTCTL = Nothing
            End If
        End Try
        Me.Refresh()

    End Function

    ''' <summary>
    ''' Checks the signature of the input with Security.EMensCertificato, then extracts its XML into
    ''' Temp with EMensXMLData. It then strips every attribute from the root
    ''' DenunceRetributiveMensili element and saves the file in place. Any exception shows a message
    ''' box and returns False instead of propagating.
    ''' </summary>
    Private Function FileDecriptato() As Boolean
        Dim oSicurezza As Security
        Dim bOK As Boolean
        Dim StartPath As String
        Dim DirTemp As String
        '
        oSicurezza = New Security
        bOK = False
        StartPath = System.AppDomain.CurrentDomain.BaseDirectory
        DirTemp = Path.Combine(StartPath, "Temp")
        Try
            ' The decrypted path is predicted, not returned. The load below expects extraction to
            ' produce Temp\<input base>.xml; if it does not, Load throws and the catch returns
            ' False.
            m_NomeFileEMEns = Path.Combine(DirTemp, Path.GetFileNameWithoutExtension(m_NomeFileEMEnsZip) & ".xml")
            ' Extraction runs only when the certificate check passes, so an unsigned or badly
            ' signed file never reaches Temp through this routine.
            bOK = oSicurezza.EMensCertificato(m_NomeFileEMEnsZip)
            If bOK Then
                ' Extraction writes into Temp, the folder CartelleOK_Zip has already checked.
                bOK = oSicurezza.EMensXMLData(m_NomeFileEMEnsZip, DirTemp)
            End If
            'Elimino eventuali attributi di DenunceRetributiveMensili contente "INPS-TOOLS" ilche
            'significa che se presenti gli attributi verranno rimossi perchè siamo nel caso di un 
            'EMens udicato firmato ed criptato, quindi xml valido come EMens è + che legale da considerare
            'come lo standard.
            If bOK Then
                Dim xDoc As XmlDocument = New XmlDocument()
                ' With no resolver, the loader does not fetch external DTDs or entities referenced
                ' by the file.
                xDoc.XmlResolver = Nothing
                xDoc.Load(m_NomeFileEMEns)
                ' If the root element has another name, SelectSingleNode returns Nothing. The next
                ' line then throws, which lands in the catch and fails the stage.
                Dim root As XmlNode = xDoc.SelectSingleNode("/DenunceRetributiveMensili")
                root.Attributes.RemoveAll()
                xDoc.Save(m_NomeFileEMEns)
            End If
            '
            Return bOK
        Catch ex As Exception
            ' The error is reported here with a message box, so Elaborazione_Zip sees only a False
            ' result and shows the generic failure text unless m_Msg_Zip was set earlier.
            bOK = False
            '
            MsgBox( _
                "FileDecriptato: Err.Number: " & _
                CStr(Err.Number) & _
                " Err.Description: " & _
                Err.Description & _
                " Err.Source : " & _
                Err.Source & _
                " Err.HelpFile : " & _
                Err.HelpFile, MsgBoxStyle.Critical)
            '
        Finally
        End Try
        ' Reached only after the catch, since the Try block returns directly.
        Return bOK
    End Function


    ''' <summary>
    ''' "Continua" on the file panel starts decryption. Phase 1 chains into validation on its own,
    ''' so one click runs both stages.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK_Zip.Click
        Try
            DisplayFase_Zip(1, 0)
            pnlFile_Zip.Visible = True
            Elaborazione_Zip(1)
        Catch ex As Exception
            lblMsg_Zip.Text = Err.Description
            pnlFineElab_Zip.Visible = True
            Me.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a DM10 flat file to join to the validated EMens. A non-blank choice
    ''' starts the DM10 folder check. A cancelled or blank choice restores the two buttons so the
    ''' user can choose again.
    ''' </summary>
    Private Sub btnSI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSI_Zip.Click
        Dim Sform As SceltaTipoElab
        Dim NomeFile As String
        '
        btnSI_Zip.Visible = False
        btnNO_Zip.Visible = False
        '
        'Riabilito il pannello anche se non è visibile!!!!
        Me.Panel1_DM.Visible = True
        '
        NomeFile = ""
        Sform = New SceltaTipoElab
        ' The chooser receives the validated EMens path and any DM10 file picked before.
        ' FileScelto is read only when Display returns True, and the form is disposed on both
        ' paths.
        If Sform.Display("EMENS", m_NomeFileEMensOK, m_NomeFileDM10_FLAT) Then
            NomeFile = Sform.FileScelto
            Sform.Dispose()
        Else
            Sform.Dispose()
        End If

        '
        If NomeFile.Trim <> "" Then
            ' The name is trimmed before storing because CartelleOK_DM tests it with File.Exists
            ' and derives the XML name from it.
            m_NomeFileDM10_FLAT = NomeFile.Trim()
            Me.Panel1_DM.Visible = True
            Elaborazione_DM(0)
        Else
            ' Hiding the DM panel again undoes the earlier forced visibility, leaving the screen
            ' as it was before the click.
            Me.Panel1_DM.Visible = False
            btnSI_Zip.Visible = True
            btnNO_Zip.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the Log form on the validation log written by SchemaOK_Zip. The caption names the
    ''' decrypted EMens file, not the original input.
    ''' </summary>
    Private Sub btnEsito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsito_Zip.Click
        '
        Dim fLog As Log
        '
        fLog = New Log
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        fLog.Text = "INPS - UNIEMENS     Visualizzazione errori presenti nel file " & m_NomeFileEmens
        ' Display is called before Dispose, and the shown code relies on it returning only when
        ' the log view is closed.
        fLog.Display(m_NomeFileLog, 1, "")
        If Not fLog Is Nothing Then fLog.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        '
    End Sub


    '---------------------------ZIP-------------------------------------

    '----------Elaborazione Dichiarazione mensile---------------------------------------

    Private Sub Elaborazione_DM(ByVal idfase As String)

        ' Two phases for the DM10 file. Phase 0 checks Temp and the flat file and derives the XML
        ' name, then waits for btnContinuaDM. Phase 1 converts flat to XML. Unlike the EMens
        ' pipeline, the phases are chained by clicks, not by recursion.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase
                Case 0
                    DisplayFase_DM(0, 0)
                    ' Phase 0 does no conversion. On success it only reveals the file panel with
                    ' its "Continua" button, and phase 1 waits for btnContinuaDM_Click.
                    If CartelleOK_DM() Then
                        DisplayFase_DM(0, 1)
                    Else
                        DisplayFase_DM(0, 2)
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                ' Phase 1 shows the running state, converts, and then reports success or failure
                ' on the same panel.
                Case 1
                    DisplayFase_DM(1, 0)
                    If Flat_XML() Then
                        DisplayFase_DM(1, 1)
                    Else
                        DisplayFase_DM(1, 2)
                    End If
            End Select
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception

            ' The description is stored in m_Msg_DM so that DisplayFase_DM puts it on the result
            ' panel in preference to the generic text.
            m_bDaErrore = True
            m_Msg_DM = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_DM(0, 2)
                    If Not Me.Visible Then ShowDialog(Me.m_Parent)
                Case 1
                    DisplayFase_DM(1, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Converts the flat DM10 file to XML with cFlat_XML.CreaFileXML, writing to the path derived
    ''' by CartelleOK_DM. Exceptions are re-raised with a "Flat_XML--&gt;" prefix for
    ''' Elaborazione_DM to catch.
    ''' </summary>
    Private Function Flat_XML() As Boolean
        '         
        Dim b_ok As Boolean
        Try
            ' The message is cleared first so a text from the folder-check phase cannot appear as
            ' the result of the conversion.
            m_Msg_DM = ""
            Dim oInput As New IXSAREN.cFlat_XML         ' Crei il DM
            '
            b_ok = oInput.CreaFileXML(m_NomeFileDM10_FLAT, m_NomeFileDM10_XML, m_Msg_DM)
            ' The result is passed straight back. Elaborazione_DM turns False into the failure
            ' state, which shows m_Msg_DM when it is non-empty.
            Return b_ok
        Catch ex As Exception
            m_bDaErrore = True
            Flat_XML = False
            '
            Err.Raise(Err.Number, "Flat_XML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    ''' <summary>
    ''' Checks Temp and the chosen flat file. The first failure names its cause in m_Msg_DM. Only on
    ''' success does it derive m_NomeFileDM10_XML, so that name stays empty when the check fails.
    ''' </summary>
    Private Function CartelleOK_DM() As Boolean

        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim b_ok As Boolean
        Dim Msg As String

        Msg = ""
        Try
            '
            m_DirTemp_DM = Path.Combine(StartPath, "Temp")

            ' Temp is checked again here, independently of the EMens stage, because this stage
            ' keeps its own folder field.
            b_ok = Directory.Exists(m_DirTemp_DM)
            '
            If Not b_ok Then
                Msg = "Cartelle di lavoro non trovate"
            Else
                b_ok = File.Exists(m_NomeFileDM10_FLAT)
            End If
            If Not b_ok Then
                'Path del file DM10 in formato flat originale
                If Msg = "" Then
                    Msg = "File: " & m_NomeFileDM10_FLAT & " non trovato"
                End If
            Else
                ' Recomputes the same Temp\LogVal.xml path the EMens stage uses, since both temp
                ' fields point at the base directory's Temp folder.
                m_NomeFileLog = m_DirTemp_DM & "\LogVal.xml"
                '
                Dim FileNameNoExt As String
                Dim FiileName As String
                FileNameNoExt = Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)
                FiileName = FileNameNoExt
                FiileName = FiileName & "_DM10XML.xml"
                ' Example: a flat file D:\dm\MAR.txt gives Temp\MAR_DM10XML.xml as the target of
                ' Flat_XML.
                m_NomeFileDM10_XML = Path.Combine(m_DirTemp_DM, FiileName)
            End If
            m_Msg_DM = Msg
            Return b_ok

        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            b_ok = False
            m_Msg_DM = Err.Description
            Err.Raise(Err.Number, "CartelleOK_DM-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


    ''' <summary>
    ''' Same running/success/failure pattern as DisplayFase_Zip, for the DM10 phases. Phase 0 covers
    ''' the file check and phase 1 the flat-to-XML conversion, and the result panel is shared by
    ''' both.
    ''' </summary>
    Private Function DisplayFase_DM(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean
        '   REM ******* Estrazione dati dal file di tipo flat e loro definizione in un file XML *******
        Select Case IdFase
            Case 0
                Select Case Stato
                    Case 0
                        pnlFile_DM.Visible = False
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False
                    Case 1
                        lbl_F_DM.ForeColor = Color.Green
                        Dim fontBold As New Font(Me.lbl_F_DM.Font, FontStyle.Bold)
                        lbl_F_DM.Font = fontBold
                        lbl_F_DM.Text = lbl_F_DM.Text & " " & Path.GetFileName(m_NomeFileDM10_FLAT)
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False
                    Case 2
                        lbl_F_DM.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_DM.Font, FontStyle.Bold)
                        lbl_F_DM.Font = fontBold
                        lbl_F_DM.Text = lbl_F_DM.Text & " " & Path.GetFileName(m_NomeFileDM10_FLAT)
                        pnlFile_DM.Visible = True

                        lblMsg_DM.ForeColor = Color.Red
                        ' A stored message replaces the label text. The generic text is used only
                        ' when the label is still blank, so an earlier message stays when nothing
                        ' new is reported.
                        If m_Msg_DM <> "" Then
                            lblMsg_DM.Text = m_Msg_DM
                        End If
                        If lblMsg_DM.Text = "" Then
                            lblMsg_DM.Text = "Elaborazione DM terminata per presenza errori "
                        End If
                        pnlFineElab_DM.Visible = True
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                End Select
                ' ******* Estrazione dati dal file di tipo flat e loro definizione in un file XML *******
            Case 1
                Select Case Stato
                    Case 0
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = True
                        pnlFineElab_DM.Visible = False
                        lbl_T_DM.Text = "Importazione e trasformazione del file in corso......"
                    Case 1
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = True
                        pnlFineElab_DM.Visible = False
                        lbl_T_DM.Text = "Importazione e trasformazione completate con successo "
                        lbl_T_DM.ForeColor = Color.Green
                        Dim fontBold As New Font(Me.lbl_T_DM.Font, FontStyle.Bold)
                        lbl_T_DM.Font = fontBold
                        ' The step on to unification is offered only when the EMens side has a
                        ' decrypted file path. Otherwise the flow stops after the conversion.
                        If m_NomeFileEMEns <> "" Then
                            btnContinuaElab_DM.Visible = True
                        Else
                            btnContinuaElab_DM.Visible = False
                        End If
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                    Case 2
                        ' The failure caption names the derived XML file, which is the target of
                        ' the conversion, not the flat input.
                        lbl_T_DM.Text = "Importazione e trasformazione  del file " & Path.GetFileName(m_NomeFileDM10_XML) & " non riuscita"
                        lbl_T_DM.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_DM.Font, FontStyle.Bold)
                        lbl_T_DM.Font = fontBold
                        lblMsg_DM.ForeColor = Color.Red
                        If m_Msg_DM <> "" Then
                            lblMsg_DM.Text = m_Msg_DM
                        ElseIf lblMsg_DM.Text = "" Then
                            lblMsg_DM.Text = "Elaborazione DM terminata per presenza errori "
                        End If
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        pnlFineElab_DM.Visible = True
                End Select
        End Select
        Me.Refresh()
        '
        Return True
    End Function

    '----------Elaborazione Dichiarazione mensile-------------------




    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc_Zip.Click
        ' After a folder-check exception the VB End statement below stops the whole application.
        ' Otherwise only this form is disposed and control returns to whoever opened it.
        If m_bDaErroreCartelle Then
            Dispose()
            End
        Else
            Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Shows the state of unification. Phase 0 lists the two inputs and phase 1 reports the merge.
    ''' An input whose name is empty is reported as "not indicated" and is left out of the green or
    ''' red colouring.
    ''' </summary>
    Private Function DisplayFase_Uni(ByVal IdFase As Integer, ByVal Stato As Short) As Boolean
        '
        Select Case IdFase
            Case 0 '-------------- CartelleOK_Uni()
                Select Case Stato
                    Case 0
                        ' The DM10 name is empty when the user went straight to unification with
                        ' btnNO_Zip, and the label then says that no file was given.
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.Text = lbl_F_Uni.Text & " " & Path.GetFileName(m_NomeFileDM10_XML)
                        Else
                            lbl_F_Uni.Text = "File DM10 da elaborare:  non  è stato indicato nessun file"
                        End If

                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.Text = lbl_F1_Uni.Text & " " & Path.GetFileName(m_NomeFileEMensOK)
                        Else
                            lbl_F1_Uni.Text = "File EMens da elaborare:  non  è stato indicato nessun file"
                        End If

                        pnlFile_Uni.Visible = True 'Cartelle di lavoro trovate
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False
                    Case 1
                        ' Only labels whose files were named turn green, so a skipped DM10 label
                        ' keeps its default colour.
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = Color.Green
                            Dim fontBold As New Font(Me.lbl_F_Uni.Font, FontStyle.Bold)
                            lbl_F_Uni.Font = fontBold
                        End If
                        '
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = Color.Green
                            Dim fontBold As New Font(Me.lbl_F1_Uni.Font, FontStyle.Bold)
                            lbl_F1_Uni.Font = fontBold
                        End If


                        pnlFile_Uni.Visible = True 'Cartelle di lavoro trovate
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False
                    Case 2
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = Color.Red
                            Dim fontBold As New Font(Me.lbl_F_Uni.Font, FontStyle.Bold)
                            lbl_F_Uni.Font = fontBold
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = Color.Red
                            Dim fontBold As New Font(Me.lbl_F1_Uni.Font, FontStyle.Bold)
                            lbl_F1_Uni.Font = fontBold
                        End If
                        '

                        lblMsg_Uni.ForeColor = Color.Red
                        ' If CartelleOK_Uni left a message, it names the missing files. Otherwise
                        ' the generic "files not found" text is used.
                        If m_Msg_Uni <> "" Then
                            lblMsg_Uni.Text = m_Msg_Uni
                        Else
                            lblMsg_Uni.Text = "Elaborazione terminata per presenza errori (file non trovati) "
                        End If
                        pnlFineElab_Uni.Visible = True
                End Select

            Case 1
                ' The button that leads to the summary screen is hidden at every phase-1 state and
                ' reappears only after a successful merge.
                btnContinuaElab_Uni.Visible = False
                Select Case Stato
                    Case 0
                        pnlFile_Uni.Visible = True 'Cartelle di lavoro trovate
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Trasformazione e\o unificazione in corso......"
                    Case 1
                        pnlFile_Uni.Visible = True 'Cartelle di lavoro trovate
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Trasformazione e\o unificazione completata con successo"
                        lbl_D_Uni.ForeColor = Color.Green
                        Dim fontBold As New Font(Me.lbl_D_Uni.Font, FontStyle.Bold)
                        lbl_D_Uni.Font = fontBold
                        lblMsg_Uni.ForeColor = Color.Green
                        lblMsg_Uni.Text = "Il file UNIEMENS  è  stato creato"
                        lblMsg_Uni.Text = lblMsg_Uni.Text & " nella cartella: " & Path.GetDirectoryName(m_NomeFileUNIEMENS)
                        lblMsg_Uni.Text = lblMsg_Uni.Text & " con il nome: " & Path.GetFileName(m_NomeFileUNIEMENS)
                        ' The button appears only when an output path exists, since
                        ' btnContinuaElab_Uni_Click hands that path to the summary screen.
                        If m_NomeFileUNIEMENS <> "" Then btnContinuaElab_Uni.Visible = True
                    Case 2
                        pnlFile_Uni.Visible = True 'Cartelle di lavoro trovate
                        lpnlUnif_Uni.Visible = True
                        lbl_D_Uni.Text = "Trasformazione e\o unificazione non riuscita"
                        lbl_D_Uni.ForeColor = Color.Red
                        Dim fontBold As New Font(Me.lbl_F_Uni.Font, FontStyle.Bold)
                        lbl_D_Uni.Font = fontBold
                        lblMsg_Uni.ForeColor = Color.Red
                        If m_Msg_Uni <> "" Then
                            lblMsg_Uni.Text = m_Msg_Uni
                        Else
                            lblMsg_Uni.Text = "Elaborazione terminata per presenza errori (file non trovati) "
                        End If
                        pnlFineElab_Uni.Visible = True
                End Select
        End Select
        Me.Refresh()
        '
        Return True
    End Function
    ''' <summary>
    ''' Phase 0 checks the inputs and output folder, then goes straight on to phase 1 (the merge) by
    ''' recursion, with no extra click.
    ''' </summary>
    Private Sub Elaborazione_Uni(ByVal idfase As String)
        '
        Dim b_ok As Boolean
        '
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase
                Case 0
                    DisplayFase_Uni(0, 0)
                    ' CartelleOK_Uni also makes sure the UNIEMens_Unif folder exists, and
                    ' UnisciFile_Uni writes there.
                    If CartelleOK_Uni() Then
                        DisplayFase_Uni(0, 1)
                        ' The recursion runs inside this Try, so a merge exception is caught first
                        ' by the inner call, which shows the phase-1 failure state.
                        Elaborazione_Uni(1)
                        '
                    Else
                        DisplayFase_Uni(0, 2)
                    End If
                    '
                Case 1
                    DisplayFase_Uni(1, 0)

                    b_ok = UnisciFile_Uni()
                    If b_ok Then
                        DisplayFase_Uni(1, 1)
                    Else
                        DisplayFase_Uni(1, 2)
                    End If
                    '
            End Select
            '
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            '            
            m_bDaErrore = True
            ' The exception text goes to m_Msg_Uni so the failure state shows it instead of the
            ' generic "files not found" text.
            m_Msg_Uni = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_Uni(0, 2)
                Case 1
                    DisplayFase_Uni(1, 2)
            End Select
            System.Windows.Forms.Cursor.Current = Cursors.Default
            '
        End Try

    End Sub

    ''' <summary>
    ''' Passes when at least one input exists, the converted DM10 XML or the validated EMens, so the
    ''' merge can run with only one of them. It then makes sure the UNIEMens_Unif output folder
    ''' exists and creates it when it is missing.
    ''' </summary>
    Private Function CartelleOK_Uni() As Boolean

        Dim Msg As String = ""
        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim b_ok As Boolean
        Dim DirUniEMenssUnif As String

        b_ok = False
        Try
            ' PRIMA FASE o unica
            If File.Exists(m_NomeFileDM10_XML) Then
                ' File.Exists returns False for an empty or Nothing path, so a skipped DM10 step
                ' simply leaves b_ok False here.
                b_ok = True
            Else
                Msg = "File: " & m_NomeFileDM10_XML & " non trovato"
            End If

            ' E se è stato passato il parametro del nome dell'EMens_Val?????
            If File.Exists(m_NomeFileEMensOK) Then
                ' A present EMens alone is enough to set b_ok, whatever the DM10 check found.
                b_ok = True
            Else
                ' The messages are joined with no separator. With both files missing, the text
                ' holds both "non trovato" parts one after the other.
                Msg = Msg & "File: " & m_NomeFileEMensOK & " non trovato"
            End If
            ' Example: DM10 XML missing but EMens present gives b_ok True, so the DM10 message
            ' collected above is dropped here and is not shown.
            If b_ok Then
                Msg = ""
                DirUniEMenssUnif = Path.Combine(StartPath, "UNIEMens_Unif")
                b_ok = Directory.Exists(DirUniEMenssUnif)
                If Not b_ok Then
                    ' The folder is created on demand and the flag is re-read, so a creation that
                    ' silently did not happen still fails the check.
                    Directory.CreateDirectory(DirUniEMenssUnif)
                    b_ok = Directory.Exists(DirUniEMenssUnif)
                End If
            End If
            '
            If (Not b_ok) AndAlso (Msg = "") Then
                ' Reached only when the folder could not be made, because input failures have
                ' already filled Msg.
                Msg = "Cartella di lavoro non trovata"
            End If
            m_Msg_Uni = Msg
            Return b_ok

        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            b_ok = False
            m_Msg_Uni = Err.Description
            Err.Raise(Err.Number, "CartelleOK_Uni-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    Private Function UnisciFile_Uni() As Boolean

        Dim bOk As Boolean
        Dim FileXSLT As String
        Dim StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory

        ' Every run targets the same fixed file in UNIEMens_Unif, built by plain concatenation
        ' onto the base directory path.
        m_NomeFileUNIEMENS = StartPath & "UNIEMens_Unif\UNiEMens.xml"

        '
        FileXSLT = Path.Combine(StartPath, "Controlli\XSLT\DM_EM_UniEMens.xslt")


        Try
            m_Msg_Uni = ""
            bOk = True
            If bOk Then
                '
                ' T R A S F O R M A Z I O N E
                m_Uni = New IXSAREN.bsFusioneFile
                With m_Uni
                    ' GeneraUniemens receives the output path, the DM10 XML, the validated EMens
                    ' and the merge XSLT, and its result decides success. An empty DM10 path
                    ' reaches it unchanged when the user skipped that step.
                    bOk = .GeneraUniemens(m_NomeFileUNIEMENS, m_NomeFileDM10_XML, m_NomeFileEMensOK, _
                                        FileXSLT)

                End With
                '                
            End If
        Catch ex As Exception
            bOk = False
            ' Re-raised with an "Elabora-->" source prefix. Elaborazione_Uni catches it and shows
            ' its description.
            Err.Raise(Err.Number, "Elabora-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
            '
        End Try
        Return bOk

    End Function

    ''' <summary>
    ''' Hides this form, shows the summary of the unified file with the base names of the two
    ''' inputs, and disposes this form when the summary returns. Errors are shown in the unification
    ''' failure state instead of closing.
    ''' </summary>
    Private Sub btnContinuaElab_Uni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_Uni.Click
        Dim NomeFileDM As String = ""
        Dim NomeFileEMens As String = ""
        Dim SchermoDatiUni As New DatiRiassuntivi
        Try
            If m_NomeFileEMEns <> "" Then
                ' The value passed as the EMens name is the base name of the decrypted Temp file,
                ' e.g. Temp\ABC.xml gives "ABC", not the _EMensOK copy.
                NomeFileEMens = Path.GetFileNameWithoutExtension(m_NomeFileEMens)

            End If
            If m_NomeFileDM10_FLAT <> "" Then
                NomeFileDM = Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)

            End If
            ' The form is hidden, not closed, while the summary runs, so it is still available to
            ' show an error if Display throws.
            Me.Visible = False
            SchermoDatiUni.Display(m_NomeFileUNIEMENS, _
                                  NomeFileDM, NomeFileEMens)
            If Not SchermoDatiUni Is Nothing Then
                SchermoDatiUni.Dispose()
            End If
            ' Disposing ends this form's ShowDialog, which lets Display return to its caller.
            Me.Dispose()
        Catch ex As Exception
            ' The error is shown in phase-0 failure state, which writes m_Msg_Uni to the result
            ' panel.
            m_Msg_Uni = Err.Description
            DisplayFase_Uni(0, 2)
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Leads from a finished DM10 conversion into unification. The button is hidden first so the
    ''' merge cannot be started twice.
    ''' </summary>
    Private Sub btnContinuaElab_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_DM.Click
        btnContinuaElab_DM.Visible = False
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Skips the DM10 step and unifies the validated EMens alone. CartelleOK_Uni accepts this
    ''' because only one input has to exist.
    ''' </summary>
    Private Sub btnNO_Zip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNO_Zip.Click
        '
        btnSI_Zip.Visible = False
        btnNO_Zip.Visible = False
        ' The DM panel stays hidden and the unification panel takes its Top next, so no empty gap
        ' is left where the DM10 step would have been.
        Me.Panel1_DM.Visible = False

        ' Esegue in automatico la procedura DM10-UniEMens
        Panel1_Uni.Top = Panel1_DM.Top
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()
        '
    End Sub
    ''' <summary>
    ''' Hidden before converting so the flat-to-XML phase runs once per chosen file. A failure
    ''' leaves the button hidden and the result panel shows why.
    ''' </summary>
    Private Sub btnContinuaDM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaDM.Click
        btnContinuaDM.Visible = False
        Elaborazione_DM(1)
    End Sub
End Class
