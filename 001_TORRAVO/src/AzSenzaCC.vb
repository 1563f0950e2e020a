Option Strict Off
Option Explicit On
Imports System.Xml.XPath

''' <summary>
''' Modal window listing the contribution positions (Matricola, AnnoMeseDenuncia) of the UniEMens
''' file that lack CaratteristicheContributive/CSC and for which the retrieval failed.
''' "Continua elaborazione" sets ContinuaElaborazione to True and the caller moves on to the
''' extended checks; "Ritorno" or closing the window leave it False.
''' </summary>
Public Class AzSenzaCC

    Private m_bContinua As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Function Display(ByVal sNomeFile As String) As Boolean
        Dim Navig As XPathNavigator
        Dim Nodo As XPathNavigator

        m_bContinua = False
        Display = False
        Try
            Navig = New XPathDocument(sNomeFile).CreateNavigator()
            lvPosizioni.BeginUpdate()
            lvPosizioni.Items.Clear()
            ' Same condition used to retrieve the contribution characteristics; the month
            ' is that of the Azienda the position belongs to.
            For Each Pos As XPathNavigator In Navig.Select("*//Azienda/PosContributiva[not(CaratteristicheContributive/CSC)]")
                Dim Riga As New ListViewItem("")
                Nodo = Pos.SelectSingleNode("Matricola")
                If Not Nodo Is Nothing Then Riga.Text = Nodo.Value
                Nodo = Pos.SelectSingleNode("../AnnoMeseDenuncia")
                If Nodo Is Nothing Then
                    Riga.SubItems.Add("")
                Else
                    Riga.SubItems.Add(Nodo.Value)
                End If
                lvPosizioni.Items.Add(Riga)
            Next
            lvPosizioni.EndUpdate()

            lblMsg.Text = "Posizioni contributive prive delle caratteristiche contributive (CSC)" & vbCrLf & _
                          "Continua elaborazione: prosegue con i controlli del contenuto del file."
            lblQuanti.Text = "Posizioni senza CSC: " & lvPosizioni.Items.Count

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.ShowDialog()
            Display = True
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Impossibile visualizzare il file " & sNomeFile & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Function

    Public ReadOnly Property ContinuaElaborazione() As Boolean
        Get
            Return m_bContinua
        End Get
    End Property

    Private Sub btnContinua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinua.Click
        m_bContinua = True
        Me.Dispose()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        m_bContinua = False
        Me.Dispose()
    End Sub

End Class
