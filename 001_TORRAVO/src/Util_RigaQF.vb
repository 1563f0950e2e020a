Public Class Util_RigaQF

    ''' <summary>
    ''' The row being edited; Display copies it back to the caller's ByRef argument, so it ends as
    ''' the same object, a new RigaQF for a new row, or Nothing after Elimina.
    ''' </summary>
    Private m_Riga As RigaQF
    Private m_bNuovo As Boolean
    ''' <summary>
    ''' Errore objects from the last ControlliOK run, bound to dgErrori by CaricadgErr; reset to
    ''' Nothing at the start of every validation so earlier attempts never accumulate.
    ''' </summary>
    Private m_ArrayList As ArrayList
    ''' <summary>
    ''' m_NumAut and m_NumOre snapshot the trimmed authorization and parsed hours at validation
    ''' time; btnContinua_Click compares the current text against them to detect edits made after
    ''' the errors were shown.
    ''' </summary>
    Private m_NumAut As String = ""
    Private m_NumOre As Integer
    ''' <summary>
    ''' True only when every listed error has a gravity of 20 or less; it decides whether Forza is
    ''' offered.
    ''' </summary>
    Private m_bForzabile As Boolean

    ''' <summary>
    ''' Fills the controls from an existing row, shows the form modally and hands m_Riga back
    ''' through Riga once one of the buttons disposes the form.
    ''' </summary>
    Public Function Display(ByRef Riga As RigaQF, Optional ByVal bNuovo As Boolean = False) As Boolean
        m_Riga = Riga
        m_bNuovo = bNuovo
        If bNuovo = False Then
            btnElimina.Visible = True
            With m_Riga
                txtNumAut.Text = .AutorizzazioneQF
                ' When both hour fields are positive, ordinary hours win and the extraordinary
                ' ones are not shown; with neither positive, no option is checked and the hours
                ' box stays empty.
                If .OreOrdQF > 0 Then
                    rbtOrdinaria.Checked = True
                    txtNumOre.Text = .OreOrdQF
                ElseIf .OreStraordQF > 0 Then
                    rbtStraordinaria.Checked = True
                    txtNumOre.Text = .OreStraordQF
                End If

            End With
        Else
            btnElimina.Visible = False
        End If


        ' Blocks until Dispose is called by OK, Forza, Uscita or Elimina.
        Me.ShowDialog()
        Riga = m_Riga

    End Function

    ''' <summary>
    ''' Returns True only when no error was added; every failing check adds an Errore with its
    ''' gravity looked up in the catalogue, and any exception ends the checks early and returns
    ''' False.
    ''' </summary>
    Private Function ControlliOK() As Boolean
        Dim bRet As Boolean = True
        Dim oErrore As Errore

        Dim NumAutChar As String
        Dim NumOreord As Integer
        Dim NumOrestraord As Integer

        Try

            m_NumAut = ""
            m_NumOre = 0

            If (Not (m_ArrayList Is Nothing)) Then
                m_ArrayList.Clear()
                m_ArrayList = Nothing
            End If


            ' The trimmed text is written back so Controlla and btnContinua_Click later parse the
            ' same value that was checked.
            txtNumAut.Text = txtNumAut.Text.Trim
            m_NumAut = txtNumAut.Text.Trim

            NumAutChar = txtNumAut.Text.Trim
            txtNumOre.Text = txtNumOre.Text.Trim

            ' Hours are taken only from the checked option; non-numeric text or no selection
            ' leaves both counts at 0, which the hour check below reports as code 17.
            If rbtOrdinaria.Checked = True Then
                If MyIsNumeric(txtNumOre.Text) Then
                    NumOreord = CInt(txtNumOre.Text)
                    m_NumOre = NumOreord
                End If
            ElseIf rbtStraordinaria.Checked Then
                If MyIsNumeric(txtNumOre.Text) Then
                    NumOrestraord = CInt(txtNumOre.Text)
                    m_NumOre = NumOrestraord
                End If
            End If


            ' The authorization checks are a single ElseIf chain, so at most one authorization
            ' error is listed: empty, then length other than 12, then non-numeric, then all zeros.
            If NumAutChar = "" Then
                oErrore = New Errore
                bRet = False
                With oErrore
                    .CodErr = 16
                    .Contesto = " numero Autorizzazione CIG"
                    .Descrizione = "Numero autorizzazione assente"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)
            ElseIf Not Len(NumAutChar) = 12 Then
                bRet = False
                oErrore = New Errore
                With oErrore
                    .CodErr = 1500
                    .Contesto = " numero Autorizzazione CIG"
                    .Descrizione = "Autorizzazione CIG formalmente errata"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)


            ElseIf Not MyIsNumeric(NumAutChar) Then
                bRet = False
                oErrore = New Errore
                With oErrore
                    .CodErr = 1500
                    .Contesto = " numero Autorizzazione CIG"
                    .Descrizione = "Autorizzazione CIG formalmente errata"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)


            ElseIf Val(NumAutChar) = 0 Then
                bRet = False
                oErrore = New Errore
                With oErrore
                    .CodErr = 17
                    .Contesto = " numero Autorizzazione CIG"
                    .Descrizione = "Numero autorizzazione assente"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)
            End If



            ' Hour checks run independently of the authorization chain, so one attempt can list
            ' both an authorization error and an hours error.
            If NumOrestraord = 0 And NumOreord = 0 Then
                bRet = False
                oErrore = New Errore
                With oErrore
                    .CodErr = 17
                    .Contesto = " ore CIG"
                    .Descrizione = "Ore conguagliate assenti o errate"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)
            End If

            If NumOrestraord > 0 And NumOreord > 0 Then
                bRet = False
                oErrore = New Errore
                With oErrore
                    .CodErr = 17
                    .Contesto = " ore CIG"
                    .Descrizione = "Ore conguagliate assenti o errate"
                    .Gravita = CaricaGravita(.CodErr)
                End With
                If m_ArrayList Is Nothing Then
                    m_ArrayList = New ArrayList
                End If
                m_ArrayList.Add(oErrore)
            End If

        Catch ex As Exception
            bRet = False
        End Try

        Return bRet


    End Function

    ' funzione che effettua la forzabilita di un errore in base alla sua gravita
    ' e se presente lo carica all'interno di un XML
    Private Function CaricaGravita(ByVal CodErr As String) As String
        ' Reads Controlli\XML\Errori.xml under the application folder on every call and returns
        ' the gravita text of the first Table whose codice child equals CodErr, or an empty string
        ' when no such node exists or the load fails.
        Dim XmlDoc As System.Xml.XmlDocument
        Dim strXpath As String
        Dim strGravita As String = ""
        strXpath = ""
        Dim pathErr As String
        Dim xmlGravita As System.Xml.XmlNode
        Dim xmlGravitaInt As System.Xml.XmlNode
        Dim basePath As String = AppDomain.CurrentDomain.BaseDirectory
        pathErr = ""

        pathErr = System.IO.Path.Combine(basePath, "Controlli\XML\Errori.xml")

        Try
            XmlDoc = New System.Xml.XmlDocument
            XmlDoc.Load(pathErr)

            strXpath = "*//Table[(codice =" & "'" & CodErr & "'" & " )]"
            xmlGravita = XmlDoc.SelectSingleNode(strXpath)
            If Not xmlGravita Is Nothing Then
                With xmlGravita
                    xmlGravitaInt = .SelectSingleNode("gravita")
                    strGravita = xmlGravitaInt.InnerText
                End With
            End If
        Catch ex As Exception
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        End Try
        Return strGravita

    End Function

    Private Sub btnESC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Controlla()
    End Sub

    ''' <summary>
    ''' Hides earlier errors and Forza, then either saves the row and closes or shows the new error
    ''' list; the header text switches to the forceable wording when CaricadgErr finds no error
    ''' above gravity 20.
    ''' </summary>
    Private Function Controlla() As Boolean
        Dim bRet As Boolean = True

        btnContinua.Visible = False
        pnlErr.Visible = False
        Try

            If ControlliOK() = True Then

                ' A new row is created only here, after validation passes, so closing a new row
                ' with errors leaves m_Riga as Nothing.
                If m_bNuovo Then
                    m_Riga = New RigaQF
                End If

                With m_Riga
                    ' Round-tripping through CDbl and a 12-zero format keeps leading zeros in the
                    ' stored form: "000012345678" becomes 12345678 and is formatted back to
                    ' "000012345678".
                    txtNumAut.Text = Format(CDbl(txtNumAut.Text), "000000000000")
                    .AutorizzazioneQF = txtNumAut.Text
                    If rbtOrdinaria.Checked Then
                        .OreOrdQF = CInt(txtNumOre.Text)
                        .OreStraordQF = 0
                    ElseIf rbtStraordinaria.Checked Then
                        .OreStraordQF = CInt(txtNumOre.Text)
                        .OreOrdQF = 0
                    End If

                End With

                Dispose()

            Else

                lblTestaErr.Text = "Errori bloccanti relativi alla riga Quadro F"
                pnlErr.Visible = True
                ' Must run before the m_bForzabile test, because it is CaricadgErr that sets the
                ' flag.
                CaricadgErr()
                If m_bForzabile Then
                    btnContinua.Visible = True
                    lblTestaErr.Text = "Segnalazioni e/o errori forzabili relativi alla riga Quadro F"
                End If

            End If


        Catch ex As Exception
            bRet = False
        End Try
        Return bRet

    End Function

    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim upl As New INPSTOOLS.Utility
        MyIsNumeric = upl.MyIsNumeric(Valore)

    End Function

    ''' <summary>
    ''' Rebinds the grid to the current error list and computes m_bForzabile; e.g. gravities "10"
    ''' and "15" leave it True, while "10" and "30" set it False at the second entry.
    ''' </summary>
    Private Function CaricadgErr() As Boolean
        ' Clearing the source first makes the grid reload, because m_ArrayList may be a new list
        ' with the same contents as before.
        dgErrori.DataSource = Nothing
        dgErrori.AutoGenerateColumns = False

        dgErrori.DataSource = m_ArrayList

        m_bForzabile = True
        For Each Errore As Errore In m_ArrayList
            With Errore
                If CInt(.Gravita) > 20 Then
                    m_bForzabile = False
                    Exit For
                End If
            End With
        Next
    End Function


    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        ' Setting m_Riga to Nothing makes Display return Nothing to the caller, which is how a
        ' deletion is reported.
        m_Riga = Nothing
        Me.Dispose()
    End Sub

    Private Sub btnESC_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESC.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the three bound columns by hand; AutoGenerateColumns is off so only these appear, and
    ''' their order matters because the click handler reads the code from cell 0 and the help
    ''' fallback reads the description from cell 2.
    ''' </summary>
    Private Sub Util_RigaQF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgErrori.AutoGenerateColumns = False
        dgErrori.Columns.Clear()

        Dim dgTextErr As DataGridViewTextBoxColumn
        dgTextErr = New DataGridViewTextBoxColumn
        dgTextErr.HeaderText = "Errore"
        dgTextErr.Name = "CodErr"
        dgTextErr.Width = 40
        dgTextErr.DataPropertyName = "CodErr"
        dgErrori.Columns.Add(dgTextErr)

        Dim dgNumQuadroCol As DataGridViewTextBoxColumn
        dgNumQuadroCol = New DataGridViewTextBoxColumn
        dgNumQuadroCol.HeaderText = "Contesto"
        dgNumQuadroCol.Name = "Contesto"
        dgNumQuadroCol.Width = 90
        dgNumQuadroCol.DataPropertyName = "Contesto"
        dgErrori.Columns.Add(dgNumQuadroCol)

        Dim dgTextDescr As DataGridViewTextBoxColumn
        dgTextDescr = New DataGridViewTextBoxColumn
        dgTextDescr.HeaderText = "Descrizione"
        dgTextDescr.Name = "Descrizione"
        dgTextDescr.Width = 400
        dgTextDescr.DataPropertyName = "Descrizione"

        dgErrori.Columns.Add(dgTextDescr)
    End Sub

    Private Sub btnOKHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKHelp.Click
        lblHelpErr.Text = ""
        lblTitHelp.Text = ""
        pnlErrHelp.Visible = False
    End Sub

    ''' <summary>
    ''' If no row is selected, SelectedRows(0) throws and the Catch discards it, so a click on an
    ''' empty grid does nothing.
    ''' </summary>
    Private Sub dgErrori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgErrori.Click
        Dim strCodice As String
        Try
            If Not dgErrori.SelectedRows Is Nothing Then
                'inizio gestione errori
                'se riga selezionata nella gestione errori non è nulla 
                strCodice = dgErrori.SelectedRows(0).Cells(0).Value 'prendo da lì il codice errore
                If strCodice Is Nothing = False Then 'se è stato selezionato un errore allora
                    CaricaHelpErrori(strCodice) 'richiamo il caricamento della msg di funzione che ricere il codice di errore
                End If
            End If
        Catch ex As Exception
            Err.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the help panel for a clicked error, using the aiuto text of the first Table whose
    ''' codice child matches codErr, or the row's Descrizione cell when there is no such node.
    ''' </summary>
    Private Function CaricaHelpErrori(ByVal codErr As String) As Boolean
        Dim nodoErrore As System.Xml.XmlNode
        Dim nodoAiuto As System.Xml.XmlNode
        Dim bRet As Boolean = True
        Dim XmlDoc As System.Xml.XmlDocument
        Dim pathErr As String = ""
        Dim strXpath As String = ""
        Dim basePath As String = AppDomain.CurrentDomain.BaseDirectory
        pathErr = ""

        pathErr = System.IO.Path.Combine(basePath, "Controlli\XML\Errori.xml")
        Try
            XmlDoc = New System.Xml.XmlDocument
            XmlDoc.Load(pathErr)

            strXpath = "*//Table[(codice =" & "'" & codErr & "'" & " )]"
            nodoErrore = XmlDoc.SelectSingleNode(strXpath)
            If Not nodoErrore Is Nothing Then
                With nodoErrore
                    nodoAiuto = .SelectSingleNode("aiuto")
                    lblHelpErr.Text = nodoAiuto.InnerText
                End With
            Else
                lblHelpErr.Text = dgErrori.SelectedRows(0).Cells(2).Value
            End If
            lblTitHelp.Text = "NumAut errore: " + codErr
            pnlErrHelp.Visible = True

        Catch ex As Exception
            bRet = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)

        End Try


        Return bRet


    End Function

    ''' <summary>
    ''' Saves without running the checks again, but only if the authorization and hours still equal
    ''' the values captured by the last validation; any edit since then sends the user back through
    ''' Controlla.
    ''' </summary>
    Private Sub btnContinua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinua.Click
        Dim NumeroOre As Integer
        btnContinua.Visible = False
        If MyIsNumeric(txtNumOre.Text) Then
            ' Non-numeric text leaves NumeroOre at 0, so it matches only if the last validation
            ' also stored 0.
            NumeroOre = CInt(txtNumOre.Text)
        End If

        Try

            pnlErr.Visible = False
            If m_NumAut = txtNumAut.Text And m_NumOre = NumeroOre Then
                If m_bNuovo Then
                    m_Riga = New RigaQF
                End If

                With m_Riga
                    txtNumAut.Text = Format(CDbl(txtNumAut.Text), "000000000000")
                    .AutorizzazioneQF = txtNumAut.Text
                    If rbtOrdinaria.Checked Then
                        ' Negative hours are stored as positive, e.g. -8 becomes 8.
                        .OreOrdQF = Math.Abs(NumeroOre)
                        .OreStraordQF = 0
                    ElseIf rbtStraordinaria.Checked Then
                        .OreStraordQF = Math.Abs(NumeroOre)
                        .OreOrdQF = 0
                    End If
                End With
                Dispose()
            Else
                Controlla()
            End If
        Catch
            Err.Clear()
        End Try
    End Sub

End Class
