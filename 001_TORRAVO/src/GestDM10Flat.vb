Option Explicit On 
''' <summary>
''' Runs a step-by-step modal window that converts a flat DM10 contribution file to XML, optionally
''' takes an EMens file as plain XML or as an archive, checks it against a local schema, and merges
''' both into one UniEMens file before opening a summary window. Display stores the input paths and
''' opens the dialog, and button handlers then move through the stages. Each stage has an
''' Elaborazione_* dispatcher, a CartelleOK_* pre-check that derives working paths under the
''' application folder, a worker step, and a DisplayFase_* routine that shows or hides the matching
''' panels. Stages share state only through the m_ fields: paths set by one stage are read by later
''' ones, so a stage's pre-check must run before its worker. Failures store text in the stage's
''' m_Msg_ field and paint that stage's failure state.
''' </summary>
Public Class GestDM10Flat
    ''' <summary>
    ''' Path of the flat DM10 input as passed to Display. Its base name also names the generated XML
    ''' and is handed to the summary window.
    ''' </summary>
    Private m_NomeFileDM10_FLAT As String = ""
    ''' <summary>
    ''' XML produced from the flat file, set by CartelleOK_DM to Temp\&lt;flat base
    ''' name&gt;_DM10XML.xml under the application folder. The unification stage reads it and
    ''' accepts it as the only input when no EMens file was validated.
    ''' </summary>
    Private m_NomeFileDM10_XML As String = ""
    Private m_NomeFileDM10_XMLOK As String = ""
    ''' <summary>
    ''' Validation log path. Every pre-check sets it to LogVal.xml in the Temp folder and deletes
    ''' any old copy, and the Esito buttons open whatever the last schema check wrote there.
    ''' </summary>
    Private m_NomeFileLog As String = ""
    Private m_NomefileXSD_Local_DM As String = ""
    ''' <summary>
    ''' Path of the EMens XML to check. It comes from Display or from the selection window; in the
    ''' archive flow, FileDecriptato replaces it with the extracted copy in Temp.
    ''' </summary>
    Private m_NomeFileEMens As String = ""
    ''' <summary>
    ''' Error text for the DM10 stages. DisplayFase_DM shows it in lblMsg_DM only when it is not
    ''' empty.
    ''' </summary>
    Private m_Msg_DM As String = ""
    Private m_DirTemp_DM As String = ""
    ''' <summary>
    ''' Transformed copy of a plain EMens file, written by ImpostaTCTL_EM as
    ''' Temp\&lt;name&gt;_EMensTCTL.xml and then checked against the schema in place of the
    ''' original.
    ''' </summary>
    Private m_NomeFileTCTL As String = ""
    ''' <summary>
    ''' EMens_Val folder under the application folder; it must exist before a plain EMens file is
    ''' processed.
    ''' </summary>
    Private m_DirValidati As String = ""

    Const cstFaseValidazione As Integer = 1
    Const cstFaseDistinta As Integer = 2
    Const cstFaseControlli As Integer = 3

    ''' <summary>
    ''' Both objects are created fresh for each schema check or transform and disposed in the
    ''' Finally block of the method that created them.
    ''' </summary>
    Private WithEvents m_VV As Validatore.New2005.Validatore
    Private WithEvents m_TR As Validatore.New2005.Transform
    Private m_bDaErrore As Boolean
    ''' <summary>
    ''' Set only when a pre-check throws. It makes the exit button end the whole application instead
    ''' of closing just this window.
    ''' </summary>
    Private m_bDaErroreCartelle As Boolean
    ''' <summary>
    ''' Validated EMens copy, EMens_Val\&lt;name&gt;_EMensOK.xml. It is written only after a schema
    ''' check passes, and unification reads it alongside or instead of the DM10 XML.
    ''' </summary>
    Private m_NomeFileEMensOK As String = ""
    ''' <summary>
    ''' Local EMens.xsd schema path, set by both the plain and the archive pre-checks and read when
    ''' the validator is built.
    ''' </summary>
    Private m_NomefileXSD_Local As String = ""
    Private m_Msg_EM As String = ""
    Private m_DirTemp_EM As String = ""
    Private m_NomeFileDM10 As String = ""

    ''' <summary>
    ''' Archive path chosen in the selection window. The archive pre-check, the unpack step and the
    ''' archive labels use it, and the summary falls back to its base name.
    ''' </summary>
    Private m_NomeFileEMEnsZip As String = ""
    Private m_Msg_Zip As String = ""
    Private m_DirTemp_Zip As String = ""
    ''' <summary>
    ''' Transform output for the archive flow, Temp\&lt;archive base name&gt;_EMensTCTL.xml.
    ''' </summary>
    Private m_NomeFileTCTL_Zip As String = ""
    Private m_DirValidati_Zip As String = ""

    ''' <summary>
    ''' Merger object created anew in UnisciFile_Uni for each unification.
    ''' </summary>
    Private m_Uni As IXSAREN.bsFusioneFile
    ''' <summary>
    ''' Unified output path, fixed by UnisciFile_Uni to UNIEMens_Unif\UNiEMens.xml under the
    ''' application folder; it is passed on to the summary window.
    ''' </summary>
    Private m_NomeFileUNIEMENS As String
    Private m_Msg_Uni As String

    ''' <summary>
    ''' Entry point. Stores the inputs, then Elaborazione_DM(0) runs the pre-check and opens the
    ''' form with ShowDialog, so this call does not return until the window closes. When
    ''' NomeFileEMens is given, the two choice buttons stay hidden after conversion; otherwise the
    ''' user may add an EMens file or unify the DM10 XML alone.
    ''' </summary>
    Public Function Display(ByVal NomeDMFlat As String, Optional ByVal NomeFileEMens As String = "") As Boolean
        Display = True
        m_bDaErrore = False
        m_NomeFileEMens = NomeFileEMens
        m_NomeFileDM10_FLAT = NomeDMFlat
        Try

        Catch ex As Exception
            Display = False
            m_bDaErrore = True
            m_Msg_DM = Err.Description
            DisplayFase_DM(0, 2)
        End Try
        ' idfase is declared as String, so the 0 is passed as text and Select Case converts it
        ' back to match the numeric cases.
        Elaborazione_DM(0)
    End Function

    ''' <summary>
    ''' Phase 0 checks folders and input, then shows the dialog. Phase 1 converts the flat file.
    ''' Each phase paints its in-progress state, then success or failure. An exception from a helper
    ''' lands in the Catch, which copies its description into m_Msg_DM and paints the failure state
    ''' of the phase that was running.
    ''' </summary>
    Private Sub Elaborazione_DM(ByVal idfase As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase

                Case 0
                    DisplayFase_DM(0, 0)
                    If CartelleOK_DM() = True Then
                        DisplayFase_DM(0, 1)
                    Else
                        DisplayFase_DM(0, 2)
                    End If
                    Cursor.Current = Cursors.Default
                    ' ShowDialog is modal. Phase 1 and every later stage run from button handlers
                    ' while this call is still on the stack, and Display resumes only after the
                    ' form is disposed.
                    ShowDialog()

                Case 1
                    DisplayFase_DM(1, 0)
                    If Flat_XML() = True Then
                        DisplayFase_DM(1, 1)
                    Else
                        DisplayFase_DM(1, 2)
                    End If

            End Select
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            m_bDaErrore = True
            m_Msg_DM = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_DM(0, 2)
                Case 1
                    DisplayFase_DM(1, 2)
            End Select
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Converts the flat DM10 file into the XML path chosen by CartelleOK_DM, so that pre-check
    ''' must have run first. The result is whatever CreaFileXML returns.
    ''' </summary>
    Private Function Flat_XML() As Boolean
        Try

            Dim ll As Integer
            Dim s As String = ""

            ' Cleared so that text left by the pre-check cannot appear as the conversion error.
            m_Msg_DM = ""
            Dim FlatXML As New IXSAREN.cFlat_XML
            Flat_XML = FlatXML.CreaFileXML(m_NomeFileDM10_FLAT, m_NomeFileDM10_XML, m_Msg_DM)

        Catch ex As Exception
            m_bDaErrore = True
            Flat_XML = False
            ' Re-raises with the method name prefixed to Err.Source, so Elaborazione_DM's Catch
            ' paints it as a phase 1 failure.
            Err.Raise(Err.Number, "Flat_XML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


    ''' <summary>
    ''' Checks, in order, the Temp folder under the application folder and then the flat file. Only
    ''' the first missing item is reported in m_Msg_DM, which ends up empty on success. On success
    ''' it also removes the previous log and fixes the XML output name.
    ''' </summary>
    Private Function CartelleOK_DM() As Boolean
        Dim ll As Integer
        Dim FileExist As Boolean
        Dim FileSource As String
        Dim FileTarget As String
        Dim s As String

        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Diagnostica As String = ""
        Dim NomePathFileLog As String
        Dim CartellaValida As Boolean
        Dim FileName As String
        Try

            m_DirTemp_DM = IO.Path.Combine(DirExeCorrente, "Temp")
            FileExist = IO.Directory.Exists(m_DirTemp_DM)
            If FileExist = False Then
                Diagnostica = "Cartelle di lavoro non trovate"
            Else
                FileExist = IO.File.Exists(m_NomeFileDM10_FLAT)
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomeFileDM10_FLAT & " non trovato"
                End If
            Else
                m_NomeFileLog = m_DirTemp_DM & "\LogVal.xml"
                If IO.File.Exists(m_NomeFileLog) Then IO.File.Delete(m_NomeFileLog)
                '----------------------------------

                FileName = IO.Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)
                s = FileName
                s += "_DM10XML.xml"
                ' For a flat file C:\in\Marzo.txt this gives <app>\Temp\Marzo_DM10XML.xml,
                ' overwriting the output of any earlier run for the same name.
                m_NomeFileDM10_XML = IO.Path.Combine(m_DirTemp_DM, s)

            End If

            m_Msg_DM = Diagnostica
            CartelleOK_DM = FileExist


        Catch ex As Exception
            ' Marks a pre-check failure so the exit button will end the application, then
            ' re-raises with the method name added to Err.Source.
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            FileExist = False
            m_Msg_DM = Err.Description
            Err.Raise(Err.Number, "CartelleOK_DM-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Paints the DM10 panels for a phase (0 pre-check, 1 conversion) and a state (0 running, 1
    ''' success, 2 failure). It then repaints at once with Refresh, so the change shows while the
    ''' long step runs on the UI thread.
    ''' </summary>
    Private Function DisplayFase_DM(ByVal IdFase As Integer, ByVal Stato As Int16) As Boolean
        Dim ftBold As Font

        Select Case IdFase
            Case 0  'cartelle
                Select Case Stato
                    Case 0  'Inizio a fare qualche cosa
                        pnlFile_DM.Visible = False
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False

                    Case 1  'fase completata con successo
                        lbl_F_DM.ForeColor = Color.Green
                        ftBold = New Font(lbl_F_DM.Font, FontStyle.Bold)
                        lbl_F_DM.Font = ftBold
                        ' Appends the file name to the label's current text, so a second call
                        ' would add it again. The flow reaches each success or failure branch once
                        ' per run.
                        lbl_F_DM.Text = lbl_F_DM.Text & " " & IO.Path.GetFileName(m_NomeFileDM10_FLAT)
                        pnlFile_DM.Visible = True
                        pnlFlatXML_DM.Visible = False
                        pnlFineElab_DM.Visible = False

                    Case 2  'fase completata con insuccesso
                        lbl_F_DM.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_DM.Font, FontStyle.Bold)
                        lbl_F_DM.Font = ftBold
                        lbl_F_DM.Text = lbl_F_DM.Text & " " & IO.Path.GetFileName(m_NomeFileDM10_FLAT)
                        pnlFile_DM.Visible = True
                        btnEsc_DM.Visible = False
                        lblMsg_DM.ForeColor = Color.Red
                        ' Message priority: the stored error text first, then any text already in
                        ' the label, then a generic message.
                        If m_Msg_DM <> "" Then lblMsg_DM.Text = m_Msg_DM
                        If lblMsg_DM.Text = "" Then lblMsg_DM.Text = "Elaborazione terminata per presenza errori "
                        pnlFineElab_DM.Visible = True
                        btnSI_DM.Visible = False
                        btnNO_DM.Visible = False
                        Cursor.Current = Cursors.Default
                End Select

            Case 1  'Selezione uniEMens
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
                        ftBold = New Font(lbl_T_DM.Font, FontStyle.Bold)
                        lbl_T_DM.Font = ftBold
                        ' A name passed to Display means the EMens file is already known, so no
                        ' choice is offered. Otherwise the user picks between adding an EMens file
                        ' and unifying the DM10 XML alone.
                        If m_NomeFileEMens <> "" Then
                            btnSI_DM.Visible = False
                            btnNO_DM.Visible = False
                        Else
                            btnSI_DM.Visible = True
                            btnNO_DM.Visible = True
                        End If
                        Cursor.Current = Cursors.Default
                    Case 2
                        lbl_T_DM.Text = "Importazione e trasformazione  del file " & IO.Path.GetFileName(m_NomeFileDM10_XML) & " non riuscita"
                        lbl_T_DM.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_DM.Font, FontStyle.Bold)
                        lbl_T_DM.Font = ftBold
                        lblMsg_DM.ForeColor = Color.Red
                        ' Same priority as the pre-check failure: stored error, then existing
                        ' label text, then the generic message.
                        If m_Msg_DM <> "" Then
                            lblMsg_DM.Text = m_Msg_DM
                        ElseIf lblMsg_DM.Text = "" Then
                            lblMsg_DM.Text = "Elaborazione terminata per presenza errori "
                        End If
                        Cursor.Current = Cursors.Default
                        pnlFineElab_DM.Visible = True
                        btnSI_DM.Visible = False
                        btnNO_DM.Visible = False
                End Select

        End Select
        Me.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' After a pre-check exception, End stops the whole application once the form is disposed.
    ''' Otherwise, disposing closes only this dialog and returns control to Display's caller.
    ''' </summary>
    Private Sub btnEsc_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc_DM.Click
        If m_bDaErroreCartelle Then
            Me.Dispose()
            End
        Else
            Me.Dispose()
        End If
    End Sub
    Private Sub btnEsc_DM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Skips the EMens stage and unifies the DM10 XML alone. With no validated EMens file,
    ''' CartelleOK_Uni still passes because the DM10 XML exists.
    ''' </summary>
    Private Sub btnNO_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNO_DM.Click
        btnSI_DM.Visible = False
        btnNO_DM.Visible = False
        Panel1_EM.Visible = False
        ' The unification panel moves up to the EMens panel's position, which is free because that
        ' panel stays hidden on this path.
        Panel1_Uni.Top = Panel1_EM.Top
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)

        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Opens the selection window with the DM10 XML path. A file is used only when the window
    ''' returns True and both the path and the type are non-blank. Type EM starts the plain flow and
    ''' EMZIP the archive flow; each stops after its pre-check until the user presses its Continua
    ''' button.
    ''' </summary>
    Private Sub btnSI_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_DM.Click
        btnSI_DM.Visible = False
        btnNO_DM.Visible = False
        Dim FileSelezionato As String = ""
        Dim TipoFile As String = ""
        Dim SceltaUniEMens As SceltaTipoElab
        SceltaUniEMens = New SceltaTipoElab
        With SceltaUniEMens
            If .Display("DM10", "", m_NomeFileDM10_XML) = True Then
                FileSelezionato = .FileScelto
                TipoFile = .TipoFile
                ' The selection window is disposed on both branches, and only after its values
                ' have been read.
                .Dispose()
            Else
                .Dispose()
            End If
        End With
        If FileSelezionato.Trim <> "" And TipoFile.Trim <> "" Then
            Select Case TipoFile
                Case "EM"
                    Panel1_EM.Visible = True
                    Panel1_Zip.Visible = False
                    m_NomeFileEMens = FileSelezionato.Trim
                    btnContinuaEM.Visible = True
                    Elaborazione_EM(0)
                Case "EMZIP"
                    Panel1_Zip.Visible = True
                    Panel1_EM.Visible = False
                    btnContinuaEMZip.Visible = True
                    m_NomeFileEMEnsZip = FileSelezionato.Trim
                    Elaborazione_Zip(0)
            End Select
        Else
            ' A blank choice puts the two buttons back so the user can choose again.
            btnSI_DM.Visible = True
            btnNO_DM.Visible = True
        End If

    End Sub
    Private Sub btnContinuaElab_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel1_Uni.Visible = True
    End Sub
    '-----------------------------------------------------------------------------------
    ' Regione EMens
    '------------------------------------------------------------------------------------
    Private Sub Elaborazione_EM(ByVal idfase As String)
        ' Phase 0 runs the EMens pre-check, and phase 1 transforms and validates the file. The
        ' Catch paints the failure state of the running phase and then calls ShowDialog.
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase

                Case 0
                    DisplayFase_EM(0, 0)
                    If CartelleOK_EM() = True Then
                        DisplayFase_EM(0, 1)
                    Else
                        DisplayFase_EM(0, 2)
                    End If
                    Cursor.Current = Cursors.Default
                Case 1
                    DisplayFase_EM(1, 0)
                    If SchemaOK() = True Then
                        Cursor.Current = Cursors.Default
                        DisplayFase_EM(1, 1)
                    Else
                        Cursor.Current = Cursors.Default
                        DisplayFase_EM(1, 2)
                    End If

            End Select

        Catch ex As Exception
            m_bDaErrore = True
            Select Case idfase
                Case 0
                    DisplayFase_EM(0, 2)
                Case 1
                    DisplayFase_EM(1, 2)
                ' DisplayFase_EM has no phase 2 branch, so this only repaints the form.
                Case 2
                    DisplayFase_EM(2, 2)
            End Select
            Cursor.Current = Cursors.Default
            ' Any exception from ShowDialog here is discarded, so the failure state painted above
            ' remains the visible outcome.
            Try
                ShowDialog()
            Catch exErr As Exception

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Checks, in order, Temp, EMens_Val, the EMens file and Controlli\XSD\EMens.xsd under the
    ''' application folder. The first missing item sets m_Msg_EM. When all exist, it clears the old
    ''' log and derives the output names, deleting any old copies.
    ''' </summary>
    Private Function CartelleOK_EM() As Boolean
        Dim ll As Integer
        Dim FileExist As Boolean
        Dim FileSource As String
        Dim FileTarget As String
        Dim s As String
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Diagnostica As String = ""
        Dim NomePathFileLog As String
        Dim CartellaValida As Boolean
        Dim FileName As String
        Try
            m_DirTemp_EM = IO.Path.Combine(DirExeCorrente, "Temp")
            m_DirValidati = IO.Path.Combine(DirExeCorrente, "EMens_Val")
            FileExist = IO.Directory.Exists(m_DirTemp_EM)
            If FileExist = True Then
                FileExist = IO.Directory.Exists(m_DirValidati)
            Else
                Diagnostica = "Cartelle di lavoro non trovate"
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "Cartelle di lavoro non trovate"
                End If
            Else
                FileExist = IO.File.Exists(m_NomeFileEMens)
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomeFileEMens & " non trovato"
                End If
            Else
                m_NomefileXSD_Local = IO.Path.Combine(DirExeCorrente, "Controlli\XSD\EMens.xsd")
                FileExist = IO.File.Exists(m_NomefileXSD_Local)
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomefileXSD_Local & " non trovato"
                End If
            Else

                'cancella vecchio file di Log se esiste
                m_NomeFileLog = m_DirTemp_EM & "\LogVal.xml"
                If IO.File.Exists(m_NomeFileLog) Then IO.File.Delete(m_NomeFileLog)
                '----------------------------------

                FileName = IO.Path.GetFileNameWithoutExtension(m_NomeFileEMens)
                s = FileName
                s += "_EMensOK.xml"
                ' For D:\x\Feb.xml this is <app>\EMens_Val\Feb_EMensOK.xml. Deleting it matters
                ' because CartelleOK_Uni accepts any existing file at this path, so a stale copy
                ' would otherwise let a failed check still reach unification.
                m_NomeFileEMensOK = IO.Path.Combine(m_DirValidati, s)
                If IO.File.Exists(m_NomeFileEMensOK) Then IO.File.Delete(m_NomeFileEMensOK)

                s = FileName
                s += "_EMensTCTL.xml"
                ' Same example: <app>\Temp\Feb_EMensTCTL.xml, removed so ImpostaTCTL_EM starts
                ' from a fresh file.
                m_NomeFileTCTL = IO.Path.Combine(m_DirTemp_EM, s)
                If IO.File.Exists(m_NomeFileTCTL) Then IO.File.Delete(m_NomeFileTCTL)
            End If

            m_Msg_EM = Diagnostica
            CartelleOK_EM = FileExist


        Catch ex As Exception
            ' Marks a pre-check failure for the exit button and re-raises with the method name in
            ' Err.Source.
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            FileExist = False
            m_Msg_EM = Err.Description
            Err.Raise(Err.Number, "CartelleOK_EM-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Paints the EMens panels for phase 0 (pre-check) or phase 1 (schema check), each with states
    ''' 0 running, 1 success and 2 failure, then repaints at once.
    ''' </summary>
    Private Function DisplayFase_EM(ByVal IdFase As Integer, ByVal Stato As Int16) As Boolean
        Dim ftBold As Font

        Select Case IdFase
            Case 0  'cartelle
                Select Case Stato
                    Case 0  'Inizio a fare qualche cosa
                        pnlFile_EM.Visible = False
                        pnlXSD_EM.Visible = False
                        pnlFineElab_EM.Visible = False

                    Case 1  'fase completata con successo
                        lbl_F_EM.ForeColor = Color.Green
                        ftBold = New Font(lbl_F_EM.Font, FontStyle.Bold)
                        lbl_F_EM.Font = ftBold
                        lbl_F_EM.Text = lbl_F_EM.Text & " " & IO.Path.GetFileName(m_NomeFileEMens)
                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = False
                        pnlFineElab_EM.Visible = False

                    Case 2  'fase completata con insuccesso
                        lbl_F_EM.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_EM.Font, FontStyle.Bold)
                        lbl_F_EM.Font = ftBold
                        lbl_F_EM.Text = lbl_F_EM.Text & " " & IO.Path.GetFileName(m_NomeFileEMens)
                        lblMsg_EM.ForeColor = Color.Red
                        If m_Msg_EM = "" Then
                            lblMsg_EM.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_EM.Text = m_Msg_EM
                        End If
                        pnlFineElab_EM.Visible = True
                        Cursor.Current = Cursors.Default
                        btnContinuaElab_EM.Visible = False
                End Select

            Case 1  'Verifica XML Schema
                Select Case Stato
                    Case 0 'in corso
                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = True
                        pnlFineElab_EM.Visible = False
                        lbl_D_EM.Text = "Importazione e validazione del file in corso......"
                    Case 1 'schema OK
                        lbl_D_EM.Text = "Importazione e validazione completate con successo"
                        lbl_D_EM.ForeColor = Color.Green
                        ftBold = New Font(lbl_D_EM.Font, FontStyle.Bold)
                        lbl_D_EM.Font = ftBold
                        pnlFile_EM.Visible = True
                        pnlXSD_EM.Visible = True
                        ' Only a passed schema check offers Crea UniEMens. The failure branch
                        ' hides it and shows Esito instead, so the log can be read.
                        btnContinuaElab_EM.Visible = True
                    Case 2 'schema NOK
                        pnlFile_EM.Visible = True
                        Cursor.Current = Cursors.Default
                        pnlXSD_EM.Visible = True
                        lbl_D_EM.Text = "Importazione e validazione  del file " & IO.Path.GetFileName(m_NomeFileEMens) & " non riuscita"
                        lbl_D_EM.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_EM.Font, FontStyle.Bold)
                        lbl_D_EM.Font = ftBold
                        lblMsg_EM.ForeColor = Color.Red
                        If m_Msg_EM = "" Then
                            lblMsg_EM.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_EM.Text = m_Msg_EM
                        End If
                        ' Esito opens LogVal.xml, where the validator wrote its findings.
                        btnEsito_EM.Visible = True
                        pnlFineElab_EM.Visible = True
                        btnContinuaElab_EM.Visible = False
                End Select
        End Select
        Me.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Runs the TCTL transform first. It validates the transform's output if that succeeded,
    ''' otherwise the EMens file as given, and writes the validator's log to LogVal.xml. The result
    ''' is what Validate returns; an exception shows a message box and gives False. On success, the
    ''' file that passed is copied to the validated path that unification reads.
    ''' </summary>
    Private Function SchemaOK() As Boolean
        Dim FileDaChecK As String
        Dim LogWriter As Xml.XmlWriter = Nothing

        SchemaOK = False

        m_bDaErrore = False

        ' DisplayFase_EM has no phase 2 branch, so this call only repaints before the transform
        ' starts.
        DisplayFase_EM(2, 0)
        ' The transform result is held here only to choose the file to check; Validate's result
        ' overwrites it below.
        SchemaOK = ImpostaTCTL_EM()
        If SchemaOK Then
            FileDaChecK = m_NomeFileTCTL
        Else
            FileDaChecK = m_NomeFileEMens
        End If
        Try

            LogWriter = New Xml.XmlTextWriter(m_NomeFileLog, System.Text.Encoding.UTF8)

            ' The validator is built from the schema path that CartelleOK_EM set, so that
            ' pre-check must have passed.
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            If Not IsNothing(m_VV) Then
                SchemaOK = m_VV.Validate(FileDaChecK, LogWriter)
                If SchemaOK = False Then
                    LogWriter.Close()
                    LogWriter = Nothing
                    SchemaOK = False
                Else
                    SchemaOK = True
                End If
            End If
        Catch EX As Exception
            MsgBox("SchemaOK: Err.Number: " & Err.Number & _
                " Err.Description: " & Err.Description & _
                " Err.Source : " & Err.Source & _
                " Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
            m_bDaErrore = True
            SchemaOK = False
        Finally
            If IsNothing(m_VV) = False Then m_VV.Dispose()
            If LogWriter IsNot Nothing Then LogWriter.Close()
        End Try
        Me.Refresh()
        ' Overwriting is allowed. After a successful transform, the copied file is the TCTL output
        ' rather than the original EMens file.
        If SchemaOK Then IO.File.Copy(FileDaChecK, m_NomeFileEMensOK, True)
    End Function
    ''' <summary>
    ''' Applies Controlli\XSLT\EMENS_TCTL.xslt to the EMens file and writes a tab-indented UTF-8
    ''' result, with an XML declaration, to m_NomeFileTCTL. Returns True only when TransformXML
    ''' reports success. Any exception is cleared and gives False, so SchemaOK falls back to
    ''' checking the original file.
    ''' </summary>
    Private Function ImpostaTCTL_EM() As Boolean
        Dim FileXSLT As String
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        Dim wrtTCTL As Xml.XmlWriter = Nothing
        FileXSLT = IO.Path.Combine(DirExeCorrente, "Controlli\XSLT\EMENS_TCTL.xslt")
        Try
            Dim WS As Xml.XmlWriterSettings = New Xml.XmlWriterSettings
            WS.Indent = True
            WS.IndentChars = (ChrW(9))
            WS.OmitXmlDeclaration = False
            WS.Encoding = System.Text.Encoding.UTF8
            wrtTCTL = Xml.XmlWriter.Create(m_NomeFileTCTL, WS)
            m_TR = New Validatore.New2005.Transform(FileXSLT)
            If Not IsNothing(m_TR) Then
                If m_TR.TransformXML(m_NomeFileEMens, wrtTCTL, Nothing) = True Then
                    ImpostaTCTL_EM = True
                    ' Closing the writer flushes the output before SchemaOK reads the file.
                    wrtTCTL.Close()
                    wrtTCTL = Nothing
                Else
                    ImpostaTCTL_EM = False
                End If
            End If

        Catch ex As Exception
            Err.Clear()
            ImpostaTCTL_EM = False
        Finally
            If IsNothing(m_TR) = False Then m_TR.Dispose()
            If wrtTCTL IsNot Nothing Then wrtTCTL.Close()
        End Try
        Me.Refresh()
    End Function

    ''' <summary>
    ''' Continue button on the DM10 file panel. It hides itself so the conversion cannot be started
    ''' twice, then runs conversion phase 1. An error escaping Elaborazione_DM is shown in the DM10
    ''' message panel.
    ''' </summary>
    Private Sub btnOK_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK_EM.Click
        Try
            btnOK_EM.Visible = False
            Elaborazione_DM(1)
        Catch ex As Exception
            lblMsg_DM.Text = Err.Description
            pnlFineElab_DM.Visible = True
        End Try
    End Sub

    '------------------------------------------------------------------
    ' Regione EMensZip
    '------------------------------------------------------------------
    Private Function DisplayFase_Zip(ByVal IdFase As Integer, ByVal Stato As Int16) As Boolean
        ' Paints the archive panels for phase 0 (pre-check), 1 (unpacking, shown as normalization)
        ' or 2 (schema check), each with states 0 running, 1 success and 2 failure, then repaints
        ' at once.
        Dim ftBold As Font

        Select Case IdFase
            Case 0  'cartelle
                Select Case Stato
                    Case 0  'Inizio a fare qualche cosa
                        pnlFile_Zip.Visible = False
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False

                    Case 1  'fase completata con successo
                        lbl_F_Zip.ForeColor = Color.Green
                        ftBold = New Font(lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_F_Zip.Font = ftBold
                        lbl_F_Zip.Text = lbl_F_Zip.Text & " " & IO.Path.GetFileName(m_NomeFileEMEnsZip)
                        pnlFile_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False

                    Case 2  'fase completata con insuccesso
                        lbl_F_Zip.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_F_Zip.Font = ftBold
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        pnlFile_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlDecript_Zip.Visible = False
                        pnlFineElab_Zip.Visible = True
                End Select

            Case 1  'Normalizzazione
                Select Case Stato
                    Case 0 'in corso
                        lbl_T_Zip.Text = "Normalizzazione  del file in corso......."
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 1 'OK
                        lbl_T_Zip.ForeColor = Color.Green
                        ftBold = New Font(lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_T_Zip.Font = ftBold
                        lbl_T_Zip.Text = "Normalizzazione effettuata con successo"
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = False
                        pnlFineElab_Zip.Visible = False
                    Case 2 'NOK
                        lbl_T_Zip.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_T_Zip.Font = ftBold
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlFineElab_Zip.Visible = True
                End Select

            Case 2  'Verifica XML Schema
                Select Case Stato
                    Case 0 'in corso
                        lbl_D_Zip.Text = "Importazione e validazione del file in corso......"
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        pnlFineElab_Zip.Visible = False
                    Case 1 'schema OK
                        lbl_D_Zip.Text = "Importazione e validazione del file completata con successo"
                        lbl_D_Zip.ForeColor = Color.Green
                        ftBold = New Font(lbl_D_Zip.Font, FontStyle.Bold)
                        lbl_D_Zip.Font = ftBold
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        ' Crea uniEMens appears only when the pre-check derived a validated file
                        ' name.
                        If m_NomeFileEMensOK <> "" Then btnContinuaElab_Zip.Visible = True
                    Case 2 'schema NOK
                        pnlFile_Zip.Visible = True
                        pnlDecript_Zip.Visible = True
                        pnlXSD_Zip.Visible = True
                        ' The failure text names the archive, not the extracted XML.
                        lbl_D_Zip.Text = "Importazione e validazione  del file " & IO.Path.GetFileName(m_NomeFileEMEnsZip) & " non riuscita"
                        lbl_D_Zip.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_Zip.Font, FontStyle.Bold)
                        lbl_D_Zip.Font = ftBold
                        lblMsg_Zip.ForeColor = Color.Red
                        If m_Msg_Zip = "" Then
                            lblMsg_Zip.Text = "Elaborazione terminata per presenza errori "
                        Else
                            lblMsg_Zip.Text = m_Msg_Zip
                        End If
                        btnEsito_Zip.Visible = True
                        pnlFineElab_Zip.Visible = True
                End Select
        End Select
        Me.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Same steps as SchemaOK for the archive flow. Here m_NomeFileEMens is the extracted XML set
    ''' by FileDecriptato, so the unpack step must run first. Example: C:\in\Apr.zip gives
    ''' Temp\Apr.xml as the input, Temp\Apr_EMensTCTL.xml as the transform output and
    ''' EMens_Val\Apr_EMensOK.xml as the validated copy.
    ''' </summary>
    Private Function SchemaOK_Zip() As Boolean
        Dim FileDaChecK As String
        Dim LogWriter As Xml.XmlWriter = Nothing

        SchemaOK_Zip = False

        m_bDaErrore = False

        DisplayFase_Zip(2, 0)
        SchemaOK_Zip = ImpostaTCTL_Zip()
        If SchemaOK_Zip Then
            FileDaChecK = m_NomeFileTCTL_Zip
        Else
            FileDaChecK = m_NomeFileEMens
        End If
        Try

            LogWriter = New Xml.XmlTextWriter(m_NomeFileLog, System.Text.Encoding.UTF8)
            ' Uses the schema path that CartelleOK_Zip set.
            m_VV = New Validatore.New2005.Validatore(m_NomefileXSD_Local)
            If Not IsNothing(m_VV) Then
                SchemaOK_Zip = m_VV.Validate(FileDaChecK, LogWriter)
                If SchemaOK_Zip = False Then
                    LogWriter.Close()
                    LogWriter = Nothing
                    SchemaOK_Zip = False
                Else
                    SchemaOK_Zip = True
                End If
            End If
        Catch EX As Exception
            MsgBox("SchemaOK_Zip: Err.Number: " & Err.Number & _
                " Err.Description: " & Err.Description & _
                " Err.Source : " & Err.Source & _
                " Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
            m_bDaErrore = True
            SchemaOK_Zip = False
        Finally
            If IsNothing(m_VV) = False Then m_VV.Dispose()
            If LogWriter IsNot Nothing Then LogWriter.Close()
        End Try
        Me.Refresh()
        ' On success, overwrites the validated copy with whichever file passed, either the TCTL
        ' output or the extracted XML.
        If SchemaOK_Zip Then IO.File.Copy(FileDaChecK, m_NomeFileEMensOK, True)
    End Function

    ''' <summary>
    ''' Same transform as ImpostaTCTL_EM, but it reads the extracted XML and writes
    ''' m_NomeFileTCTL_Zip. Any failure gives False, and SchemaOK_Zip then checks the extracted XML
    ''' directly.
    ''' </summary>
    Private Function ImpostaTCTL_Zip() As Boolean
        Dim FileXSLT As String
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        Dim wrtTCTL As Xml.XmlWriter = Nothing
        FileXSLT = IO.Path.Combine(DirExeCorrente, "Controlli\XSLT\EMENS_TCTL.xslt")
        Try
            Dim WS As Xml.XmlWriterSettings = New Xml.XmlWriterSettings
            WS.Indent = True
            WS.IndentChars = (ChrW(9))
            WS.OmitXmlDeclaration = False
            WS.Encoding = System.Text.Encoding.UTF8
            wrtTCTL = Xml.XmlWriter.Create(m_NomeFileTCTL_Zip, WS)
            m_TR = New Validatore.New2005.Transform(FileXSLT)
            If Not IsNothing(m_TR) Then
                If m_TR.TransformXML(m_NomeFileEMens, wrtTCTL, Nothing) = True Then
                    ImpostaTCTL_Zip = True
                    ' Closing flushes the output before SchemaOK_Zip reads it.
                    wrtTCTL.Close()
                    wrtTCTL = Nothing
                Else
                    ImpostaTCTL_Zip = False
                End If
            End If

        Catch ex As Exception
            Err.Clear()
            ImpostaTCTL_Zip = False
        Finally
            If IsNothing(m_TR) = False Then m_TR.Dispose()
            If wrtTCTL IsNot Nothing Then wrtTCTL.Close()
        End Try
        Me.Refresh()
    End Function


    ''' <summary>
    ''' Unpacks the archive into Temp and prepares the XML for the schema check. The result stays
    ''' False, the function's default, when any step returns False or throws; exceptions also show a
    ''' message box.
    ''' </summary>
    Private Function FileDecriptato() As Boolean
        Dim ff As New Security
        Dim b As Boolean = False
        Dim DirExeCorrente As String
        Dim WorkDir As String
        Dim s As String
        Dim filename As String

        WorkDir = IO.Path.GetDirectoryName(m_NomeFileEMEnsZip)
        DirExeCorrente = AppDomain.CurrentDomain.BaseDirectory

        Dim m_DirTemp_WithZip As String = IO.Path.Combine(DirExeCorrente, "Temp")
        Try
            ' The extracted XML is expected at Temp\<archive base name>.xml. m_NomeFileEMens
            ' switches to that path before any call, so later steps read the extracted copy.
            m_NomeFileEMens = IO.Path.Combine(m_DirTemp_WithZip, IO.Path.GetFileNameWithoutExtension(m_NomeFileEMEnsZip) & ".xml")

            ' The archive is unpacked only when EMensCertificato returns True; otherwise b stays
            ' False and nothing is written.
            b = ff.EMensCertificato(m_NomeFileEMEnsZip)
            If b = True Then
                'scompatta il file EMens
                b = ff.EMensXMLData(m_NomeFileEMEnsZip, m_DirTemp_WithZip)
            End If
            If b = True Then
                Dim xDom As Xml.XmlDocument = New Xml.XmlDocument
                ' With no resolver, loading does not fetch external DTDs or entities that the file
                ' references.
                xDom.XmlResolver = Nothing
                xDom.Load(m_NomeFileEMens)
                ' The XPath matches only a root named DenunceRetributiveMensili with no namespace.
                ' If there is no match, xNode is Nothing and the next line throws into the Catch.
                Dim xNode As Xml.XmlNode = xDom.SelectSingleNode("/DenunceRetributiveMensili")
                ' All attributes on the root are removed, and the file is overwritten in place
                ' before the transform and schema check read it.
                xNode.Attributes.RemoveAll()
                xDom.Save(m_NomeFileEMens)
            End If
            ' The only place the result is set, and it is reached only if loading and saving did
            ' not throw.
            FileDecriptato = b
        Catch ex As Exception
            b = False
            MsgBox("FileDecriptato: Err.Number: " & Err.Number & _
                " Err.Description: " & Err.Description & _
                " Err.Source : " & Err.Source & _
                " Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)

        Finally
        End Try
    End Function

    ''' <summary>
    ''' Phase 0 runs the archive pre-check, phase 1 unpacks, and phase 2 checks the schema. The
    ''' Catch paints the failure state of whichever phase was running.
    ''' </summary>
    Private Sub Elaborazione_Zip(ByVal idfase As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase

                Case 0
                    DisplayFase_Zip(0, 0)
                    If CartelleOK_Zip() = True Then
                        DisplayFase_Zip(0, 1)
                    Else
                        DisplayFase_Zip(0, 2)
                    End If
                    Cursor.Current = Cursors.Default
                Case 1  'decriptazione
                    DisplayFase_Zip(1, 0)
                    If FileDecriptato() Then
                        Cursor.Current = Cursors.Default
                        DisplayFase_Zip(1, 1)
                        ' A successful unpack goes straight on to the schema check, so one
                        ' Continua click runs both steps.
                        Elaborazione_Zip(2)
                    Else
                        Cursor.Current = Cursors.Default
                        DisplayFase_Zip(1, 2)
                    End If
                Case 2
                    DisplayFase_Zip(2, 0)
                    If SchemaOK_Zip() = True Then
                        Cursor.Current = Cursors.Default
                        DisplayFase_Zip(2, 1)
                    Else
                        Cursor.Current = Cursors.Default
                        DisplayFase_Zip(2, 2)
                    End If

            End Select

        Catch ex As Exception
            m_bDaErrore = True
            Select Case idfase
                Case 0
                    DisplayFase_Zip(0, 2)
                Case 1  'decriptazione
                    DisplayFase_Zip(1, 2)
                Case 2
                    DisplayFase_Zip(2, 2)
            End Select
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Same checks and order as CartelleOK_EM, applied to the archive path and its own message
    ''' field. Unlike the plain flow, it leaves existing output files in place; SchemaOK_Zip
    ''' overwrites the validated copy on success.
    ''' </summary>
    Private Function CartelleOK_Zip() As Boolean
        Dim ll As Integer
        Dim FileExist As Boolean
        Dim FileSource As String
        Dim FileTarget As String
        Dim s As String
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Diagnostica As String = ""
        Dim NomePathFileLog As String
        Dim CartellaValida As Boolean
        Dim FileName As String
        Dim m_NomeFileOK As String
        Try
            m_DirTemp_Zip = IO.Path.Combine(DirExeCorrente, "Temp")
            m_DirValidati_Zip = IO.Path.Combine(DirExeCorrente, "EMens_Val")
            FileExist = IO.Directory.Exists(m_DirTemp_Zip)
            If FileExist = True Then
                FileExist = IO.Directory.Exists(m_DirValidati_Zip)
            Else
                Diagnostica = "Cartelle di lavoro non trovate"
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "Cartelle di lavoro non trovate"
                End If
            Else
                FileExist = IO.File.Exists(m_NomeFileEMEnsZip)
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomeFileEMEnsZip & " non trovato"
                End If
            Else
                m_NomefileXSD_Local = IO.Path.Combine(DirExeCorrente, "Controlli\XSD\EMens.xsd")
                FileExist = IO.File.Exists(m_NomefileXSD_Local)
            End If
            If FileExist = False Then
                If Diagnostica = "" Then
                    Diagnostica = "File: " & m_NomefileXSD_Local & " non trovato"
                End If
            Else

                'cancella vecchio file di Log se esiste
                m_NomeFileLog = m_DirTemp_Zip & "\LogVal.xml"
                If IO.File.Exists(m_NomeFileLog) Then IO.File.Delete(m_NomeFileLog)
                '----------------------------------
                FileName = IO.Path.GetFileNameWithoutExtension(m_NomeFileEMEnsZip)
                s = FileName
                s += "_EMensOK.xml"
                ' For C:\in\Apr.zip this is <app>\EMens_Val\Apr_EMensOK.xml, and the TCTL output
                ' below is <app>\Temp\Apr_EMensTCTL.xml.
                m_NomeFileEMensOK = IO.Path.Combine(m_DirValidati_Zip, s)

                s = FileName
                s += "_EMensTCTL.xml"
                m_NomeFileTCTL_Zip = IO.Path.Combine(m_DirTemp_Zip, s)
            End If

            m_Msg_Zip = Diagnostica
            CartelleOK_Zip = FileExist


        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            FileExist = False
            m_Msg_Zip = Err.Description
            ' Marks a pre-check failure for the exit button and re-raises with the method name in
            ' Err.Source.
            Err.Raise(Err.Number, "CartelleOK_Zip-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Starts unification after the archive was validated. The unification panel keeps its designed
    ''' position below the archive panel.
    ''' </summary>
    Private Sub btnContinuaElab_Zip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_Zip.Click
        btnContinuaElab_Zip.Visible = False
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Paints the unification panels for phase 0 (input check) or phase 1 (generation), each with
    ''' states 0 running, 1 success and 2 failure, then repaints at once.
    ''' </summary>
    Private Function DisplayFase_Uni(ByVal IdFase As Integer, ByVal Stato As Int16) As Boolean
        Dim ftBold As Font
        Select Case IdFase
            Case 0  'cartelle 
                Select Case Stato
                    Case 0  'Inizio a fare qualche cosa
                        ' Appends the input names to the labels, or replaces the label text with a
                        ' note that none was given, so the user sees which sources will be merged.
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.Text = lbl_F_Uni.Text & " " & IO.Path.GetFileName(m_NomeFileDM10_XML)
                        Else
                            lbl_F_Uni.Text = "File DM10 elaborato: " & " non  è stato indicato nessun file"
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.Text = lbl_F1_Uni.Text & " " & IO.Path.GetFileName(m_NomeFileEMensOK)
                        Else
                            lbl_F1_Uni.Text = "File EMens elaborato: " & " non  è stato indicato nessun file"
                        End If
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False
                    Case 1  'fase completata con successo
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = Color.Green
                            ftBold = New Font(lbl_F_Uni.Font, FontStyle.Bold)
                            lbl_F_Uni.Font = ftBold
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = Color.Green
                            ftBold = New Font(lbl_F1_Uni.Font, FontStyle.Bold)
                            lbl_F1_Uni.Font = ftBold
                        End If

                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = False
                        pnlFineElab_Uni.Visible = False
                    Case 2
                        If m_NomeFileDM10_XML <> "" Then
                            lbl_F_Uni.ForeColor = Color.Red
                            ftBold = New Font(lbl_F_Uni.Font, FontStyle.Bold)
                            lbl_F_Uni.Font = ftBold
                        End If
                        If m_NomeFileEMensOK <> "" Then
                            lbl_F1_Uni.ForeColor = Color.Red
                            ftBold = New Font(lbl_F1_Uni.Font, FontStyle.Bold)
                            lbl_F1_Uni.Font = ftBold
                        End If
                        lblMsg_Uni.ForeColor = Color.Red
                        If m_Msg_Uni <> "" Then
                            lblMsg_Uni.Text = m_Msg_Uni
                        Else
                            lblMsg_Uni.Text = "Elaborazione terminata per presenza errori (file non trovati) "
                        End If

                        pnlFineElab_Uni.Visible = True
                End Select
            Case 1  'Generazione UniEMens
                ' Continua is hidden in every generation state and shown again only on success
                ' with an output path.
                btnContinuaElab_Uni.Visible = False
                Select Case Stato
                    Case 0 'in corso
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Generazione UniEMens in corso......"
                    Case 1 'OK
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        pnlFineElab_Uni.Visible = False
                        lbl_D_Uni.Text = "Generazione UniEMens completata con successo"
                        lbl_D_Uni.ForeColor = Color.Green
                        ftBold = New Font(lbl_D_Uni.Font, FontStyle.Bold)
                        lbl_D_Uni.Font = ftBold
                        lblMsg_Uni.ForeColor = Color.Green
                        lblMsg_Uni.Text = "Il file UNIEMENS " & " è  stato creato"
                        ' For <app>\UNIEMens_Unif\UNiEMens.xml, this reports the folder
                        ' <app>\UNIEMens_Unif and the name UNiEMens.xml.
                        lblMsg_Uni.Text &= " nella cartella: " & IO.Path.GetDirectoryName(m_NomeFileUNIEMENS)
                        lblMsg_Uni.Text &= " con il nome: " & IO.Path.GetFileName(m_NomeFileUNIEMENS)

                        If m_NomeFileUNIEMENS <> "" Then
                            btnContinuaElab_Uni.Visible = True
                        End If

                    Case 2 'NOK
                        pnlFile_Uni.Visible = True
                        lpnlUnif_Uni.Visible = True
                        lbl_D_Uni.Text = "Generazione UniEMens non riuscita"
                        lbl_D_Uni.ForeColor = Color.Red
                        ftBold = New Font(lbl_F_Uni.Font, FontStyle.Bold)
                        lbl_D_Uni.Font = ftBold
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
        Return True
    End Function
    ''' <summary>
    ''' Phase 0 checks the inputs and the output folder, and phase 1 generates the unified file. The
    ''' Catch stores the exception description in m_Msg_Uni and paints the running phase's failure
    ''' state.
    ''' </summary>
    Private Sub Elaborazione_Uni(ByVal idfase As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case idfase

                Case 0
                    DisplayFase_Uni(0, 0)
                    If CartelleOK_Uni() = True Then
                        DisplayFase_Uni(0, 1)
                        ' A passed input check runs generation at once, so no extra click is
                        ' needed.
                        Elaborazione_Uni(1)
                    Else
                        DisplayFase_Uni(0, 2)
                    End If
                Case 1
                    DisplayFase_Uni(1, 0)
                    If UnisciFile_Uni() = True Then
                        DisplayFase_Uni(1, 1)
                    Else
                        DisplayFase_Uni(1, 2)
                    End If
            End Select
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            m_bDaErrore = True
            m_Msg_Uni = Err.Description
            Select Case idfase
                Case 0
                    DisplayFase_Uni(0, 2)
                Case 1
                    DisplayFase_Uni(1, 2)
            End Select
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes when at least one of the DM10 XML and the validated EMens copy exists and the
    ''' UNIEMens_Unif output folder exists. Missing-file messages are concatenated and then dropped
    ''' once either file is found. Example: DM10 XML present and no EMens validated gives FileExist
    ''' True from the first test, so the result depends on the folder alone.
    ''' </summary>
    Private Function CartelleOK_Uni() As Boolean
        Dim ll As Integer
        Dim FileExist As Boolean
        Dim FileOk As Boolean
        Dim m_DirValidati_Uni As String
        Dim Diagnostica As String = ""
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory

        FileExist = False
        Try

            If System.IO.File.Exists(m_NomeFileDM10_XML) = True Then
                FileExist = True
            Else
                Diagnostica = "File: " & m_NomeFileDM10_XML & " non trovato"
            End If
            If System.IO.File.Exists(m_NomeFileEMensOK) = True Then
                FileExist = True

            Else
                Diagnostica = Diagnostica & "File: " & m_NomeFileEMensOK & " non trovato"
            End If
            FileOk = FileExist

            If FileOk = True Then
                Diagnostica = ""
                m_DirValidati_Uni = IO.Path.Combine(DirExeCorrente, "UNIEMens_Unif")
                FileOk = IO.Directory.Exists(m_DirValidati_Uni)
                ' Diagnostica was just cleared, so the folder message is set whenever the folder
                ' is missing.
                If FileOk = False And Diagnostica = "" Then
                    Diagnostica = "Cartelle di lavoro non trovata"
                End If
            End If

            m_Msg_Uni = Diagnostica
            CartelleOK_Uni = FileOk


        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True
            FileOk = False
            m_Msg_Uni = Err.Description
            Err.Raise(Err.Number, "CartelleOK_Uni-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Merges the DM10 XML and the validated EMens copy into the fixed output file with
    ''' Controlli\XSLT\DM_EM_UniEMens.xslt, returning GeneraUniemens's result. Either input may be
    ''' absent when only one source was prepared. Exceptions are re-raised with a prefix on
    ''' Err.Source and reach Elaborazione_Uni's Catch.
    ''' </summary>
    Private Function UnisciFile_Uni() As Boolean
        Dim b As Boolean
        Dim DirExeCorrente As String = AppDomain.CurrentDomain.BaseDirectory
        ' Built by concatenation rather than Path.Combine, so it relies on BaseDirectory ending
        ' with a path separator.
        m_NomeFileUNIEMENS = DirExeCorrente & "UNIEMens_Unif\UNiEMens.xml"
        Dim FileXSLT As String = IO.Path.Combine(DirExeCorrente, "Controlli\XSLT\DM_EM_UniEMens.xslt")

        Try
            m_Msg_Uni = ""
            b = True
            If b Then
                m_Uni = New IXSAREN.bsFusioneFile
                With m_Uni
                    b = .GeneraUniemens(m_NomeFileUNIEMENS, m_NomeFileDM10_XML, m_NomeFileEMensOK, FileXSLT)
                End With
            End If
        Catch ex As Exception
            b = False
            Err.Raise(Err.Number, "Elabora-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
        Return b
    End Function

    ''' <summary>
    ''' Starts unification after a plain EMens file passed its schema check; the button hides itself
    ''' so it cannot be pressed twice.
    ''' </summary>
    Private Sub btnContinuaElab_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_EM.Click
        btnContinuaElab_EM.Visible = False
        Panel1_Uni.Visible = True
        Elaborazione_Uni(0)
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Hands the unified file and the base names of both inputs to the summary window, then
    ''' disposes it and this form, which ends the modal dialog opened by Display.
    ''' </summary>
    Private Sub btnContinuaElab_Uni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaElab_Uni.Click
        Dim NomeFileDM10 As String = ""
        Dim NomeFileEMens As String = ""
        Dim DatiRiass As DatiRiassuntivi = New DatiRiassuntivi
        Try
            ' Prefers the plain EMens name. In the archive flow FileDecriptato has already
            ' replaced it with Temp\<archive name>.xml, so either branch gives the same base name,
            ' for example Apr.
            If m_NomeFileEMens <> "" Then
                NomeFileEMens = IO.Path.GetFileNameWithoutExtension(m_NomeFileEMens)
            ElseIf m_NomeFileEMEnsZip <> "" Then
                NomeFileEMens = IO.Path.GetFileNameWithoutExtension(m_NomeFileEMEnsZip)
            End If
            If m_NomeFileDM10_FLAT <> "" Then
                NomeFileDM10 = IO.Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)
            End If
            ' This form is hidden while the summary window is open.
            Me.Visible = False
            DatiRiass.Display(m_NomeFileUNIEMENS, NomeFileDM10, NomeFileEMens)
            If DatiRiass IsNot Nothing Then DatiRiass.Dispose()
            Me.Dispose()
        Catch ex As Exception
            m_Msg_Uni = Err.Description
            ' An error reuses the phase 0 failure state to show its message in the unification
            ' panel.
            DisplayFase_Uni(0, 2)
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Hides itself and runs the transform and schema check for the plain EMens file.
    ''' </summary>
    Private Sub btnContinuaEM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaEM.Click
        btnContinuaEM.Visible = False
        Elaborazione_EM(1)
    End Sub

    ''' <summary>
    ''' Hides itself and runs the unpack step, which continues into the schema check.
    ''' </summary>
    Private Sub btnContinuaEMZip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuaEMZip.Click
        btnContinuaEMZip.Visible = False
        Elaborazione_Zip(1)
    End Sub

    ''' <summary>
    ''' Opens the log viewer on LogVal.xml from the last schema check. The title names
    ''' m_NomeFileEMens.
    ''' </summary>
    Private Sub btnEsito_EM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsito_EM.Click
        Dim LogEM As Log
        LogEM = New Log
        Cursor.Current = Cursors.WaitCursor
        LogEM.Text = "LANDERIO - UNIEMENS     Visualizzazione errori presenti nel file " & m_NomeFileEMens
        LogEM.Display(m_NomeFileLog, 1, "")
        If LogEM IsNot Nothing Then LogEM.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same viewer for the archive flow. Here m_NomeFileEMens is the extracted copy in Temp, so the
    ''' title shows that path rather than the archive.
    ''' </summary>
    Private Sub btnEsito_Zip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsito_Zip.Click
        Dim LogEM As Log
        LogEM = New Log
        Cursor.Current = Cursors.WaitCursor
        LogEM.Text = "LANDERIO - UNIEMENS     Visualizzazione errori presenti nel file " & m_NomeFileEMens
        LogEM.Display(m_NomeFileLog, 1, "")
        If LogEM IsNot Nothing Then LogEM.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
