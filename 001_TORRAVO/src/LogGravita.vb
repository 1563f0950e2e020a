Option Strict Off
Option Explicit On

''' <summary>
''' Modal window listing the log errors of a given severity (1 possible errors, 2 forceable
''' errors) after the extended checks. "Continua" sets Continua to True and closes: the caller
''' then enables the management/forcing; "Annulla" or closing the window leave it False.
''' </summary>
Public Class LogGravita

    Private m_bContinua As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Function Display(ByVal sNomeFileLog As String, ByVal iGravita As Integer) As Boolean
        Dim iQuanti As Integer

        m_bContinua = False
        Display = False
        Try
            If iGravita = 1 Then
                lblMsg.Text = "Sono presenti possibili errori nel file." & vbCrLf & "Continua: prosegue l'elaborazione.    Annulla: torna senza proseguire."
            Else
                lblMsg.Text = "Sono presenti errori forzabili nel file." & vbCrLf & "Continua: prosegue l'elaborazione.    Annulla: torna senza proseguire."
            End If
            iQuanti = Log.CaricaErrori(lvErrori, sNomeFileLog, iGravita)
            lblQuanti.Text = "Errori di gravità " & iGravita & ": " & iQuanti

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.ShowDialog()
            Display = True
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Impossibile visualizzare il file " & sNomeFileLog & ": " & Err.Description, MsgBoxStyle.Critical)
        End Try
    End Function

    Public ReadOnly Property Continua() As Boolean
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
