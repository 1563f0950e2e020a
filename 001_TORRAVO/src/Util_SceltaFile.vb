Imports System.Collections.specialized
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml

''' <summary>
''' Lets the user pick a flat declaration file and then runs it, on the UI thread, through a fixed
''' chain. Elabora checks the file type. CartelleOK checks the working folders and works out the
''' path of the intermediate XML. Flat_XML converts the flat file, UnisciFile_Uni merges it into
''' UNIEMens_Unif\UNiEMens.xml, and CompilaXMLDatiMittente fills gaps in the sender block. Each step
''' reads path fields set by the one before, so their order cannot change. On success the form hides
''' and hands over to Util_GestDM10; on failure the result panel names the first step that failed.
''' </summary>
Public Class Util_SceltaFile
    ''' <summary>
    ''' Full path of the chosen flat file; set only in btnOK_Click, once the file is known to exist.
    ''' </summary>
    Private m_NomeFileDM10_FLAT As String = ""
    ''' <summary>
    ''' Path of the intermediate XML inside the Temp folder; empty until CartelleOK builds it, and
    ''' Flat_XML writes to it.
    ''' </summary>
    Private m_NomeFileDM10_XML As String = ""
    Private m_NomeFileLog As String = ""
    Private m_Msg_DM As String = ""
    Private m_bScegliCartella As Boolean
    Private m_Parent As Object
    Private m_DirTemp_DM As String = ""
    Private m_NomeFileTCTL As String = ""
    Private m_DirValidati As String = ""
    Private Const cstFaseValidazione = 1
    Private Const cstFaseDistinta = 2
    Private Const cstFaseControlli = 3
    Private WithEvents m_VV As Validatore.New2005.Validatore
    Private WithEvents m_TR As Validatore.New2005.Transform
    ''' <summary>
    ''' Set to True when Flat_XML or CartelleOK fails with an exception.
    ''' </summary>
    Private m_bDaErrore As Boolean
    Private m_bDaErroreCartelle As Boolean


#Region "Propietà"

    Public ReadOnly Property FileScelto() As String
        Get
            ' Returns an empty string until the OK button has accepted an existing file.
            Return m_NomeFileDM10_FLAT
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Runs the steps in order; each runs only if the one before returned True. MsgErrore keeps the
    ''' first failure message, because each later message is written only while it is still empty.
    ''' For example, if CartelleOK returns False, MsgErrore becomes "Cartelle di lavoro assenti",
    ''' Flat_XML and the later steps are skipped, and the other messages are not written.
    ''' </summary>
    Private Function Elabora() As Boolean
        Dim MsgErrore As String = ""
        elabora = True
        Dim o1 As New IXSAREN.cFlat_XML

        Try
            With o1
                ' Decides whether the file's type is recognised; if not, no folder or conversion
                ' step runs.
                elabora = .FileDM10(m_NomeFileDM10_FLAT)

            End With

            'If DM UNiEMens
            If (elabora) Then
                'cartelle
                elabora = CartelleOK()
            Else
                MsgErrore = "Non è stato possibile determinare la tipologia del file"
            End If

            If elabora Then
                'flat-->xml
                elabora = Flat_XML()
            Else
                If MsgErrore = "" Then MsgErrore = "Cartelle di lavoro assenti"
            End If


            If elabora Then
                ' xml ->aggr
                elabora = UnisciFile_Uni()
            Else
                If MsgErrore = "" Then MsgErrore = "Trasformazione da Flat a xml non riuscita"
            End If

            If elabora Then
                elabora = CompilaXMLDatiMittente()
            Else
                If MsgErrore = "" Then MsgErrore = "Trasformazione da xml a uniEMensAggr non riuscita"
            End If


            ' The wait cursor is set in btnOK_Click and is reset here, before the next form opens
            ' or an error is shown.
            System.Windows.Forms.Cursor.Current = Cursors.Default

            If elabora Then

                ' The next form receives the merged file's path from UnisciFile_Uni and the
                ' original flat path. Afterwards both forms are disposed, so this screen is not
                ' shown again.
                Dim frm1 As Util_GestDM10
                frm1 = New Util_GestDM10()
                Me.Visible = False
                frm1.Display(m_NomeFileUNIEMENS, m_NomeFileDM10_FLAT)
                If Not frm1 Is Nothing Then frm1.Dispose()
                Me.Dispose()
                Exit Function


            Else
                If MsgErrore = "" Then MsgErrore = "Compilazione Dati Mittente non riuscita"
                lblMsgErr.Text = MsgErrore

                pnlFineElab.Visible = True
                lblElab.Visible = False

            End If

            lblMsgErr.Text = MsgErrore
            pnlFineElab.Visible = True
            lblElab.Visible = False


        Catch ex As Exception
            ' The helpers re-raise their errors with their own name added in front of the source,
            ' so Err.Description here is the message from the step that failed.
            lblMsgErr.Text = Err.Description
            pnlFineElab.Visible = True
            lblElab.Visible = False

        End Try
    End Function

#Region "Form"

    Public Function FormParent() As Object
        Return m_Parent
    End Function

    Private m_NomefileXSD_Local As String = ""
    Private m_NomeFileDM10 As String = ""

    ''' <summary>
    ''' Only fills the text box; nothing runs until OK is pressed. It also hides any earlier result
    ''' panel.
    ''' </summary>
    Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
        lblMsgErr.Text = ""
        pnlFineElab.Visible = False
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Apertura file DM10 flat da elaborare "
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        ' The pattern is *.*, so every file is listed whatever its extension.
        OpenFileDialog1.Filter = "Tutti i files (*.aut)|*.*"
        Try
            OpenFileDialog1.ShowDialog()
            txtNomeFile.Text = OpenFileDialog1.FileName
        Catch
            txtNomeFile.Text = ""

        End Try
    End Sub

    ''' <summary>
    ''' Checks that the path is not blank and that the file exists before starting. The blank check
    ''' trims the text, but File.Exists gets the text as typed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bOK As Boolean = False
        Cursor.Current = Cursors.WaitCursor
        Try
            If Trim(txtNomeFile.Text) <> "" Then
                If File.Exists(txtNomeFile.Text) = True Then
                    m_NomeFileDM10_FLAT = txtNomeFile.Text
                    bOK = True
                Else
                    MsgBox("File non trovato ", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                MsgBox("Scegliere il file da elaborare ", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If bOK Then
                pnlFineElab.Visible = True
                lblElab.Visible = True
                ' Elabora runs on the UI thread, so the form is repainted here to show the
                ' in-progress label before the long work blocks it.
                Me.Refresh()
                Elabora()
            End If
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(Err.Description, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

    Private m_Uni As IXSAREN.bsFusioneFile
    Private m_NomeFileUNIEMENS As String
    Private m_Msg_Uni As String

    ''' <summary>
    ''' Opens the merged file and fills the DatiMittente block. The Tipo attribute gets "1" when it
    ''' is missing, empty or "0". Each sender element that is missing or empty gets the fixed values
    ''' held in the locals below. Returns True only when the DatiMittente node is found. The file is
    ''' saved in both cases.
    ''' </summary>
    Private Function CompilaXMLDatiMittente() As Boolean
        Dim TipoDato As String = "1"
        Dim PF As String = "XYZABC80A01H501K"
        Dim RagSoc As String = "RAGSOCMITTENTE"
        Dim Sede As String = "8800"

        Try
            Dim XMLDoc As XmlDocument
            XMLDoc = New XmlDocument()

            XMLDoc.Load(m_NomeFileUNIEMENS)


            ' An absolute path, so the root element must be DenunceMensili; otherwise nothing is
            ' filled in.
            Dim root As XmlNode = XMLDoc.SelectSingleNode("/DenunceMensili/DatiMittente")
            If Not root Is Nothing Then
                With root
                    ''set TipoDato
                    Dim attr As XmlAttribute = .Attributes("Tipo")
                    If Not attr Is Nothing Then
                        If attr.InnerXml = "" Or attr.InnerXml = "0" Then
                            attr.InnerXml = TipoDato
                        End If

                    Else
                        With .Attributes.Append(CType(XMLDoc.CreateNode(XmlNodeType.Attribute, "Tipo", ""), XmlAttribute))
                            ' Putting a text node into the new attribute gives it its value.
                            .InsertBefore(XMLDoc.CreateTextNode(TipoDato), Nothing)

                        End With
                    End If


                    Dim Child As XmlNode = .SelectSingleNode("CFPersonaMittente")
                    If Not Child Is Nothing Then
                        If Child.InnerXml = "" Then
                            Child.InnerXml = PF

                        End If
                    Else
                        'set CFPersonaMittente
                        With .InsertBefore(XMLDoc.CreateNode(XmlNodeType.Element, "CFPersonaMittente", ""), Nothing)
                            .InsertBefore(XMLDoc.CreateTextNode(PF), Nothing)
                        End With

                    End If

                    'set RagSocMittente
                    Child = .SelectSingleNode("RagSocMittente")
                    If Not Child Is Nothing Then
                        If Child.InnerXml = "" Then
                            Child.InnerXml = RagSoc
                        End If
                    Else
                        With .InsertBefore(XMLDoc.CreateNode(XmlNodeType.Element, "RagSocMittente", ""), Nothing)
                            .InsertBefore(XMLDoc.CreateTextNode(RagSoc), Nothing)
                        End With
                    End If

                    'set CFMittente
                    Child = .SelectSingleNode("CFMittente")
                    If Not Child Is Nothing Then
                        If Child.InnerXml = "" Then
                            Child.InnerXml = PF
                        End If
                    Else
                        With .InsertBefore(XMLDoc.CreateNode(XmlNodeType.Element, "CFMittente", ""), Nothing)
                            .InsertBefore(XMLDoc.CreateTextNode(PF), Nothing)
                        End With
                    End If

                    'set CFSoftwarehouse
                    Child = .SelectSingleNode("CFSoftwarehouse")
                    If Not Child Is Nothing Then
                        If Child.InnerXml = "" Then Child.InnerXml = PF

                    Else
                        With .InsertBefore(XMLDoc.CreateNode(XmlNodeType.Element, "CFSoftwarehouse", ""), Nothing)
                            .InsertBefore(XMLDoc.CreateTextNode(PF), Nothing)
                        End With
                    End If

                    'set SedeINPS
                    Child = .SelectSingleNode("SedeINPS")
                    If Not Child Is Nothing Then
                        If Child.InnerXml = "" Then Child.InnerXml = Sede
                    Else
                        With .InsertBefore(XMLDoc.CreateNode(XmlNodeType.Element, "SedeINPS", ""), Nothing)
                            .InsertBefore(XMLDoc.CreateTextNode(Sede), Nothing)
                        End With
                    End If
                End With
                CompilaXMLDatiMittente = True
            End If
            ' Writes back over the same file that Util_GestDM10 will later receive.
            XMLDoc.Save(m_NomeFileUNIEMENS)

        Catch ex As Exception
            CompilaXMLDatiMittente = False
            ' Re-raises the error with the step name added in front of the source, so Elabora's
            ' handler still catches it.
            Err.Raise(Err.Number, "CompilaXML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

        End Try

    End Function

    ''' <summary>
    ''' Converts the flat file into m_NomeFileDM10_XML. CartelleOK must have run first so that this
    ''' path is set. Any message from the converter is left in m_Msg_DM.
    ''' </summary>
    Private Function Flat_XML() As Boolean
        Try
            m_Msg_DM = ""
            Dim o As New IXSAREN.cFlat_XML
            Flat_XML = o.CreaFileXML(m_NomeFileDM10_FLAT, m_NomeFileDM10_XML, m_Msg_DM)
        Catch ex As Exception
            m_bDaErrore = True
            Flat_XML = False
            Err.Raise(Err.Number, "Flat_XML-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    ''' <summary>
    ''' Only checks; it creates no folders. It needs Temp and UNIEMens_Unif under the application
    ''' base directory, and the flat file itself. On the way it deletes any old Temp\LogVal.xml. It
    ''' names the intermediate XML after the flat file: for example, "denuncia.dat" becomes
    ''' Temp\denuncia_DM10XML.xml.
    ''' </summary>
    Private Function CartelleOK() As Boolean
        Dim ok As Boolean
        Dim Msg As String
        Dim DirUniEMens As String
        Dim m_basedir As String = AppDomain.CurrentDomain.BaseDirectory

        Msg = ""
        Try
            'cartella Temp
            m_DirTemp_DM = Path.Combine(m_basedir, "Temp")


            ok = Directory.Exists(m_DirTemp_DM)
            If ok = False Then

            Else
                ok = File.Exists(m_NomeFileDM10_FLAT)

            End If

            If ok = False Then

            Else
                m_NomeFileLog = m_DirTemp_DM & "\LogVal.xml"

                ' An old validation log is removed so that no earlier result is left in the Temp
                ' folder.
                If File.Exists(m_NomeFileLog) Then File.Delete(m_NomeFileLog)

                Dim FF As String = System.IO.Path.GetFileNameWithoutExtension(m_NomeFileDM10_FLAT)

                FF = FF & "_DM10XML.xml"
                m_NomeFileDM10_XML = System.IO.Path.Combine(m_DirTemp_DM, FF)

            End If

            If ok = False Then

            Else
                'cartella UniEMens
                DirUniEMens = Path.Combine(m_basedir, "UNIEMens_Unif")
                ok = Directory.Exists(DirUniEMens)
            End If

            CartelleOK = ok

        Catch ex As Exception
            m_bDaErrore = True
            m_bDaErroreCartelle = True

            ok = False
            Err.Raise(Err.Number, "CartelleOK-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    ''' <summary>
    ''' Builds the aggregated report in UNIEMens_Unif\UNiEMens.xml from the converted XML, using the
    ''' DM_EM_UniEMens.xslt stylesheet. The path is built by joining strings, so BaseDirectory has
    ''' to end with a separator.
    ''' </summary>
    Private Function UnisciFile_Uni() As Boolean
        Dim NomefileXSLU_Local As String
        Dim DirApp As String = AppDomain.CurrentDomain.BaseDirectory
        m_NomeFileUNIEMENS = DirApp & "UNIEMens_Unif\UNiEMens.xml"

        NomefileXSLU_Local = System.IO.Path.Combine(DirApp, "Controlli\XSLT\DM_EM_UniEMens.xslt")
        Try
            m_Msg_Uni = ""
            UnisciFile_Uni = True
            'Costruisce l'uniemens
            If UnisciFile_Uni = True Then
                m_Uni = New IXSAREN.bsFusioneFile
                With m_Uni
                    UnisciFile_Uni = .GeneraUniemens(m_NomeFileUNIEMENS, m_NomeFileDM10_XML, "", NomefileXSLU_Local)

                End With
            End If
        Catch ex As Exception
            UnisciFile_Uni = False
            ' The source is labelled "Elabora", not the name of this function.
            Err.Raise(Err.Number, "Elabora-->" & Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    ''' <summary>
    ''' Leaves by disposing the form; no step is started.
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Me.Dispose()

    End Sub

End Class
