''' <summary>
''' Edits one credit row (RigaQD) in a modal dialog and hands the result back through the ByRef
''' argument of Display. On OK, ControlliOK pads the code, looks it up in INPSTOOLS.TabQD for the
''' period and parses the amount, collecting Errore objects in m_ArrayList. CaricadgErr binds that
''' list to the grid and decides from each severity read from Errori.xml whether the errors can be
''' forced. The Forza button accepts the row as is, but only if code and amount still match the
''' values from the last check. Clicking an error row loads its help text from the same XML file.
''' </summary>
Public Class Util_RigaQD
    ''' <summary>
    ''' True when the dialog creates a row rather than editing one; Controlla and btnContinua_Click
    ''' then build a fresh RigaQD.
    ''' </summary>
    Private m_bNuovo As Boolean
    ''' <summary>
    ''' Row handed back to Display's caller: the original row, a new one, or Nothing after a delete.
    ''' </summary>
    Private m_Riga As RigaQD
    Private m_periodo As Date
    ''' <summary>
    ''' Errors found by the last ControlliOK run and the data source of dgErrori; Nothing when no
    ''' error was found.
    ''' </summary>
    Private m_ArrayList As ArrayList
    ''' <summary>
    ''' Amount parsed by the last check (0 when missing or not numeric); btnContinua_Click compares
    ''' against it.
    ''' </summary>
    Private m_SommaACredito As Integer
    ''' <summary>
    ''' Set by CaricadgErr: True when no error in m_ArrayList has severity above 20.
    ''' </summary>
    Private m_bForzabile As Boolean
    ''' <summary>
    ''' Padded, trimmed and upper-cased code from the last check; btnContinua_Click compares it with
    ''' the text box.
    ''' </summary>
    Private m_Codice As String
    Public Function Display(ByRef Riga As RigaQD, _
                            ByVal Periodo As String, _
                            Optional ByVal bNuovo As Boolean = False) As Boolean

        m_Riga = Riga
        m_bNuovo = bNuovo
        ' The period string is converted implicitly to Date here and is passed to the code table
        ' lookup in ControlliOK.
        m_periodo = Periodo

        'disabilita l'eliminazione se è una nuova riga quadro D
        If Not bNuovo Then
            btnElimina.Visible = True
            With m_Riga
                txtCodice.Text = .CodiceQD
                m_Codice = .CodiceQD
                txtSommeaCred.Text = .SommeACredito
                m_SommaACredito = .SommeACredito
            End With
        Else
            btnElimina.Visible = False
        End If
        ' Blocks until a handler calls Dispose, which closes the modal dialog.
        ShowDialog()
        ' Hands back whatever the handlers left in m_Riga; after Uscita that is the row passed in,
        ' untouched.
        Riga = m_Riga
    End Function
    Private Sub btnESC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESC.Click

        ' Closes without touching m_Riga, so Display returns the caller's row unchanged.
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Controlla()
    End Sub
    ''' <summary>
    ''' Runs the checks; on success it writes the row and closes, otherwise it shows the error grid
    ''' and, if every error is forceable, the Forza button.
    ''' </summary>
    Private Function Controlla() As Boolean
        Dim bRit As Boolean = True
        btnContinua.Visible = False
        pnlErr.Visible = False
        Try

            If ControlliOK() Then
                If m_bNuovo Then
                    ' A new row is only created once the checks pass, so cancelling a new entry
                    ' never produces an object.
                    m_Riga = New RigaQD()
                End If
                With m_Riga
                    .CodiceQD = txtCodice.Text
                    ' The sign is dropped: an amount of -50 is stored as 50.
                    .SommeACredito = Math.Abs(m_SommaACredito)
                End With
                Dispose()
            Else
                'Non ho superato i controlli: visualizzo delle segnalazioni
                lblTestaErr.Text = "Errori bloccanti relativi alla riga Quadro D"
                pnlErr.Visible = True
                CaricadgErr()
                ' Must follow CaricadgErr, which is what sets m_bForzabile for the current list.
                If m_bForzabile Then
                    btnContinua.Visible = True
                    lblTestaErr.Text = "Segnalazioni e/o errori forzabili relativi alla riga Quadro D"

                End If
            End If
        Catch ex As Exception
            bRit = False
        End Try
        Return bRit
    End Function
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        ' Nothing tells the caller, through Display's ByRef argument, to remove the row.
        m_Riga = Nothing
        Dispose()
    End Sub

    Private Sub btnScelta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScelta.Click
        pnlErr.Visible = False
        pnlErrHelp.Visible = False

        ' The code picked in the list dialog replaces the text box content; the checks only run
        ' again at the next OK.
        Dim oListaQD As New Util_ListaQD
        oListaQD.Display("")
        txtCodice.Text = oListaQD.CodiceQD

    End Sub
    ''' <summary>
    ''' Returns the "gravita" text of the Table entry in Errori.xml whose "codice" equals CodErr, or
    ''' an empty string after showing a message if the file or node cannot be read.
    ''' </summary>
    Private Function CaricaGravita(ByVal CodErr As String) As String
        Dim oXMLDoc As System.Xml.XmlDocument
        Dim ErrNode As System.Xml.XmlNode
        Dim QueryString As String
        Dim GravitaRit As String
        Dim GravitaNode As System.Xml.XmlNode
        Dim path As String
        Dim FileName As String

        GravitaRit = ""
        QueryString = ""
        path = System.AppDomain.CurrentDomain.BaseDirectory
        FileName = ""
        FileName = System.IO.Path.Combine(path, "Controlli\XML\Errori.xml")

        Try

            oXMLDoc = New System.Xml.XmlDocument()
            ' With no resolver, the document loads without fetching external DTDs or entities.
            oXMLDoc.XmlResolver = Nothing
            oXMLDoc.Load(FileName)

            ' The code is put straight into the XPath literal, so a code containing a quote makes
            ' the query fail and lands in the Catch.
            QueryString = "*//Table[(codice ='" + CodErr + "' )]"
            ErrNode = oXMLDoc.SelectSingleNode(QueryString)
            With ErrNode
                GravitaNode = .SelectSingleNode("gravita")
                GravitaRit = GravitaNode.InnerText
            End With

        Catch ex As Exception
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        End Try

        Return GravitaRit

    End Function
    ''' <summary>
    ''' Normalizes both fields, then validates them; returns False and fills m_ArrayList when the
    ''' code is unknown for the period (error 14) or the amount is zero (error 15).
    ''' </summary>
    Private Function ControlliOK() As Boolean
        Dim bRit As Boolean = True
        Dim oCodUffQD As INPSTOOLS.CodUffQD
        Dim oTabQD As INPSTOOLS.TabQD
        Dim stmp As String
        Dim s As String
        Dim oErrore As Errore

        Try
            m_SommaACredito = 0
            ' The Integer 0 is converted to the string "0"; both fields are reset so a failed run
            ' leaves no old values.
            m_Codice = 0
            '-----------------------------------------------------
            'Svuoto l'ArrayList
            '-----------------------------------------------------
            If m_ArrayList IsNot Nothing Then
                m_ArrayList.Clear()
                m_ArrayList = Nothing

            End If


            '-----------------------------------------------------
            'Tratto il campo relativo al Codice
            '-----------------------------------------------------
            s = txtCodice.Text
            ' Codes shorter than 4 characters are padded: "12" becomes "**12", "AB" becomes
            ' "AB00", "A1B" becomes "A1B0", "7" becomes "7000" and an empty box becomes "0000".
            If Len(s) < 4 Then
                If Len(s) = 2 And IsNumeric(s) Then
                    stmp = "**" & s
                ElseIf Len(s) = 3 Then
                    stmp = s & "0"
                ElseIf Len(s) = 2 Then
                    stmp = s & "00"
                ElseIf Len(s) = 1 Then
                    stmp = s & "000"
                Else
                    stmp = s & "0000"
                End If
            Else
                stmp = s
            End If

            txtCodice.Text = stmp
            m_Codice = stmp.Trim.ToUpper

            '-----------------------------------------------------
            'Tratto il campo relativo alla Somma a Credito
            '-----------------------------------------------------
            txtSommeaCred.Text = txtSommeaCred.Text.Trim()
            ' Text that is not numeric leaves the amount at 0, which is written back to the box,
            ' so "abc" shows as 0 and raises error 15.
            If MyIsNumeric(txtSommeaCred.Text) Then
                m_SommaACredito = CInt(txtSommeaCred.Text)
            End If
            txtSommeaCred.Text = m_SommaACredito

            '*****************************************************
            'Effettuo i controlli:
            '      Codice inesistente
            '      Somma a credito assente
            '*****************************************************
            oTabQD = New INPSTOOLS.TabQD

            txtCodice.Text = txtCodice.Text.Trim().ToUpper()
            ' The lookup takes the period as the start and 31/12/9999 as the end; Nothing means
            ' the code is not valid for that period.
            oCodUffQD = oTabQD.CodUffQD(txtCodice.Text, m_periodo, #12/31/9999#)
            If oCodUffQD IsNot Nothing Then
                With oCodUffQD
                    ' The amount is only checked when the code exists, so an unknown code reports
                    ' error 14 alone.
                    If m_SommaACredito = 0 Then
                        bRit = False
                        oErrore = New Errore
                        With oErrore
                            .CodErr = 15
                            .Contesto = "Somma a credito"
                            .Descrizione = "Assente Somma a credito"
                            .Gravita = CaricaGravita(.CodErr)
                        End With
                        If m_ArrayList Is Nothing Then
                            m_ArrayList = New ArrayList
                        End If
                        m_ArrayList.Add(oErrore)
                    End If

                End With
            Else
                bRit = False
                Dim Err1 As New Errore
                With Err1
                    .CodErr = 14
                    .Contesto = "Codice"
                    .Descrizione = "Codice non valido o inesistente"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                With m_ArrayList
                    ' A fresh list holds only this error.
                    m_ArrayList = New ArrayList
                    m_ArrayList.Add(Err1)
                End With

            End If
            '-----------------------------------------------------
        Catch ex As Exception
            bRit = False
        End Try

        Return bRit

    End Function
    ''' <summary>
    ''' Delegates to INPSTOOLS.Utility, so what counts as numeric is decided there.
    ''' </summary>
    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim oUtility As New INPSTOOLS.Utility
        Return oUtility.MyIsNumeric(Valore)

    End Function
    ''' <summary>
    ''' Rebinds the grid to m_ArrayList and recomputes m_bForzabile: severities "10" and "20" allow
    ''' forcing, while any severity above 20, such as "30", blocks it.
    ''' </summary>
    Private Function CaricadgErr() As Boolean
        Dim oErrore As Errore
        ' Clearing the source first makes the grid rebind even when the new list is the same
        ' object.
        dgErrori.DataSource = Nothing
        dgErrori.AutoGenerateColumns = False
        dgErrori.DataSource = m_ArrayList

        'Determino la forzabilita
        m_bForzabile = True
        For Each oErrore In m_ArrayList
            With oErrore
                If CInt(.Gravita) > 20 Then
                    m_bForzabile = False
                    Exit For
                End If
            End With
        Next
    End Function
    ''' <summary>
    ''' Reads the error code from the first cell of the selected row and shows its help.
    ''' </summary>
    Private Sub dgErrori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgErrori.Click
        Try
            If dgErrori.SelectedRows IsNot Nothing Then
                ' Cells(0) is the CodErr column added first in the Load handler; with no selected
                ' row the index throws and the Catch swallows it.
                Dim Key As String = CType(dgErrori.SelectedRows(0).Cells(0).Value, String)
                If Key IsNot Nothing Then

                    CaricaHelpErrori(Key)
                End If
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Same Errori.xml lookup as CaricaGravita, but it shows the "aiuto" text in pnlErrHelp and
    ''' returns False on failure.
    ''' </summary>
    Private Function CaricaHelpErrori(ByVal codErr As String) As Boolean
        Dim bRit As Boolean = True
        Dim oXMLDoc As System.Xml.XmlDocument
        Dim ErrNode As System.Xml.XmlNode
        Dim QueryString As String = ""
        Dim InnerNode As System.Xml.XmlNode
        Dim path As String
        Dim FileName As String

        path = System.AppDomain.CurrentDomain.BaseDirectory
        FileName = ""
        FileName = System.IO.Path.Combine(path, "Controlli\XML\Errori.xml")


        Try

            oXMLDoc = New System.Xml.XmlDocument()
            oXMLDoc.XmlResolver = Nothing
            oXMLDoc.Load(FileName)

            QueryString = "*//Table[(codice ='" + codErr + "' )]"
            ErrNode = oXMLDoc.SelectSingleNode(QueryString)
            With ErrNode
                InnerNode = .SelectSingleNode("aiuto")
                lblHelpErr.Text = InnerNode.InnerText
            End With

            lblTitHelp.Text = "Codice errore: " + codErr

            pnlErrHelp.Visible = True


        Catch ex As Exception
            bRit = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        End Try
        Return bRit
    End Function
    ''' <summary>
    ''' Empties and hides the help panel so the next click starts from blank labels.
    ''' </summary>
    Private Sub btnOKHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKHelp.Click
        lblHelpErr.Text = ""
        lblTitHelp.Text = ""
        pnlErrHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Fixed columns bound by property name to Errore; with AutoGenerateColumns off, no other
    ''' property of Errore appears.
    ''' </summary>
    Private Sub UtilRigaQD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dgErrori.AutoGenerateColumns = False
        dgErrori.Columns.Clear()

        Dim column0 As New DataGridViewTextBoxColumn()
        column0.HeaderText = "Errore"
        column0.Name = "CodErr"
        column0.Width = 40
        column0.DataPropertyName = "CodErr"
        dgErrori.Columns.Add(column0)

        Dim column1 As New DataGridViewTextBoxColumn()
        column1.HeaderText = "Contesto"
        column1.Name = "Contesto"
        column1.Width = 90
        column1.DataPropertyName = "Contesto"
        dgErrori.Columns.Add(column1)

        Dim column2 As New DataGridViewTextBoxColumn()
        column2.HeaderText = "Descrizione"
        column2.Name = "Descrizione"
        column2.Width = 400
        column2.DataPropertyName = "Descrizione"
        dgErrori.Columns.Add(column2)

    End Sub

    ''' <summary>
    ''' Forces acceptance of a row whose errors are all forceable, as long as code and amount are
    ''' unchanged since the check that showed them.
    ''' </summary>
    Private Sub btnContinua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinua.Click
        Dim iSomma As Integer
        btnContinua.Visible = False
        If MyIsNumeric(txtSommeaCred.Text) Then
            iSomma = CInt(txtSommeaCred.Text)
        End If
        Try
            pnlErr.Visible = False
            ' Any edit after the check, such as the amount changing from 0 to 100, sends the row
            ' through Controlla again instead of saving it.
            If m_Codice = txtCodice.Text And m_SommaACredito = iSomma Then
                If m_bNuovo Then
                    m_Riga = New RigaQD()
                End If
                With m_Riga
                    .CodiceQD = m_Codice
                    .SommeACredito = Math.Abs(m_SommaACredito)
                End With
                Dispose()
            Else
                Controlla()
            End If
        Catch ex As Exception
            Err.Clear()
        End Try

    End Sub
End Class
