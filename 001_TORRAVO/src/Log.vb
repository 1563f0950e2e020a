Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

''' <summary>
''' Modal window showing a log or the summary (distinta) of a file. The caller sets Text (the
''' title) and calls Display, which fills the window and waits in ShowDialog until "Ritorno".
''' Phase 1 (schema validation) and phase 3 (extended checks): lists the Errore elements of the
''' log (severity, context, keys, message, arguments). Phase 2: transforms the file with
''' Controlli\XSLT\LogDistinta.xslt into Temp\LogDistinta.html and shows its content.
''' </summary>
Public Class Log

    Private Const cstFaseValidazione As Integer = 1
    Private Const cstFaseDistinta As Integer = 2
    Private Const cstFaseControlli As Integer = 3

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' sNomeFileOrig, when not empty, is the file chosen by the user (the package sNomeFile was
    ''' extracted from) and is the name shown in the summary.
    ''' </summary>
    Public Function Display(ByVal sNomeFile As String, ByVal iFase As Integer, ByVal sNomeFileOrig As String) As Boolean
        Dim sDirBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim iQuanti As Integer

        Display = False
        Try
            If iFase = cstFaseDistinta Then
                Dim sFileHtml As String = Path.Combine(sDirBase, "Temp\LogDistinta.html")
                Dim myTransf As New Validatore.New2005.Transform(Path.Combine(sDirBase, "Controlli\XSLT\LogDistinta.xslt"))
                Dim myWriter As XmlWriter = New XmlTextWriter(sFileHtml, System.Text.Encoding.UTF8)
                Try
                    myTransf.TransformXML(sNomeFile, myWriter, Nothing)
                Finally
                    myWriter.Close()
                    myTransf.Dispose()
                End Try
                If sNomeFileOrig = "" Then sNomeFileOrig = sNomeFile
                lblMsg.Text = "Distinta del contenuto del file " & sNomeFileOrig
                lblQuanti.Visible = False
                lvErrori.Visible = False
                wbLog.Visible = True
                wbLog.Navigate(sFileHtml)
            Else
                If iFase = cstFaseValidazione Then
                    lblMsg.Text = "Errori rilevati nella validazione del file con lo schema"
                Else
                    lblMsg.Text = "Errori rilevati dai controlli sul contenuto del file"
                End If
                iQuanti = CaricaErrori(lvErrori, sNomeFile, 0)
                If iQuanti = 0 Then
                    lblQuanti.Text = "Nessun errore presente"
                Else
                    lblQuanti.Text = "Errori presenti: " & iQuanti
                End If
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.ShowDialog()
            Display = True
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Impossibile visualizzare il file " & sNomeFile & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Fills lv with the Errore elements of the log, one per row: severity, context, the keys as
    ''' "valore: testo" separated by "; ", Msg and the args. With iGravita greater than 0 it takes only
    ''' the errors of that severity and above, as the callers count them. Returns the number of rows.
    ''' </summary>
    Friend Shared Function CaricaErrori(ByVal lv As ListView, ByVal sNomeFile As String, ByVal iGravita As Integer) As Integer
        Dim Navig As XPathNavigator = New XPathDocument(sNomeFile).CreateNavigator()
        Dim sEspressione As String = "//Errore"
        Dim sChiavi As String
        Dim sArg As String

        If iGravita > 0 Then sEspressione = "//Errore[@gravita >= " & iGravita & "]"

        lv.BeginUpdate()
        lv.Items.Clear()
        For Each Errore As XPathNavigator In Navig.Select(sEspressione)
            sChiavi = ""
            For Each Chiave As XPathNavigator In Errore.Select("chiave")
                If sChiavi <> "" Then sChiavi = sChiavi & "; "
                sChiavi = sChiavi & Chiave.GetAttribute("valore", "") & ": " & Chiave.Value
            Next
            sArg = ""
            For Each Arg As XPathNavigator In Errore.Select("arg")
                If sArg <> "" Then sArg = sArg & ", "
                sArg = sArg & Arg.Value
            Next
            Dim Riga As New ListViewItem(Errore.GetAttribute("gravita", ""))
            Riga.SubItems.Add(Errore.GetAttribute("contesto", ""))
            Riga.SubItems.Add(sChiavi)
            Dim Msg As XPathNavigator = Errore.SelectSingleNode("Msg")
            If Msg Is Nothing Then
                Riga.SubItems.Add("")
            Else
                Riga.SubItems.Add(Msg.Value)
            End If
            Riga.SubItems.Add(sArg)
            lv.Items.Add(Riga)
        Next
        lv.EndUpdate()

        Return lv.Items.Count
    End Function

    Private Sub btnTorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTorna.Click
        Me.Dispose()
    End Sub

End Class
