Option Strict Off
Option Explicit On
Imports INPSTOOLS
Imports System.IO
Imports IXSAREN

''' <summary>
''' Dialog for choosing a validated package file. After OK with an existing path, m_NomeFile holds
''' that path and the form disposes itself. The caller then reads FileScelto, which stays Nothing if
''' the user leaves with Ritorno.
''' </summary>
Public Class SceltaFile
    Private m_NomeFile As String
    Private m_bScegliCartella As Boolean

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        Me.Dispose()
    End Sub

    '--------------------------------------------------------------------------------
    Public ReadOnly Property FileScelto() As String
        Get
            FileScelto = m_NomeFile
        End Get
    End Property
    '--------------------------------------------------------------------------------

    Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Apertura file UniEMens aggregato da elaborare "
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        ' Unlike SceltaIniziale, this filter lists only *.INPSu1 files.
        OpenFileDialog1.Filter = "Tutti i files (*.INPSu1)|*.INPSu1"
        Try
            OpenFileDialog1.ShowDialog()
            txtNomeFile.Text = OpenFileDialog1.FileName
        Catch
            txtNomeFile.Text = ""
            btnEsci.Enabled = True
        End Try
        btnEsci.Enabled = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bFileOK As Boolean = False
        ' Ritorno is disabled while the path is checked. When a check fails and the method exits
        ' early, it stays disabled until Scelta file is clicked again, which re-enables it.
        btnEsci.Enabled = False
        If Trim(txtNomeFile.Text) <> "" Then
            If System.IO.File.Exists(txtNomeFile.Text) Then
                m_NomeFile = txtNomeFile.Text
                bFileOK = True
            Else
                MsgBox("File non trovato ", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                Exit Sub
            End If
        Else
            MsgBox("Scegliere il file da elaborare ", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Exit Sub
        End If
        If bFileOK Then
            ' Closing the form is the signal of success; the chosen path is left in m_NomeFile for
            ' FileScelto.
            Me.Dispose()
        Else
            btnEsci.Enabled = True
        End If
    End Sub

End Class
