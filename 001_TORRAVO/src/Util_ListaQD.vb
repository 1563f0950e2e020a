Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

Partial Public Class Util_ListaQD
    Inherits System.Windows.Forms.Form

#Region " Variabili private"
    ''' <summary>
    ''' Holds every table read from QuadroD.xml: QD (amount codes), ARGOMENTI (topics) and QDARG
    ''' (codes per topic); all grid contents are built from it.
    ''' </summary>
    Private DS_QD As DataSet
    ''' <summary>
    ''' QD rows whose dal..al range contains m_Periodo, sorted by code; it is what the grid shows in
    ''' "all codes" mode.
    ''' </summary>
    Private Tab_QD As DataTable
    Private Tab_ARGOMENTI As DataTable

    ''' <summary>
    ''' Column names in the QD and QDARG tables; the copy loops use the code, date and help-text
    ''' ones so both tables fill the same cloned layout.
    ''' </summary>
    Private Const FLD_TABDMQD_Codice As String = "codice"
    Private Const FLD_TABDMQD_Dal As String = "dal"
    Private Const FLD_TABDMQD_Al As String = "al"
    Private Const FLD_TABDMQD_MaskNumDip As String = "Mask1"
    Private Const FLD_TABDMQD_MaskNumGG As String = "Mask2"
    Private Const FLD_TABDMQD_MaskRetrib As String = "Mask3"
    Private Const FLD_TABDMQD_MaskSommaAdeb As String = "Mask4"
    Private Const FLD_TABDMQD_Descr As String = "Descr"
    Private Const FLD_TABDMQD_Aiuto As String = "txt"
    Private Const FLD_TABDMQD_ValUnMax As String = "ValUnMax"
    Private Const FLD_TABDMQD_ValUnMin As String = "ValUnMin"
    Private Const FLD_TABDMQD_Tipo As String = "Tipo"

    Private m_bPrimaVolta As Boolean = True
    ''' <summary>
    ''' Set only by btnOK_Click, so it stays Nothing when the user leaves through the exit button;
    ''' the caller reads it through CodiceQD.
    ''' </summary>
    Private m_Codice As String
    ''' <summary>
    ''' Reference date for both validity filters: a code is listed only if dal &lt;= m_Periodo and
    ''' al &gt;= m_Periodo.
    ''' </summary>
    Private m_Periodo As Date

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Form Display e Caricamento"
    ''' <summary>
    ''' Fixes the period, loads and binds both grids, then blocks in ShowDialog until a button
    ''' disposes the form, after which the caller reads CodiceQD; an empty or non-date periodo falls
    ''' back to the current date.
    ''' </summary>
    Public Function Display(Optional ByVal periodo As String = "") As Boolean

        If periodo <> "" Then
            If IsDate(periodo) Then
                Me.m_Periodo = CDate(periodo)
            Else
                Me.m_Periodo = Today
            End If
        Else
            Me.m_Periodo = Today
        End If

        'carica lista dei codici importo
        CaricaDataSet()

        'di default visualizza lista qd
        CaricaDgQD(Tab_QD)
        ' The topic grid is bound now but stays hidden until the topic radio button is chosen.
        CaricaDgARG()
        dgARG.Visible = False
        dgQD.Visible = True

        ShowDialog()
    End Function

    Private Function CaricaDataSet() As Boolean
        Dim bCaricatoQD As Boolean
        Dim CurrDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The file is looked for under the application base folder, in Controlli\XML\QuadroD.xml.
        Dim ParentDir As String = Path.Combine(CurrDir, "Controlli\XML")
        Try
            Dim sTestoErr As String = ""
            Dim sNomeFileQD As String = ""
            sNomeFileQD = Path.Combine(ParentDir, "QuadroD.xml")
            Me.DS_QD = New DataSet
            ' ReadSchema applies the file's inline schema, so the tables and column types come
            ' from the XML rather than being inferred.
            Me.DS_QD.ReadXml(sNomeFileQD, XmlReadMode.ReadSchema)
            If Me.DS_QD.Tables("QD").Rows.Count > 0 Then
                ' Topics are considered only after QD has rows; any exception while reading leaves
                ' the fields as they were.
                Me.Tab_QD = Me.CaricaQDDG_Periodo
                bCaricatoQD = True
            End If

            If bCaricatoQD Then
                If Me.DS_QD.Tables("ARGOMENTI").Rows.Count > 0 Then
                    Me.Tab_ARGOMENTI = Me.DS_QD.Tables("ARGOMENTI")
                    bCaricatoQD = True
                End If
            End If
        Catch ex As Exception
        End Try
        Return bCaricatoQD
    End Function

    Private Function CaricaDgARG() As Boolean
        Try
            ' Binds the full ARGOMENTI table; topics are not filtered by period, only the codes
            ' under them are.
            Me.dgARG.DataSource = Me.DS_QD.Tables("ARGOMENTI")

            Me.dgARG.TableStyles.Clear()
            Dim TabSt As New DataGridTableStyle()
            TabSt.MappingName = Me.DS_QD.Tables("ARGOMENTI").TableName
            dgARG.TableStyles.Add(TabSt)

            ' Width 0 hides the topic code, yet MostraQDARG still reads it from column 0 of the
            ' current row.
            Me.dgARG.TableStyles(0).GridColumnStyles(0).Width = 0
            Me.dgARG.TableStyles(0).GridColumnStyles(1).Width = 280

            Me.dgARG.TableStyles(0).GridColumnStyles(0).HeaderText = "CODICE"
            Me.dgARG.TableStyles(0).GridColumnStyles(1).HeaderText = "DESCRIZIONE"
        Catch ex As Exception
        End Try
    End Function

    Public ReadOnly Property CodiceQD() As String
        Get
            CodiceQD = Me.m_Codice
        End Get
    End Property

    ''' <summary>
    ''' Used for both the full period list and the per-topic list, so any table passed in must have
    ''' the QD column layout with at least six columns for the index-based styles below.
    ''' </summary>
    Private Function CaricaDgQD(ByVal Tab As DataTable) As Boolean
        Try
            Me.dgQD.DataSource = Tab

            Me.dgQD.TableStyles.Clear()
            Dim TabSt As New DataGridTableStyle()
            TabSt.MappingName = Tab.TableName
            dgQD.TableStyles.Add(TabSt)

            ' Only column 0 (code, 60 px) and column 2 (description, 300 px) are visible; width 0
            ' hides the others.
            Me.dgQD.TableStyles(0).GridColumnStyles(0).Width = 60
            Me.dgQD.TableStyles(0).GridColumnStyles(1).Width = 0
            Me.dgQD.TableStyles(0).GridColumnStyles(2).Width = 300
            Me.dgQD.TableStyles(0).GridColumnStyles(3).Width = 0
            Me.dgQD.TableStyles(0).GridColumnStyles(4).Width = 0
            Me.dgQD.TableStyles(0).GridColumnStyles(5).Width = 0

            Me.dgQD.TableStyles(0).GridColumnStyles(0).HeaderText = "CODICE"
            Me.dgQD.TableStyles(0).GridColumnStyles(2).HeaderText = "DESCRIZIONE"

            ' Making the grid visible here means that after a topic click both grids show side by
            ' side, the topic grid on the left and the codes on the right.
            Me.dgQD.Visible = True
        Catch ex As Exception
        End Try
    End Function

#End Region

#Region "Eventi Form e Griglie"

    Private Sub rbArg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbArg.Click
        lblCodice.Text = ""
        ' Switching mode clears the chosen code so a code picked in the other view is not
        ' confirmed by mistake.
        If rbArg.Checked Then
            Me.dgARG.Visible = True
            Me.dgQD.Visible = False
        End If
    End Sub

    Private Sub rbTutti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTutti.Click
        lblCodice.Text = ""
        If rbTutti.Checked Then
            Me.dgARG.Visible = False
            Me.dgQD.Visible = True
            ' Rebinds the full list because dgQD may still hold a table filtered by a topic.
            CaricaDgQD(Tab_QD)
        End If
    End Sub

    Private Sub dgARG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgARG.Click
        ' Drops the highlight on the old code row, since the code list is about to be replaced by
        ' the clicked topic's codes.
        If dgQD.CurrentRowIndex >= 0 AndAlso Me.dgQD.IsSelected(dgQD.CurrentRowIndex) = True Then
            Me.dgQD.UnSelect(dgQD.CurrentRowIndex)
        End If
        lblCodice.Text = ""

        Me.MostraQDARG()

    End Sub

    Private Function MostraQDARG() As Boolean
        Try
            'carica lookup code
            Dim sCodiceArg As String = Me.dgARG.Item(dgARG.CurrentRowIndex, 0)
            If sCodiceArg <> "" Then
                Dim sFilter As String
                ' The topic code is not quoted, so it is compared as a number; e.g. topic 5 gives
                ' "CodiceARG = 5 and dal <= '<period>' and al >= '<period>'".
                sFilter = "CodiceARG = " & sCodiceArg
                sFilter = sFilter & " and dal <= '" & Me.m_Periodo & "'"
                sFilter = sFilter & " and al >= '" & Me.m_Periodo & "'"

                Dim Tab_QDARG As DataTable = Me.DS_QD.Tables("QDARG")
                Dim P As DataRow()
                ' Matching QDARG rows come back sorted by the codice column.
                P = Tab_QDARG.Select(sFilter, FLD_TABDMQD_Codice)

                'crea nuova tabella e caricala
                Dim Tab As DataTable = Me.DS_QD.Tables("QD").Clone

                ' With no matches the empty clone is still bound, so the code grid shows nothing
                ' for that topic.
                If P.Length > 0 Then
                    Tab.TableName = Tab_QD.TableName
                    For Each dr As DataRow In P
                        Dim NewRow As DataRow = Tab.NewRow

                        With NewRow
                            .Item(FLD_TABDMQD_Codice) = dr.Item(FLD_TABDMQD_Codice)
                            .Item("progressivo") = dr.Item("progressivo")
                            .Item("descr") = dr.Item("descr")
                            .Item(FLD_TABDMQD_Dal) = dr.Item(FLD_TABDMQD_Dal)
                            .Item(FLD_TABDMQD_Al) = dr.Item(FLD_TABDMQD_Al)
                            .Item(FLD_TABDMQD_Aiuto) = dr.Item(FLD_TABDMQD_Aiuto)
                        End With
                        Tab.Rows.Add(NewRow)
                    Next
                End If

                Me.CaricaDgQD(Tab)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Builds the period list: selects QD rows with a string filter on dal/al, then copies each one
    ''' whose dates, converted with CDate, still bracket m_Periodo into a fresh clone of QD.
    ''' </summary>
    Private Function CaricaQDDG_Periodo() As DataTable
        Try
            Dim drElenco As DataRow()
            Dim Tabqd As DataTable = Me.DS_QD.Tables("QD")

            Dim sFilter As String
            sFilter = "dal <= '" & Me.m_Periodo & "'"
            sFilter = sFilter & " and al >= '" & Me.m_Periodo & "'"

            drElenco = Tabqd.Select(sFilter, FLD_TABDMQD_Codice)

            'crea nuova tabella e caricala
            Dim Tab As DataTable = Me.DS_QD.Tables("QD").Clone

            If drElenco.Length > 0 Then ' almeno un record

                Tab.TableName = Me.DS_QD.Tables("QD").TableName
                Dim dr As DataRow
                For Each dr In drElenco
                    ' A row is copied only when this CDate comparison also holds, on top of the
                    ' string-based Select filter.
                    If CDate(dr.Item(FLD_TABDMQD_Dal)) <= Me.m_Periodo AndAlso CDate(dr.Item(FLD_TABDMQD_Al)) >= Me.m_Periodo Then
                        Dim NewRow As DataRow = Tab.NewRow

                        With NewRow
                            .Item(FLD_TABDMQD_Codice) = dr.Item(FLD_TABDMQD_Codice)
                            .Item("progressivo") = dr.Item("progressivo")
                            .Item("descr") = dr.Item("descr")
                            .Item(FLD_TABDMQD_Dal) = dr.Item(FLD_TABDMQD_Dal)
                            .Item(FLD_TABDMQD_Al) = dr.Item(FLD_TABDMQD_Al)
                            .Item(FLD_TABDMQD_Aiuto) = dr.Item(FLD_TABDMQD_Aiuto)
                        End With

                        'aggiunge riga alla tabella per caricamento dg
                        Tab.Rows.Add(NewRow)

                    End If
                Next
            End If

            Return Tab
        Catch ex As Exception
        End Try
    End Function


    Private Sub dgQD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgQD.Click
        Try
            ' Column 0 holds the code; a click on an empty grid ends in the catch and leaves the
            ' label unchanged.
            Dim sCodice As String = Me.dgQD.Item(dgQD.CurrentRowIndex, 0)
            Me.lblCodice.Text = sCodice
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Confirming needs a code in the label; Dispose closes the modal dialog so Display returns
    ''' with m_Codice set.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.lblCodice.Text.Trim <> "" Then
            Me.m_Codice = Me.lblCodice.Text.Trim
            Me.Dispose()
        End If
    End Sub

    Private Sub btnESC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnESC.Click
        ' Closes without touching m_Codice, so CodiceQD keeps its previous value.
        Me.Dispose()
    End Sub

#End Region

End Class
