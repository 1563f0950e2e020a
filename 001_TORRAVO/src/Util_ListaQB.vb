Imports Validatore_UNIEMENS

''' <summary>
''' Lets the user pick a quadro B code that is valid for a period. Display loads QuadroB.xml from
''' Controlli\XML under the application base directory into DS_QB, binds the grids and shows the
''' form modally; the caller then reads CodiceQB. Three radio buttons switch between the
''' period-filtered list of all codes, a topic grid, and a qualifica grid, and the last two refill
''' dgQB when one of their rows is clicked. Clicking a three-character code in dgQB writes it to
''' lblCodice with a trailing 0 and opens dg4c, which dv4C filters; clicking a variant there
''' replaces the fourth character. Every routine swallows its own exceptions, so a missing table or
''' an empty grid leaves the form showing whatever was loaded before.
''' </summary>
Public Class Util_ListaQB
    ''' <summary>
    ''' Whole content of QuadroB.xml, read with its inline schema. The other tables and all the grid
    ''' loaders read from it, so CaricaDataSet must run before any of them.
    ''' </summary>
    Private DS_QB As DataSet
    ''' <summary>
    ''' Rows of table QB that are valid on m_Periodo. This is the source of the "all codes" view and
    ''' is rebound each time rbTutti is clicked.
    ''' </summary>
    Private Tab_QB As DataTable
    Private Tab_TC_ALL As DataTable
    ''' <summary>
    ''' Master list of fourth-character variants. dv4C copies it before filtering, so deletions made
    ''' there never reach this table.
    ''' </summary>
    Private Tab_4CAR As DataTable
    ''' <summary>
    ''' Variants that are not allowed for a given first character (qualifica). Used by dv4C.
    ''' </summary>
    Private Tab_INCOMPQ4C As DataTable
    ''' <summary>
    ''' Variants that are not allowed for a given contribution type (characters two and three). Used
    ''' by dv4C.
    ''' </summary>
    Private Tab_INCOMPTC4C As DataTable
    Private Tab_COMP_QUALTC As DataTable
    Private Tab_GGMAXUN As DataTable

    '***Tabella quadro B (tutti i codici)
    Private Const FLD_TABDMQB_Codice As String = "codice"
    Private Const FLD_TABDMQB_Dal As String = "dal"
    Private Const FLD_TABDMQB_Al As String = "al"

    ''' <summary>
    ''' Column names of the four mask fields. CaricaQBDG_Periodo writes the lower-case names "mask1"
    ''' to "mask4" directly, so a rename must be made in both places.
    ''' </summary>
    Private Const FLD_TABDMQB_MaskNumDip As String = "Mask1"
    Private Const FLD_TABDMQB_MaskNumGG As String = "Mask2"
    Private Const FLD_TABDMQB_MaskRetrib As String = "Mask3"
    Private Const FLD_TABDMQB_MaskSommaAdeb As String = "Mask4"

    Private Const FLD_TABDMQB_Descr As String = "Descr"
    Private Const FLD_TABDMQB_Aiuto As String = "txt"
    Private Const FLD_TABDMQB_ValUnMax As String = "ValUnMax"
    Private Const FLD_TABDMQB_ValUnMin As String = "ValUnMin"
    Private Const FLD_TABDMQB_Tipo As String = "Tipo"

    'Gestione finestra 
    Private m_bPrimaVolta As Boolean = True
    ''' <summary>
    ''' Code confirmed with btnOK. It stays "" if the dialog is left with Uscita or with an empty
    ''' label.
    ''' </summary>
    Private m_Codice As String = ""
    ''' <summary>
    ''' Reference date for every validity filter except those in MostraTC and dv4C, which use
    ''' today's date unless dv4C is given dates.
    ''' </summary>
    Private m_Periodo As Date

    ''' <summary>
    ''' Dates must be set before CaricaDataSet, because loading Tab_QB already filters on m_Periodo.
    ''' An empty or unparsable string falls back to the current date.
    ''' </summary>
    Public Function Display(Optional ByVal periodo As String = "") As Boolean
        If periodo <> "" Then
            If IsDate(periodo) Then
                m_Periodo = CType(periodo, Date)
            Else
                m_Periodo = Now.Date
            End If
        Else
            m_Periodo = Now.Date
        End If

        ' Order matters: the dataset first, then the grids that bind to its tables. All grids but
        ' dgQB start hidden and are shown by the radio buttons.
        CaricaDataSet()
        CaricaDgARG()
        CaricaDgQUAL()

        If Tab_4CAR Is Nothing Then Return False

        ' Binds dg4c to the unfiltered variant list for now; dv4C rebinds it to a filtered view
        ' when a three-character code is clicked.
        Dim dv As DataView = Tab_4CAR.DefaultView
        CaricaDg4c(dv)


        Me.dgArg.Visible = False
        Me.dgQUAL.Visible = False
        Me.dg4c.Visible = False

        Me.dgQB.Visible = True
        CaricaDgQB(Tab_QB)

        ' Blocks until btnOK or btnESC disposes the form.
        ShowDialog()
        Return m_Codice <> ""
    End Function

    ''' <summary>
    ''' Loads the XML and then picks up the working tables one after another; each step runs only if
    ''' the step before found rows. A missing table makes Tables(...) return Nothing, and the
    ''' exception ends the chain silently, leaving the later fields Nothing.
    ''' </summary>
    Private Function CaricaDataSet() As Boolean
        Dim Path_mit As String
        Dim Path_cpa As String
        Dim UtilDateTime As Util_DateTime
        Dim CaricaQB As Boolean

        Dim percorsoXML As String

        ' BaseDirectory is the folder of the executable, so the XML path does not depend on the
        ' current working directory.
        percorsoXML = System.AppDomain.CurrentDomain.BaseDirectory
        Path_cpa = System.IO.Path.Combine(percorsoXML, "Controlli\XML")

        Try
            Dim sPath As String = ""
            Dim path_QB As String = ""
            path_QB = System.IO.Path.Combine(Path_cpa, "QuadroB.xml")

            DS_QB = New DataSet
            DS_QB.ReadXml(path_QB, XmlReadMode.ReadSchema)

            'verifico la presenza delle principali tabelle e creo tabelle supplementari

            If DS_QB.Tables("QB").Rows.Count > 0 Then
                ' Builds a fresh table of codes valid on m_Periodo rather than binding QB itself.
                Tab_QB = CaricaQBDG_Periodo()
                CaricaQB = True
            End If

            If CaricaQB = True Then
                If DS_QB.Tables("QUARTOCAR").Rows.Count > 0 Then
                    Tab_4CAR = DS_QB.Tables("QUARTOCAR")
                    CaricaQB = True
                End If
            End If

            If CaricaQB = True Then
                If DS_QB.Tables("INCOMPQ4C").Rows.Count > 0 Then
                    Tab_INCOMPQ4C = DS_QB.Tables("INCOMPQ4C")
                    CaricaQB = True
                End If
            End If

            If CaricaQB = True Then
                If DS_QB.Tables("INCOMPTC4C").Rows.Count > 0 Then
                    Tab_INCOMPTC4C = DS_QB.Tables("INCOMPTC4C")
                    CaricaQB = True
                End If
            End If


        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Returns a new table with the QB schema holding only the rows valid on m_Periodo, ordered by
    ''' codice. On any error it returns whatever was built so far, or Nothing if the clone was never
    ''' made.
    ''' </summary>
    Private Function CaricaQBDG_Periodo() As DataTable

        Dim Tab_QB_tmp As DataTable
        Dim Tab_QB_ind As DataTable
        Dim row_QB_tmp As DataRow
        Dim ExpQB As String
        Dim Rows_QB() As DataRow
        Dim row_QB_ind As DataRow

        Try
            Tab_QB_tmp = DS_QB.Tables("QB")
            ' The Date is turned into text by concatenation, so the filter uses the current
            ' culture's short date format.
            ExpQB = "dal <= '" & m_Periodo & "'"
            ExpQB = ExpQB & " and al >= '" & m_Periodo & "'"
            Rows_QB = Tab_QB_tmp.Select(ExpQB, FLD_TABDMQB_Codice)
            ' Clone copies the columns without the rows, which keeps the column order that
            ' CaricaDgQB's index-based layout expects.
            Tab_QB_ind = DS_QB.Tables("QB").Clone

            If Rows_QB.Length > 0 Then
                Tab_QB_ind.TableName = DS_QB.Tables("QB").TableName
                For Each row_QB_tmp In Rows_QB
                    ' Repeats the range test on real dates, so a row is copied only if dal <=
                    ' m_Periodo <= al holds as dates, whatever the text comparison in Select
                    ' returned.
                    If CDate(row_QB_tmp.Item(FLD_TABDMQB_Dal)) <= m_Periodo _
                        AndAlso CDate(row_QB_tmp.Item(FLD_TABDMQB_Al)) >= m_Periodo Then

                        row_QB_ind = Tab_QB_ind.NewRow
                        With row_QB_ind
                            .Item(FLD_TABDMQB_Codice) = row_QB_tmp.Item(FLD_TABDMQB_Codice)
                            .Item("progressivo") = row_QB_tmp.Item("progressivo")
                            .Item("descr") = row_QB_tmp.Item("descr")
                            ' Each mask column receives the value of the same numbered source
                            ' column.
                            .Item("mask1") = row_QB_tmp.Item("mask1")
                            .Item("mask2") = row_QB_tmp.Item("mask2")
                            .Item("mask3") = row_QB_tmp.Item("mask3")
                            .Item("mask4") = row_QB_tmp.Item("mask4")

                            .Item(FLD_TABDMQB_Dal) = row_QB_tmp.Item(FLD_TABDMQB_Dal)
                            .Item(FLD_TABDMQB_Al) = row_QB_tmp.Item(FLD_TABDMQB_Al)
                            .Item(FLD_TABDMQB_Aiuto) = row_QB_tmp.Item(FLD_TABDMQB_Aiuto)


                        End With
                        Tab_QB_ind.Rows.Add(row_QB_ind)

                    End If
                Next

            End If

        Catch ex As Exception


        End Try
        Return Tab_QB_ind

    End Function

    ''' <summary>
    ''' Binds dgArg to the topic table QBTABARG. The first column (the topic code) is given width 0,
    ''' so it is hidden but can still be read by MostraQBARG.
    ''' </summary>
    Private Function CaricaDgARG() As Boolean
        Try
            'TO LOAD THE GRID DO THIS:
            dgArg.DataSource = DS_QB.Tables("QBTABARG")

            'TO SETUP HEADERS, COLUMNS WIDTH ETC., DO THIS:ROUGH SYNTAX, BUT WILL GET YOU STARTED:
            dgArg.TableStyles.Clear()

            Dim ts As New DataGridTableStyle()
            ' The style only takes effect when MappingName equals the bound table's name. Adding
            ' it then creates one column style per column, which the indexed lines below depend
            ' on.
            ts.MappingName = DS_QB.Tables("QBTABARG").TableName
            dgArg.TableStyles.Add(ts)

            dgArg.TableStyles(0).GridColumnStyles(0).Width = 0
            dgArg.TableStyles(0).GridColumnStyles(1).Width = 280

            dgArg.TableStyles(0).GridColumnStyles(0).HeaderText = "CODICE"
            dgArg.TableStyles(0).GridColumnStyles(1).HeaderText = "DESCRIZIONE"
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Binds dg4c to a view of variants. The style maps to "QUARTOCAR", which works for both
    ''' Tab_4CAR and the clones made in dv4C because Clone keeps the table name. Only the code and
    ''' the fifth column are given a visible width.
    ''' </summary>
    Private Function CaricaDg4c(ByVal Tab As DataView) As Boolean
        Try
            'TO LOAD THE GRID DO THIS:
            dg4c.DataSource = Tab

            'TO SETUP HEADERS, COLUMNS WIDTH ETC., DO THIS:ROUGH SYNTAX, BUT WILL GET YOU STARTED:
            dg4c.TableStyles.Clear()

            Dim ts As New DataGridTableStyle()
            ts.MappingName = "QUARTOCAR"
            dg4c.TableStyles.Add(ts)

            dg4c.TableStyles(0).GridColumnStyles(0).Width = 60
            dg4c.TableStyles(0).GridColumnStyles(1).Width = 0
            dg4c.TableStyles(0).GridColumnStyles(2).Width = 0
            dg4c.TableStyles(0).GridColumnStyles(3).Width = 0
            dg4c.TableStyles(0).GridColumnStyles(4).Width = 280

            dg4c.TableStyles(0).GridColumnStyles(0).HeaderText = "CODICE"
            dg4c.TableStyles(0).GridColumnStyles(4).HeaderText = "DESCRIZIONE"
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Binds dgQUAL to QBQUALIFICHE and leaves only the fifth column visible. MostraTC reads the
    ''' qualifica code back from the table by row index, so the grid must show rows in table order.
    ''' </summary>
    Private Function CaricaDgQUAL() As Boolean
        Try
            'TO LOAD THE GRID DO THIS:
            dgQUAL.DataSource = DS_QB.Tables("QBQUALIFICHE")

            'TO SETUP HEADERS, COLUMNS WIDTH ETC., DO THIS:ROUGH SYNTAX, BUT WILL GET YOU STARTED:
            dgQUAL.TableStyles.Clear()

            Dim ts As New DataGridTableStyle()
            ts.MappingName = DS_QB.Tables("QBQUALIFICHE").TableName
            dgQUAL.TableStyles.Add(ts)

            dgQUAL.TableStyles(0).GridColumnStyles(0).Width = 0
            dgQUAL.TableStyles(0).GridColumnStyles(1).Width = 0
            dgQUAL.TableStyles(0).GridColumnStyles(2).Width = 0
            dgQUAL.TableStyles(0).GridColumnStyles(3).Width = 0
            dgQUAL.TableStyles(0).GridColumnStyles(4).Width = 280

            dgQUAL.TableStyles(0).GridColumnStyles(4).HeaderText = "DESCRIZIONE"
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Shared binder for dgQB. It is used with Tab_QB, the topic results from MostraQBARG and the
    ''' contribution-type results from MostraTC; the layout indexes columns 0 to 9, so a table with
    ''' fewer columns stops at the failing line with the grid already bound.
    ''' </summary>
    Private Function CaricaDgQB(ByVal Tab As DataTable) As Boolean
        Try
            'TO LOAD THE GRID DO THIS:
            dgQB.DataSource = Tab

            'TO SETUP HEADERS, COLUMNS WIDTH ETC., DO THIS:ROUGH SYNTAX, BUT WILL GET YOU STARTED:
            dgQB.TableStyles.Clear()

            Dim ts As New DataGridTableStyle()
            ' Callers rename their cloned tables to the source table's name, so the mapping here
            ' matches them.
            ts.MappingName = Tab.TableName
            dgQB.TableStyles.Add(ts)

            dgQB.TableStyles(0).GridColumnStyles(0).Width = 60
            dgQB.TableStyles(0).GridColumnStyles(1).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(2).Width = 300
            dgQB.TableStyles(0).GridColumnStyles(3).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(4).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(5).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(6).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(7).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(8).Width = 0
            dgQB.TableStyles(0).GridColumnStyles(9).Width = 0

            dgQB.TableStyles(0).GridColumnStyles(0).HeaderText = "CODICE"
            dgQB.TableStyles(0).GridColumnStyles(2).HeaderText = "DESCRIZIONE"

            dgQB.Refresh()
            dgQB.Visible = True
        Catch ex As Exception

        End Try

    End Function

    Private Sub ListaQB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Reloads the topic grid on every click and clears the chosen code, because the codes listed
    ''' will change.
    ''' </summary>
    Private Sub rbArg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbArg.Click
        lblCodice.Text = ""
        If rbArg.Checked Then
            dgArg.Visible = True
            dgQB.Visible = False
            dgQUAL.Visible = False
            dg4c.Visible = False
            CaricaDgARG()
        End If
    End Sub
    Private Sub rbTutti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTutti.Click
        lblCodice.Text = ""
        If rbTutti.Checked Then
            dgArg.Visible = False
            dgQUAL.Visible = False
            dg4c.Visible = False
            dgQB.Visible = True
            ' Rebinds the period-filtered list, replacing any topic or qualifica results still
            ' shown in dgQB.
            CaricaDgQB(Tab_QB)
        End If
    End Sub

    ''' <summary>
    ''' Reads the hidden topic code from column 0 of the current dgArg row, selects the QBARG rows
    ''' of that topic valid on m_Periodo, and shows them in dgQB through a table with the QB schema.
    ''' </summary>
    Private Function MostraQBARG() As Boolean
        Try
            Dim Codice As String
            Codice = CStr(dgArg(dgArg.CurrentRowIndex, 0))


            If Codice <> "" Then
                Dim Tab_QB_tmp As DataTable
                Dim Tab_QB_ind As DataTable
                Dim row_QB_tmp As DataRow
                Dim ExpQB As String
                Dim Rows_QB() As DataRow
                Dim row_QB_ind As DataRow

                ' CodiceArg is compared without quotes, so the code is taken as a number in the
                ' filter expression.
                ExpQB = "CodiceArg = " & Codice
                ExpQB = ExpQB & " and dal <= '" & m_Periodo & "'"
                ExpQB = ExpQB & " and al >= '" & m_Periodo & "'"
                Tab_QB_tmp = DS_QB.Tables("QBARG")
                Rows_QB = Tab_QB_tmp.Select(ExpQB, FLD_TABDMQB_Codice)
                ' Cloning QB, not QBARG, gives the result the same columns as Tab_QB, so
                ' CaricaDgQB lays it out the same way. Columns that are not copied stay empty.
                Tab_QB_ind = DS_QB.Tables("QB").Clone

                If Rows_QB.Length > 0 Then
                    Tab_QB_ind.TableName = DS_QB.Tables("QB").TableName

                    For Each row_QB_tmp In Rows_QB

                        row_QB_ind = Tab_QB_ind.NewRow
                        With row_QB_ind
                            .Item(FLD_TABDMQB_Codice) = row_QB_tmp.Item(FLD_TABDMQB_Codice)
                            .Item("progressivo") = row_QB_tmp.Item("progressivo")
                            .Item("descr") = row_QB_tmp.Item("descr")
                            .Item(FLD_TABDMQB_Dal) = row_QB_tmp.Item(FLD_TABDMQB_Dal)
                            .Item(FLD_TABDMQB_Al) = row_QB_tmp.Item(FLD_TABDMQB_Al)
                            .Item(FLD_TABDMQB_Aiuto) = row_QB_tmp.Item(FLD_TABDMQB_Aiuto)

                        End With
                        Tab_QB_ind.Rows.Add(row_QB_ind)

                    Next

                End If
                ' Runs even when nothing matched, so dgQB is cleared to an empty table instead of
                ' keeping the previous list.
                CaricaDgQB(Tab_QB_ind)
            End If
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Dispose ends the modal loop without setting m_Codice.
    ''' </summary>
    Private Sub btnESC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESC.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Lists the contribution types for the qualifica in the current dgQUAL row and shows them in
    ''' dgQB. Each code is the qualifica followed by the type's own code, so qualifica "1" and type
    ''' "23" give "123", which dgQB_Click then treats as a three-character code.
    ''' </summary>
    Private Function MostraTC() As Boolean
        Try
            Dim Qualifica As String
            Dim dal As Date
            Dim al As Date


            Qualifica = CStr(DS_QB.Tables("QBQUALIFICHE").Rows(Me.dgQUAL.CurrentRowIndex).Item("Codice"))
            ' The validity filter here uses today's date, not m_Periodo.
            dal = Now.Date
            al = Now.Date

            If Qualifica <> "" Then

                Dim Tab_TC_tmp As DataTable
                Dim Tab_TC_ind As DataTable
                Dim row_TC_tmp As DataRow
                Dim ExpTC As String
                Dim Rows_TC() As DataRow
                Dim row_TC_ind As DataRow

                ' Letters are upper-cased before matching; numeric codes are used as they are.
                If Not IsNumeric(Qualifica) Then
                    Qualifica = Qualifica.ToUpper
                End If
                ExpTC = "Qualifica = '" & Qualifica & "'" & " and Dal <= '" & dal & "' and Al >= '" & al & "'"
                Tab_TC_tmp = DS_QB.Tables("TIPICONTRIB")
                Rows_TC = Tab_TC_tmp.Select(ExpTC, FLD_TABDMQB_Codice)
                Tab_TC_ind = DS_QB.Tables("TIPICONTRIB").Clone

                If Rows_TC.Length > 0 Then
                    Tab_TC_ind.TableName = DS_QB.Tables("TIPICONTRIB").TableName
                    For Each row_TC_tmp In Rows_TC
                        row_TC_ind = Tab_TC_ind.NewRow
                        With row_TC_ind
                            .Item(FLD_TABDMQB_Codice) = Qualifica & row_TC_tmp.Item(FLD_TABDMQB_Codice)
                            .Item("progressivo") = row_TC_tmp.Item("progressivo")
                            .Item("descrizione") = row_TC_tmp.Item("descrizione")
                            .Item(FLD_TABDMQB_Dal) = row_TC_tmp.Item(FLD_TABDMQB_Dal)
                            .Item(FLD_TABDMQB_Al) = row_TC_tmp.Item(FLD_TABDMQB_Al)
                            .Item(FLD_TABDMQB_Aiuto) = row_TC_tmp.Item(FLD_TABDMQB_Aiuto)
                            .Item("qualifica") = row_TC_tmp.Item("qualifica")
                            .Item("tipocontrib") = row_TC_tmp.Item("tipocontrib")
                            .Item("dal1") = row_TC_tmp.Item("dal1")
                            .Item("al1") = row_TC_tmp.Item("al1")

                        End With
                        Tab_TC_ind.Rows.Add(row_TC_ind)
                    Next
                End If
                ' Runs even with no matches, which empties dgQB.
                CaricaDgQB(Tab_TC_ind)
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Shows in dg4c the fourth-character variants valid for a date range, minus those that are
    ''' incompatible with the first character of sPrimiTre or with characters two and three.
    ''' sPrimiTre must have at least three characters or Substring throws. The default dates are
    ''' sentinels: an omitted dDal becomes today, and an omitted dAl becomes dDal.
    ''' </summary>
    Public Function dv4C(ByVal sPrimiTre As String, Optional ByVal dDal As Date = #12/31/1899#, Optional ByVal dAl As Date = #12/31/9999#) As Boolean
        Dim dvQuatroCar As DataView
        Dim dvQ_QB As New DataView
        Dim dvTC_QB As New DataView
        Dim iIndex, iCount As Integer
        Dim Expr As String
        Dim bDoppio As Boolean = False
        Dim Tab_4CAR_rw1, Tab_INCPQ_rw1, Tab_INCPTC_rw1 As DataRow

        ' Works on clones filled with copies, so deleting rows from the views below never touches
        ' the tables loaded from the XML.
        Dim Tab_4C As DataTable = Tab_4CAR.Clone
        Dim Tab_QB4C_QUAL As DataTable = Tab_INCOMPQ4C.Clone
        Dim Tab_QB4C_TC As DataTable = Tab_INCOMPTC4C.Clone

        ' Count is converted to Boolean, so a non-zero count means True.
        If Tab_4CAR.Rows.Count Then
            For Each Tab_4CAR_rw As DataRow In Tab_4CAR.Rows
                Tab_4CAR_rw1 = Tab_4C.NewRow
                With Tab_4CAR_rw1
                    .Item(FLD_TABDMQB_Codice) = Tab_4CAR_rw.Item(FLD_TABDMQB_Codice)
                    .Item("progressivo") = Tab_4CAR_rw.Item("progressivo")
                    .Item("descrizione") = Tab_4CAR_rw.Item("descrizione")
                    .Item(FLD_TABDMQB_Dal) = Tab_4CAR_rw.Item(FLD_TABDMQB_Dal)
                    .Item(FLD_TABDMQB_Al) = Tab_4CAR_rw.Item(FLD_TABDMQB_Al)
                End With
                Tab_4C.Rows.Add(Tab_4CAR_rw1)
            Next
        End If

        If Tab_INCOMPQ4C.Rows.Count Then
            For Each Tab_INCPQ_rw As DataRow In Tab_INCOMPQ4C.Rows
                Tab_INCPQ_rw1 = Tab_QB4C_QUAL.NewRow
                With Tab_INCPQ_rw1
                    .Item("qualifica") = Tab_INCPQ_rw.Item("qualifica")
                    .Item("progrqual") = Tab_INCPQ_rw.Item("progrqual")
                    .Item(FLD_TABDMQB_Codice) = Tab_INCPQ_rw.Item(FLD_TABDMQB_Codice)
                    .Item("progr4c") = Tab_INCPQ_rw.Item("progr4c")
                    .Item(FLD_TABDMQB_Dal) = Tab_INCPQ_rw.Item(FLD_TABDMQB_Dal)
                    .Item(FLD_TABDMQB_Al) = Tab_INCPQ_rw.Item(FLD_TABDMQB_Al)
                End With
                Tab_QB4C_QUAL.Rows.Add(Tab_INCPQ_rw1)
            Next
        End If

        If Tab_INCOMPTC4C.Rows.Count Then
            For Each Tab_INCPTC_rw As DataRow In Tab_INCOMPTC4C.Rows
                Tab_INCPTC_rw1 = Tab_QB4C_TC.NewRow
                With Tab_INCPTC_rw1
                    .Item(FLD_TABDMQB_Codice) = Tab_INCPTC_rw.Item(FLD_TABDMQB_Codice)
                    .Item("codtc") = Tab_INCPTC_rw.Item("codtc")
                    .Item("progrtc") = Tab_INCPTC_rw.Item("progrtc")
                    .Item("progr4c") = Tab_INCPTC_rw.Item("progr4c")
                    .Item(FLD_TABDMQB_Dal) = Tab_INCPTC_rw.Item(FLD_TABDMQB_Dal)
                    .Item(FLD_TABDMQB_Al) = Tab_INCPTC_rw.Item(FLD_TABDMQB_Al)
                End With
                Tab_QB4C_TC.Rows.Add(Tab_INCPTC_rw1)
            Next
        End If

        ' With both defaults the range collapses to today, so a variant must be valid on that
        ' single day.
        If dDal = #12/31/1899# Then dDal = Date.Now.Date
        If dAl = #12/31/9999# Then dAl = dDal

        Try
            If Tab_4C.Rows.Count > 0 Then
                Expr = "Dal <= '" & dDal & "'"
                Expr &= " and Al >= '" & dAl & "'"
                dvQuatroCar = Tab_4C.DefaultView
                dvQuatroCar.RowFilter = Expr

                If dvQuatroCar.Count > 0 AndAlso Tab_QB4C_QUAL.Rows.Count > 0 Then
                    ' The first character is matched against qualifica; for "A12" the filter is
                    ' Qualifica = 'A'.
                    Expr = "Qualifica = '" & sPrimiTre.Substring(0, 1) & "'"
                    Expr &= " and dal <= '" & dDal & "'"
                    Expr &= " and Al >= '" & dAl & "'"
                    dvQ_QB = Tab_QB4C_QUAL.DefaultView
                    dvQ_QB.RowFilter = Expr

                    If dvQ_QB.Count > 0 Then
                        iIndex = 0
                        iCount = 0
                        ' The copied rows are newly added, so Delete removes them from the table
                        ' and the view shrinks at once. iIndex therefore advances only when
                        ' nothing was deleted; otherwise the next row has moved into the same
                        ' position.
                        Do
                            bDoppio = False
                            iCount = dvQ_QB.Count - 1
                            Do While iCount >= 0
                                If CStr(dvQuatroCar.Item(iIndex).Item(FLD_TABDMQB_Codice)) = CStr(dvQ_QB.Item(iCount).Item(FLD_TABDMQB_Codice)) Then
                                    dvQuatroCar.Item(iIndex).Delete()
                                    bDoppio = True
                                    Exit Do
                                End If
                                iCount = iCount - 1
                            Loop
                            If bDoppio = False Then iIndex = iIndex + 1
                        Loop While iIndex < dvQuatroCar.Count
                    End If
                End If

                If dvQuatroCar.Count > 0 AndAlso Tab_QB4C_TC.Rows.Count > 0 Then
                    ' Characters two and three are matched against codTC; for "A12" the filter is
                    ' codTC = '12'.
                    Expr = "codTC = '" & sPrimiTre.Substring(1, 2) & "'"
                    Expr &= " and dal <= '" & dDal & "'"
                    Expr &= " and Al >= '" & dAl & "'"
                    dvTC_QB = Tab_QB4C_TC.DefaultView
                    dvTC_QB.RowFilter = Expr

                    If dvTC_QB.Count > 0 Then
                        iIndex = 0
                        iCount = 0
                        Do
                            bDoppio = False
                            iCount = dvTC_QB.Count - 1
                            Do While iCount >= 0
                                If CStr(dvQuatroCar.Item(iIndex).Item(FLD_TABDMQB_Codice)) = CStr(dvTC_QB.Item(iCount).Item(FLD_TABDMQB_Codice)) Then
                                    dvQuatroCar.Item(iIndex).Delete()
                                    bDoppio = True
                                    Exit Do
                                End If
                                iCount = iCount - 1
                            Loop
                            If bDoppio = False Then iIndex = iIndex + 1
                        Loop While iIndex < dvQuatroCar.Count
                    End If
                End If

            End If

            ' When Tab_4C is empty, dvQuatroCar was never assigned and the exception handler
            ' returns False.
            CaricaDg4c(dvQuatroCar)
            dg4c.Visible = True

            Return True

        Catch ex As Exception
            ' Disposing the view does not release the table it came from; this only cleans up
            ' after a failed pass.
            If Not dvQuatroCar Is Nothing Then dvQuatroCar.Dispose()
            dv4C = False
            Exit Function
        Finally
            ' The views are disposed whether or not filtering succeeded.
            If Not dvQ_QB Is Nothing Then dvQ_QB.Dispose()
            If Not dvTC_QB Is Nothing Then dvTC_QB.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' An empty label closes the dialog and keeps the previous m_Codice. Otherwise the trimmed
    ''' label text becomes the result, provided EsisteCodQB agrees, which its shown body always
    ''' does.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lblCodice.Text.Trim <> "" Then
            If EsisteCodQB() Then
                m_Codice = lblCodice.Text.Trim
                Me.Dispose()
            End If
        Else
            Me.Dispose()
        End If
    End Sub

    Private Function EsisteCodQB() As Boolean
        EsisteCodQB = True
    End Function
    ''' <summary>
    ''' Read by the caller after Display returns; it is "" unless Conferma was pressed with a code.
    ''' </summary>
    Public ReadOnly Property CodiceQB() As String
        Get
            Return m_Codice
        End Get
    End Property


    ''' <summary>
    ''' Clears the row selection in the other grids, then puts the clicked variant in place of the
    ''' fourth character. Each clear has its own Try, because a grid with no current row can throw
    ''' and must not stop the rest.
    ''' </summary>
    Private Sub dg4c_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dg4c.Click
        Try

        Catch ex As Exception
            Err.Clear()
        End Try

        Try
            If dgQB.IsSelected(dgQB.CurrentRowIndex) Then
                dgQB.UnSelect(dgQB.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dgQUAL.IsSelected(dgQUAL.CurrentRowIndex) Then
                dgQUAL.UnSelect(dgQUAL.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dgArg.IsSelected(dgArg.CurrentRowIndex) Then
                dgArg.UnSelect(dgArg.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try

            Dim iValue As String = CStr(Me.dg4c.Item(dg4c.CurrentRowIndex, 0))
            If iValue <> "" Then
                ' Keeps the first three characters of the label, so "1230" becomes "1235" when
                ' variant "5" is clicked. If the label is empty, the result is just the variant.
                lblCodice.Text = Mid(lblCodice.Text, 1, 3) & iValue
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the other selections and the chosen code, then loads the clicked topic's codes into
    ''' dgQB through MostraQBARG.
    ''' </summary>
    Private Sub dgArg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgArg.Click
        Try

        Catch ex As Exception
            Err.Clear()
        End Try

        Try
            If dgQB.IsSelected(dgQB.CurrentRowIndex) Then
                dgQB.UnSelect(dgQB.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dgQUAL.IsSelected(dgQUAL.CurrentRowIndex) Then
                dgQUAL.UnSelect(dgQUAL.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dg4c.IsSelected(dg4c.CurrentRowIndex) Then
                dg4c.UnSelect(dg4c.CurrentRowIndex)
            End If
            lblCodice.Text = ""

            MostraQBARG()

        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' A code of four or more characters is taken as it is. A three-character code is shown with a
    ''' fourth character of "0", and its allowed variants are listed in dg4c. Shorter codes change
    ''' nothing except clearing the label.
    ''' </summary>
    Private Sub dgQB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgQB.Click
        lblCodice.Text = ""
        Try
            If dgArg.IsSelected(dgArg.CurrentRowIndex) Then
                dgArg.UnSelect(dgArg.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dgQUAL.IsSelected(dgQUAL.CurrentRowIndex) Then
                dgQUAL.UnSelect(dgQUAL.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dg4c.IsSelected(dg4c.CurrentRowIndex) Then
                dg4c.UnSelect(dg4c.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            Dim iValue As String = CStr(Me.dgQB.Item(dgQB.CurrentRowIndex, 0))
            If iValue.Length > 3 Then
                lblCodice.Text = iValue
                Return
            ElseIf iValue.Length = 3 Then
                lblCodice.Text = iValue & "0"
                ' Passes the sentinel dates, so dv4C filters on today rather than on m_Periodo.
                dv4C(iValue, #12/31/1899#, #12/31/9999#)
            End If

        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Hides any variant list left from an earlier code, then lists the clicked qualifica's
    ''' contribution types in dgQB.
    ''' </summary>
    Private Sub dgQUAL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgQUAL.Click
        Try
            If dgQB.IsSelected(dgQB.CurrentRowIndex) Then
                dgQB.UnSelect(dgQB.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dgArg.IsSelected(dgArg.CurrentRowIndex) Then
                dgArg.UnSelect(dgArg.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            If dg4c.IsSelected(dg4c.CurrentRowIndex) Then
                dg4c.UnSelect(dg4c.CurrentRowIndex)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
        Try
            dg4c.Visible = False

            lblCodice.Text = ""

            MostraTC()

        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Shows only the qualifica grid; dgQB stays hidden until a qualifica is clicked, because
    ''' CaricaDgQB makes it visible again.
    ''' </summary>
    Private Sub rbQual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbQual.Click
        lblCodice.Text = ""
        If rbQual.Checked Then
            dgArg.Visible = False
            dgQB.Visible = False
            dgQUAL.Visible = True
        End If
        lblCodice.Text = ""
    End Sub
End Class
