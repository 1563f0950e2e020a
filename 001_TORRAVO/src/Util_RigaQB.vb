Imports INPSTOOLS
Imports System.Xml
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Modal editor for one RigaQB. Display fills the boxes and blocks on ShowDialog; OK runs
''' ControlliOK, which fills m_ArrayList with Errore objects. The grid then lists them and, when
''' every severity is 20 or less, offers Forza. Every way out goes through Me.Dispose, which ends
''' ShowDialog and lets Display hand m_Riga back to the caller.
''' </summary>
Public Class Util_RigaQB

    ''' <summary>
    ''' True when the dialog creates a line rather than edits one. Saving then builds a new RigaQB
    ''' instead of writing into the caller's object, and Elimina stays hidden.
    ''' </summary>
    Private m_bNuovo As Boolean
    ''' <summary>
    ''' The result handed back through Display's ByRef argument. It is left as passed on Uscita, set
    ''' to Nothing by Elimina, and filled in (or newly created) on a successful OK or Forza.
    ''' </summary>
    Private m_Riga As RigaQB
    ''' <summary>
    ''' Reference date passed to TabQB.CodUffQB, so the code's rules are the ones valid for the
    ''' return's period.
    ''' </summary>
    Private m_periodo As Date

    ''' <summary>
    ''' Errore objects found by the last ControlliOK run. It stays Nothing when no check failed and
    ''' is the grid's data source after a failed OK.
    ''' </summary>
    Private m_ArrayList As ArrayList
    ''' <summary>
    ''' Padded code and parsed numbers as they stood at the last ControlliOK run. btnContinua_Click
    ''' compares the current boxes against them to detect edits made after the errors were shown.
    ''' </summary>
    Private m_Codice As String
    Private m_NumDipendenti As Integer
    Private m_NumGiornate As Integer
    Private m_Retribuzioni As Integer
    Private m_SommaADebito As Integer
    ''' <summary>
    ''' Set by CaricadgErr: True only if no listed error has severity above 20, which decides
    ''' whether Forza is offered.
    ''' </summary>
    Private m_bForzabile As Boolean


    ''' <summary>
    ''' Returns only after the form is closed. The caller tells the outcome from Riga: Nothing after
    ''' Elimina, a new object for a saved new line, or the same object otherwise. Periodo must be a
    ''' string CDate can convert, or this throws before the form opens.
    ''' </summary>
    Public Function Display(ByRef Riga As RigaQB, ByVal Periodo As String, Optional ByVal bNuovo As Boolean = False) As Boolean

        m_Riga = Riga
        m_bNuovo = bNuovo

        m_periodo = CDate(Periodo)

        If Not bNuovo Then

            btnElimina.Visible = True

            With m_Riga

                ' Mi arriva già con la stringa maggiorata a 4 caratteri.
                txtCodice.Text = .CodiceQB
                txtNumDip.Text = .NumDip
                txtNumGg.Text = .NumGG
                txtRetribuzione.Text = .Retribuzioni
                txtSommeaDeb.Text = .SommeADebito

            End With

        Else

            '-- Caso di nuovo.
            btnElimina.Visible = False

        End If

        ' Mostro la maschera.
        Me.ShowDialog()

        ' Reached only after Dispose has closed the dialog. Copying back here is what makes the
        ' ByRef argument reflect the chosen outcome.
        Riga = m_Riga

    End Function


    Private Sub btnESC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnESC.Click
        ' Closes without touching m_Riga, so Display returns the caller's original reference and
        ' its fields unchanged.
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Controlla()

    End Sub

    ''' <summary>
    ''' Validates and, on success, saves and closes. On failure it leaves the form open with the
    ''' error panel, switching the header text and showing Forza only when CaricadgErr found every
    ''' error forceable. Forza and the panel are hidden first so a stale Forza from an earlier run
    ''' cannot be used.
    ''' </summary>
    Private Function Controlla() As Boolean

        Controlla = True

        btnContinua.Visible = False
        pnlErr.Visible = False

        Try


            If ControlliOK() Then

                If m_bNuovo Then
                    ' For a new line a fresh RigaQB is built, so the caller's passed object is
                    ' never written into.
                    m_Riga = New RigaQB
                End If

                With m_Riga

                    .CodiceQB = txtCodice.Text
                    ' Values are stored as absolute values of the numbers parsed by ControlliOK.
                    .NumDip = Math.Abs(m_NumDipendenti)
                    .NumGG = Math.Abs(m_NumGiornate)
                    .Retribuzioni = Math.Abs(m_Retribuzioni)
                    .SommeADebito = Math.Abs(m_SommaADebito)

                End With

                ' Disposing ends ShowDialog inside Display, which then copies m_Riga back.
                Me.Dispose()

            Else

                lblTestaErr.Text = "Errori bloccanti relativi alla riga Quadro B"
                pnlErr.Visible = True
                ' Must run after the panel is shown and before m_bForzabile is read, because it is
                ' what sets m_bForzabile for this run.
                CaricadgErr()
                If m_bForzabile Then
                    btnContinua.Visible = True
                    lblTestaErr.Text = "Segnalazioni e/o errori forzabili relativi alla riga Quadro B"
                End If
            End If


        Catch ex As Exception
            Controlla = False
        End Try

    End Function

    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click

        ' Nothing is the signal Display passes back for a deleted line.
        m_Riga = Nothing
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Hides any previous error or help panel, since the code is about to change and the old errors
    ''' no longer apply.
    ''' </summary>
    Private Sub btnScelta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScelta.Click

        pnlErr.Visible = False
        pnlErrHelp.Visible = False

        Dim m_frContr As New Util_ListaQB

        m_frContr.Display("")
        ' Whatever the list form exposes as CodiceQB replaces the typed code. Validation of it
        ' waits until OK.
        txtCodice.Text = m_frContr.CodiceQB

    End Sub


    ''' <summary>
    ''' Returns False as soon as any rule fails but keeps checking, so all failures land in
    ''' m_ArrayList. Each field is governed by a flag from the code's table entry: "N" means the
    ''' value must not be positive, "S" means it must not be zero, and any other flag skips the
    ''' check. Exceptions are swallowed and make the result False, leaving whatever list had been
    ''' built up to that point.
    ''' </summary>
    Private Function ControlliOK() As Boolean

        Dim err As Boolean
        Dim errore1 As Errore
        Dim errore2 As Errore
        Dim errore3 As Errore
        Dim errore4 As Errore
        Dim errore5 As Errore
        Dim errore6 As Errore
        Dim errore7 As Errore
        Dim errore8 As Errore

        ControlliOK = True

        Try

            ' Reset first so a box that fails MyIsNumeric counts as 0 rather than keeping the
            ' previous run's value.
            m_NumDipendenti = 0
            m_NumGiornate = 0
            m_Retribuzioni = 0
            m_SommaADebito = 0
            m_Codice = ""

            Dim tmp As String = txtCodice.Text.Trim
            Dim mStr As String

            ' Codes shorter than 4 characters are padded to 4. Two digits get a "**" prefix ("12"
            ' becomes "**12"); other lengths are right-filled with zeros ("AB" becomes "AB00",
            ' "ABC" becomes "ABC0", "X" becomes "X000", empty becomes "0000"). The numeric test
            ' must precede the plain length-2 branch, or digits would be zero-filled too.
            If Len(tmp) < 4 Then

                If Len(tmp) = 2 And IsNumeric(tmp) Then
                    mStr = "**" & tmp
                ElseIf Len(tmp) = 3 Then
                    mStr = tmp & "0"
                ElseIf Len(tmp) = 2 Then
                    mStr = tmp & "00"
                ElseIf Len(tmp) = 1 Then
                    mStr = tmp & "000"
                Else
                    mStr = tmp & "0000"
                End If

            Else
                mStr = tmp
            End If

            txtCodice.Text = mStr

            m_Codice = mStr.ToUpper

            '-- Controllo (non bloccante) del numero di occorrenze
            If Not m_ArrayList Is Nothing Then
                m_ArrayList.Clear()
                m_ArrayList = Nothing
            End If

            txtNumDip.Text = txtNumDip.Text.Trim
            If MyIsNumeric(txtNumDip.Text) Then
                ' CInt rounds and throws on values beyond Integer range, so MaxLength 12 on the
                ' amount boxes does not by itself keep values in range.
                m_NumDipendenti = Math.Abs(CInt(txtNumDip.Text))
            End If

            txtNumGg.Text = txtNumGg.Text.Trim
            If MyIsNumeric(txtNumGg.Text) Then
                m_NumGiornate = Math.Abs(CInt(txtNumGg.Text))
            End If

            txtRetribuzione.Text = txtRetribuzione.Text.Trim
            If MyIsNumeric(txtRetribuzione.Text) Then
                m_Retribuzioni = Math.Abs(CInt(txtRetribuzione.Text))
            End If

            txtSommeaDeb.Text = txtSommeaDeb.Text.Trim
            If MyIsNumeric(txtSommeaDeb.Text) Then
                m_SommaADebito = Math.Abs(CInt(txtSommeaDeb.Text))
            End If

            Dim m_Tab As New INPSTOOLS.TabQB
            Dim m_cod As INPSTOOLS.CodUffQB

            txtCodice.Text = txtCodice.Text.Trim.ToUpper

            ' Looks the code up as valid on m_periodo with the far-future end date as the upper
            ' bound. Nothing means no usable entry and leads to error 14.
            m_cod = m_Tab.CodUffQB(txtCodice.Text, m_periodo, #12/31/9999#)

            If Not m_cod Is Nothing Then

                With m_cod

                    Dim app As String
                    Dim campo As String


                    app = .NumGiornate
                    campo = "m_NumDipendenti"

                    ' With flag "N", error 4 is raised for any positive count. With "S", error 5
                    ' is raised when the count is zero or unparsable.
                    If .NumDipendenti = "N" Then

                        If m_NumDipendenti > 0 Then
                            ControlliOK = False
                            errore2 = New Errore
                            With errore2
                                .CodErr = 4
                                .Contesto = "numero dipendenti"
                                .Descrizione = "Numero Dipendenti non richiesto"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore2)

                        End If

                    ElseIf .NumDipendenti = "S" Then

                        If m_NumDipendenti = 0 Then
                            ControlliOK = False
                            errore1 = New Errore
                            With errore1
                                .CodErr = 5
                                .Contesto = "numero dipendenti"
                                .Descrizione = "Assente numero dipendenti"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore1)

                        End If

                    End If
                    campo = "NumGiornate"
                    If .NumGiornate = "N" Then

                        If m_NumGiornate > 0 Then
                            ControlliOK = False
                            errore4 = New Errore
                            With errore4
                                .CodErr = 6
                                .Contesto = "numero giornate"
                                .Descrizione = "Numero giornate non richiesto"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore4)

                        End If

                    ElseIf .NumGiornate = "S" Then

                        If m_NumGiornate = 0 Then
                            ControlliOK = False
                            errore3 = New Errore
                            With errore3
                                .CodErr = 7
                                .Contesto = "numero giornate"
                                .Descrizione = "Assente numero giornate"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore3)

                        End If

                    End If

                    ' The cross-check runs only when both fields are required and positive. Days
                    ' must lie between count times TempoUnitarioMin and count times
                    ' TempoUnitarioMax. For example, 3 employees with a maximum of 26 allow at
                    ' most 78, so 80 raises error 8.
                    If .NumDipendenti = "S" And m_NumDipendenti > 0 And _
                        .NumGiornate = "S" And m_NumGiornate > 0 Then

                        If m_NumGiornate > (m_NumDipendenti * .TempoUnitarioMax) Then
                            ControlliOK = False
                            Dim errore As TORRAVO.Errore
                            errore = New Errore
                            With errore
                                .CodErr = 8
                                .Contesto = "n. dipendenti - n. giornate"
                                .Descrizione = "Numero GG/Ore incompatibili con numero dipendenti"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore)
                        End If


                        ' The lower bound reuses code 8 and the same text, so the user sees the
                        ' same message for too few as for too many.
                        If m_NumGiornate < (m_NumDipendenti * .TempoUnitarioMin) Then
                            ControlliOK = False
                            Dim errore As TORRAVO.Errore
                            errore = New Errore
                            With errore
                                .CodErr = 8
                                .Contesto = "n. dipendenti - n. giornate"
                                .Descrizione = "Numero GG/Ore incompatibili con numero dipendenti"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore)
                        End If
                    End If

                    campo = "Retribuzioni"
                    If .Retribuzioni = "N" Then

                        If m_Retribuzioni > 0 Then
                            ControlliOK = False
                            errore6 = New Errore
                            With errore6
                                .CodErr = 9
                                .Contesto = "Retribuzione"
                                .Descrizione = "Retribuzione non richiesta"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore6)

                        End If

                    ElseIf .Retribuzioni = "S" Then

                        If m_Retribuzioni = 0 Then
                            ControlliOK = False
                            errore5 = New Errore
                            With errore5
                                .CodErr = 10
                                .Contesto = "Retribuzione"
                                .Descrizione = "Assente Retribuzione"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore5)

                        End If

                    End If
                    campo = "SommaADebito"
                    If .SommaADebito = "N" Then
                        If m_SommaADebito > 0 Then
                            ControlliOK = False
                            Dim errore As TORRAVO.Errore
                            errore = New Errore
                            With errore
                                .CodErr = 11
                                .Contesto = "Somma a debito"
                                .Descrizione = "Somma a debito non richiesta"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore)

                        End If

                    ElseIf .SommaADebito = "S" Then
                        If m_SommaADebito = 0 Then
                            ControlliOK = False
                            Dim errore As TORRAVO.Errore
                            errore = New Errore
                            With errore
                                .CodErr = 12
                                .Contesto = "Somma a debito"
                                .Descrizione = "Assente Somma a debito"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore)

                        End If
                    End If

                    ' The amount owed must be strictly below pay. For example, pay 1000 with 1000
                    ' owed raises error 13, and 999 passes.
                    If .Retribuzioni = "S" And m_Retribuzioni > 0 And _
                        .SommaADebito = "S" And m_SommaADebito > 0 Then

                        If (m_SommaADebito > m_Retribuzioni) Or _
                                (m_SommaADebito = m_Retribuzioni) Then

                            ControlliOK = False
                            Dim errore As TORRAVO.Errore
                            errore = New Errore
                            With errore
                                .CodErr = 13
                                .Contesto = "Somma a debito"
                                .Descrizione = "Somma a debito maggiore o uguale a Retribuzione"
                                .Gravita = CaricaGravita(.CodErr)
                            End With

                            If m_ArrayList Is Nothing Then
                                m_ArrayList = New ArrayList
                            End If

                            m_ArrayList.Add(errore)
                        End If

                    End If

                End With

            Else

                ' With an unknown code no field rule can be read, so this is the only error
                ' reported for the run.
                ControlliOK = False
                Dim errore As TORRAVO.Errore
                errore = New Errore
                With errore
                    .CodErr = 14
                    .Contesto = "Codice"
                    .Descrizione = "Codice non valido o inesistente"
                    .Gravita = CaricaGravita(.CodErr)
                End With

                ' A fresh list here, since the earlier clearing left m_ArrayList as Nothing.
                m_ArrayList = New ArrayList

                m_ArrayList.Add(errore)

            End If

        Catch ex As Exception
            ControlliOK = False
        End Try

    End Function

    ''' <summary>
    ''' Looks up the severity text for an error code in Controlli\XML\Errori.xml under the program's
    ''' base directory. It matches the first Table element anywhere whose codice child equals CodErr
    ''' and returns its gravita text. Any failure, including a missing file or code, shows a message
    ''' box and returns an empty string. The file is reloaded on every call.
    ''' </summary>
    Private Function CaricaGravita(ByVal CodErr As String) As String
        Dim xml As XmlDocument
        Dim strXPath As String
        Dim oTableName As String
        Dim xmlNodeRoot As XmlNode
        Dim xmlNodeGravita As XmlNode
        Dim xmlNodeDes As XmlNode
        Dim xmlNodeGra As XmlNode
        CaricaGravita = ""
        strXPath = ""

        Dim Dir_Exe As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Nome_File_XML As String = ""
        Nome_File_XML = System.IO.Path.Combine(Dir_Exe, "Controlli\XML\Errori.xml")

        Try

            xml = New XmlDocument
            ' With no resolver, loading fetches no external DTDs or entities referenced by the
            ' file.
            xml.XmlResolver = Nothing
            xml.Load(Nome_File_XML)


            strXPath = "*//" & "Table[(" & "codice" & " ='" & CodErr & "' )]"


            xmlNodeRoot = xml.SelectSingleNode(strXPath)

            With xmlNodeRoot
                xmlNodeGravita = .SelectSingleNode("gravita")
                CaricaGravita = xmlNodeGravita.InnerText
            End With


        Catch ex As Exception
            MsgBox("errore n." & Err.Number & _
            "Err.Description: " & Err.Description & _
            "Err.Source : " & Err.Source & _
            "Err.HelpFile : " & Err.HelpFile _
        , MsgBoxStyle.Critical)

        End Try

        Return CaricaGravita

    End Function

    ''' <summary>
    ''' Delegates the numeric test to INPSTOOLS.Utility. Only its True/False decides whether a box
    ''' is parsed or left at 0.
    ''' </summary>
    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim m_Fun As New INPSTOOLS.Utility
        Return m_Fun.MyIsNumeric(Valore)
    End Function

    Private Sub Util_RigaQB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columns are defined by hand and auto-generation is off, so only CodErr, Contesto and
        ' Descrizione of each Errore appear. Gravita is used but never shown.
        dgErrori.AutoGenerateColumns = False
        dgErrori.Columns.Clear()


        Dim col As New DataGridViewTextBoxColumn
        With col
            .HeaderText = "Errore"
            .Name = "CodErr"
            .Width = 40
            .DataPropertyName = "CodErr"
        End With
        dgErrori.Columns.Add(col)

        Dim col1 As New DataGridViewTextBoxColumn
        With col1
            .HeaderText = "Contesto"
            .Name = "Contesto"
            .Width = 90
            .DataPropertyName = "Contesto"
        End With
        dgErrori.Columns.Add(col1)

        Dim col2 As New DataGridViewTextBoxColumn
        With col2
            .HeaderText = "Descrizione"
            .Name = "Descrizione"
            .Width = 400
            .DataPropertyName = "Descrizione"
        End With
        dgErrori.Columns.Add(col2)


    End Sub

    ''' <summary>
    ''' Rebinds the grid to the current error list and computes m_bForzabile. Any severity above 20
    ''' blocks forcing; for example, severities 10 and 20 stay forceable, while 10 and 30 do not. It
    ''' expects a non-empty list and severities CInt can convert; an exception here propagates to
    ''' Controlla's handler.
    ''' </summary>
    Private Function CaricadgErr() As Boolean

        ' Clearing the source first makes the grid rebind even when the same list instance would
        ' be assigned again.
        dgErrori.DataSource = Nothing
        dgErrori.AutoGenerateColumns = False
        dgErrori.DataSource = m_ArrayList
        m_bForzabile = True

        'conteggio gravita
        For Each oerrore As Errore In m_ArrayList
            'guardo solo gli errori
            With oerrore
                If CInt(.Gravita) > 20 Then
                    m_bForzabile = False
                    Exit For
                End If
            End With
        Next

    End Function

    ''' <summary>
    ''' Clicking a row opens the help for that row's error code, taken from the first column. Any
    ''' exception, such as no selected row, is cleared and ignored.
    ''' </summary>
    Private Sub dgErrori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgErrori.Click
        Try

            If Not dgErrori.SelectedRows Is Nothing Then
                Dim Rowsel As String = CType(dgErrori.SelectedRows(0).Cells(0).Value, String)
                If Not Rowsel Is Nothing Then
                    CaricaHelpErrori(Rowsel)
                End If
            End If

        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the aiuto text for codErr from the same Errori.xml and query used by CaricaGravita,
    ''' then shows it in pnlErrHelp. That panel is laid out over the error grid. It returns False
    ''' and shows a message box on any failure.
    ''' </summary>
    Private Function CaricaHelpErrori(ByVal codErr As String) As Boolean
        Dim xml As XmlDocument
        Dim strXPath As String
        Dim oTableName As String
        Dim xmlNodeRoot As XmlNode
        Dim xmlNodeAiuto As XmlNode
        Dim xmlNodeDes As XmlNode
        Dim xmlNodeGra As XmlNode

        CaricaHelpErrori = True
        strXPath = ""

        Dim Dir_Exe As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Nome_File_XML As String = ""
        Nome_File_XML = System.IO.Path.Combine(Dir_Exe, "Controlli\XML\Errori.xml")
        Try

            xml = New XmlDocument
            xml.XmlResolver = Nothing
            xml.Load(Nome_File_XML)

            strXPath = "*//" & "Table[(" & "codice" & " ='" & codErr & "' )]"

            xmlNodeRoot = xml.SelectSingleNode(strXPath)

            With xmlNodeRoot
                xmlNodeAiuto = .SelectSingleNode("aiuto")
                lblHelpErr.Text = xmlNodeAiuto.InnerText
            End With

            lblTitHelp.Text = "Codice errore: " & codErr

            pnlErrHelp.Visible = True

        Catch ex As Exception
            CaricaHelpErrori = False
            MsgBox("errore n." & Err.Number & _
                         "Err.Description: " & Err.Description & _
                         "Err.Source : " & Err.Source & _
                         "Err.HelpFile : " & Err.HelpFile _
                     , MsgBoxStyle.Critical)

        End Try

    End Function

    ''' <summary>
    ''' Clears the help texts and hides the overlay, making the error grid visible again.
    ''' </summary>
    Private Sub btnOKHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOKHelp.Click

        lblHelpErr.Text = ""
        lblTitHelp.Text = ""
        pnlErrHelp.Visible = False

    End Sub

    ''' <summary>
    ''' Saves despite forceable errors only if the boxes still match what ControlliOK checked. For
    ''' example, if the employee count was changed from 3 to 4 after the errors appeared, the values
    ''' differ and Controlla runs again instead, possibly showing Forza anew.
    ''' </summary>
    Private Sub btnContinua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinua.Click

        '*** Se l'utente decide di forzare, verifico che non abbia cambiato
        '*** nessun valore da quando è premuto OK , se cambia anche solo un valore deve premere OK

        btnContinua.Visible = False
        ' Parsed exactly as ControlliOK does, so an unchanged box compares equal to its cached
        ' value, with unparsable text counting as 0 on both sides.
        txtNumDip.Text = txtNumDip.Text.Trim
        Dim txtNumDipCheck As Integer
        If MyIsNumeric(txtNumDip.Text) Then
            txtNumDipCheck = Math.Abs(CInt(txtNumDip.Text))
        End If

        txtNumGg.Text = txtNumGg.Text.Trim
        Dim txtNumGgCheck As Integer
        If MyIsNumeric(txtNumGg.Text) Then
            txtNumGgCheck = Math.Abs(CInt(txtNumGg.Text))
        End If

        txtRetribuzione.Text = txtRetribuzione.Text.Trim
        Dim txtRetribuzioneCheck As Integer
        If MyIsNumeric(txtRetribuzione.Text) Then
            txtRetribuzioneCheck = Math.Abs(CInt(txtRetribuzione.Text))
        End If

        txtSommeaDeb.Text = txtSommeaDeb.Text.Trim
        Dim txtSommeaDebCheck As Integer
        If MyIsNumeric(txtSommeaDeb.Text) Then
            txtSommeaDebCheck = Math.Abs(CInt(txtSommeaDeb.Text))
        End If

        Try
            pnlErr.Visible = False

            '*** Controllo che non siano cambiati i componenti della riga
            '*** Se qualcuno ha cambiato valore rifaccio i controlli
            '*** altrimenti considero errore bypassabile.

            If m_Codice = txtCodice.Text And _
                m_NumDipendenti = txtNumDipCheck And _
                m_NumGiornate = txtNumGgCheck And _
                m_Retribuzioni = txtRetribuzioneCheck And _
                m_SommaADebito = txtSommeaDebCheck Then

                ' Same save path as a successful Controlla: a new RigaQB for a new line, absolute
                ' values, then Dispose to return to Display.
                If m_bNuovo Then
                    m_Riga = New RigaQB
                End If

                With m_Riga

                    .CodiceQB = txtCodice.Text
                    .NumDip = Math.Abs(m_NumDipendenti)
                    .NumGG = Math.Abs(m_NumGiornate)
                    .Retribuzioni = Math.Abs(m_Retribuzioni)
                    .SommeADebito = Math.Abs(m_SommaADebito)

                End With

                Me.Dispose()

            Else
                Controlla()
            End If

        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub
End Class
