Option Strict Off
Option Explicit On

Imports System.Xml.XPath
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports INPSZip
Imports System.Windows.Forms
Imports IXSAREN

''' <summary>
''' Form where the user picks a file to process: btnOK_Click checks the path and stores it in
''' m_NomeFile, ScegliTipoElaborazione classifies the file and opens the matching processing screen,
''' then hides and disposes this form; any failure is shown in lblMsgErr inside pnlFineElab, which
''' stays hidden until there is a message.
''' </summary>
Public Class SceltaIniziale
    ''' <summary>
    ''' Set only in btnOK_Click, after File.Exists confirms the path, so FileScelto returns Nothing
    ''' until OK succeeds.
    ''' </summary>
    Private m_NomeFile As String
    Private m_bScegliCartella As Boolean
    Private m_Parent As Object

    '--------------------------------------------------------------------------------
    Public ReadOnly Property FileScelto() As String
        Get
            FileScelto = m_NomeFile
        End Get
    End Property

    Public Function Display() As Boolean
        Display = True
        Try

        Catch ex As Exception
            Display = False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a processing screen was opened and False when an error message was shown
    ''' instead. The extension is compared after ToUpper, so ".inps" and ".INPS" both mean a zipped
    ''' package and the file is not parsed at all. Any other file is first loaded as XML; if that
    ''' fails, a non-.XML file becomes a flat DM10 candidate, while a .XML file stops here with the
    ''' parser's error text. Example: "dm10.txt" fails to parse, its extension ".TXT" is not ".XML",
    ''' so bCercaDMFlat is set and cFlat_XML decides later.
    ''' </summary>
    Private Function ScegliTipoElaborazione() As Boolean
        Dim xmlDoc As XPathDocument = Nothing
        Dim sTmp As String = ""
        Dim bcerca As Boolean = False
        Dim bCercaEM As Boolean = False
        Dim bcercaZip As Boolean = False
        Dim bCercaDM As Boolean = False
        Dim bCercaDMFlat As Boolean = False
        Dim bCercaRetr As Boolean = False
        Dim bCercaUniEmens As Boolean = False

        Dim sErrore As String = ""
        Dim xpNav As XPathNavigator
        Dim xpCmp As XPathExpression
        Dim xpElenco As XPathNodeIterator

        ScegliTipoElaborazione = True

        Dim sExtension As String = ""

        sExtension = System.IO.Path.GetExtension(m_NomeFile)

        If sExtension.ToUpper = ".INPS" Then
            bcercaZip = True
        Else
            Try
                'Per prima cosa cerco se è un singolo file Xml
                xmlDoc = New XPathDocument(m_NomeFile)
            Catch ex As Exception
                sTmp = Err.Description.Trim
                If sExtension.ToUpper <> ".XML" Then
                    bCercaDMFlat = True
                    ScegliTipoElaborazione = True
                Else
                    ScegliTipoElaborazione = False
                    lblMsgErr.Text = "Non è stato possibile determinare la tipologia del file: "
                    lblMsgErr.Text &= sTmp
                    pnlFineElab.Visible = True
                End If
            End Try
        End If
        If ScegliTipoElaborazione Then

            ' Undoes the wait cursor set by btnOK_Click before any processing screen is shown.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Try
                ' xmlDoc exists only on this path, since the zip and flat cases never load it.
                ' Both names are evaluated from the document root, so they match only when the
                ' root element itself carries that name.
                If Not bcercaZip AndAlso Not bCercaDMFlat Then
                    xpNav = xmlDoc.CreateNavigator()
                    xpCmp = xpNav.Compile("DenunceMensili")
                    xpElenco = xpNav.Select(xpCmp)
                    If xpElenco.Count > 0 Then
                        bCercaUniEmens = True
                    End If

                    xpCmp = xpNav.Compile("DenunceRetributiveMensili")
                    xpElenco = xpNav.Select(xpCmp)
                    If xpElenco.Count > 0 Then
                        bCercaEM = True
                    End If
                End If
                ' Select Case True runs the first case whose flag is True, so the case order sets
                ' priority: flat, then the DenunceRetributiveMensili root, then zip, then the
                ' DenunceMensili root. The zip and flat flags are never both set.
                Select Case True
                    Case bCercaDMFlat
                        Dim oCflatXML As New cFlat_XML

                        ' Parsing failed, so FileDM10 is the second check that the content really
                        ' is a DM10 flat file before GestDM10Flat is used.
                        Dim bFileDM As Boolean = oCflatXML.FileDM10(m_NomeFile)
                        oCflatXML = Nothing
                        If bFileDM Then
                            Dim oGest As New GestDM10Flat
                            ' Each branch hides this form, waits for oGest.Display to return,
                            ' disposes the processing screen, then disposes this form, so control
                            ' does not come back to the file choice.
                            Me.Visible = False

                            Try
                                oGest.Display(m_NomeFile, "")
                            Finally
                                If Not oGest Is Nothing Then
                                    oGest.Dispose()
                                End If
                            End Try
                            Me.Dispose()
                        Else
                            ScegliTipoElaborazione = False

                            sTmp = "Non è stato possibile determinare la tipologia del file"

                            lblMsgErr.Text = sTmp
                            pnlFineElab.Visible = True
                        End If
                    Case bCercaEM
                        Dim oGest As New GestEMens
                        Me.Visible = False
                        Try
                            oGest.Display(m_NomeFile, "", Nothing)
                        Finally
                            If Not oGest Is Nothing Then
                                oGest.Dispose()
                            End If
                        End Try
                        Me.Dispose()
                    Case bcercaZip
                        Dim oGest As New GestEMens_Zip
                        Me.Visible = False
                        Try
                            oGest.Display(m_NomeFile, "", Nothing)
                        Finally
                            If Not oGest Is Nothing Then
                                oGest.Dispose()
                            End If
                        End Try
                        Me.Dispose()
                    Case bCercaUniEmens
                        Dim oGest As New GestUniEMens
                        Me.Visible = False
                        Try
                            oGest.Display(m_NomeFile, Nothing)
                        Finally
                            If Not oGest Is Nothing Then
                                oGest.Dispose()
                            End If
                        End Try
                        Me.Dispose()

                    ' The file parsed as XML but its root element matches neither expected name.
                    Case Else
                        sTmp = "Attenzione:  non è stato possibile individuare la tipologia del file."
                        lblMsgErr.Text = sTmp
                        pnlFineElab.Visible = True
                        ScegliTipoElaborazione = False
                End Select
            Catch ex As Exception
                ' Any exception raised during classification or inside a processing screen lands
                ' here; pnlScelta is hidden too, so from then on only Uscita is usable on this
                ' form.
                sTmp = Err.Description
                lblMsgErr.Text = sTmp
                pnlFineElab.Visible = True
                pnlScelta.Visible = False
                Me.Visible = True
                ScegliTipoElaborazione = False
            End Try
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Function

    Public Function FormParent() As Object
        FormParent = m_Parent
    End Function

    ''' <summary>
    ''' Clears any earlier error first. The filter pattern *.* lists every file, so .INPS packages
    ''' and flat files can also be picked. The box receives whatever FileName holds after the dialog
    ''' closes, including when it is cancelled.
    ''' </summary>
    Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
        lblMsgErr.Text = ""
        pnlFineElab.Visible = False
 
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Apertura file UniEMens aggregato da elaborare "
        OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
        OpenFileDialog1.Filter = "Tutti i files (*.xml)|*.*"
        Try
            OpenFileDialog1.ShowDialog()
            txtNomeFile.Text = OpenFileDialog1.FileName
        Catch
            txtNomeFile.Text = ""
        End Try
    

    End Sub

    ''' <summary>
    ''' A blank or missing path shows a message box and returns without calling
    ''' ScegliTipoElaborazione. Its result is not used here, because it has already reported its own
    ''' errors on the form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bFileOK As Boolean = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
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

                ScegliTipoElaborazione()

            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Disposing closes the form without choosing a file, so m_NomeFile keeps whatever value it
    ''' had.
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Me.Dispose()
    End Sub
End Class
