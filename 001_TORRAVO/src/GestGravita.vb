Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.Object
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Xml.Xsl

Imports System.Windows.Forms.DialogResult


Public Class GestGravita
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a position number with a declaration period, identifying one contribution section that
    ''' carries a serious error; CaricaErroriDM10 builds the list and SalvaForzato uses both values
    ''' to find the section in the declaration.
    ''' </summary>
    Class DM10
        Private m_Matricola As String
        Private m_Periodo As String

        ReadOnly Property Matricola As String
            Get
                Return Me.m_Matricola
            End Get
        End Property

        ReadOnly Property Periodo As String
            Get
                Return Me.m_Periodo
            End Get
        End Property

        Public Sub New(ByVal matr As String, ByVal periodo As String)
            m_Matricola = matr
            m_Periodo = periodo
        End Sub

    End Class

    ''' <summary>
    ''' Outcome read through Continua once the window closes: 0 when the user returns, 1 after
    ''' forcing, 2 after cancelling or a failed save.
    ''' </summary>
    Private m_Continua As Integer = 0
    Private m_nomeFileErr As String
    Private m_nomeFileUniEMens As String
    Private m_XDomOrigine As XmlDocument
    Private m_XDomDestinazione As XmlDocument
    ''' <summary>
    ''' Zero-based position in m_ArrayList of the entry shown now; the counter label shows it plus
    ''' one.
    ''' </summary>
    Private m_IdFile As Integer
    Private m_ArrayList As ArrayList

    ''' <summary>
    ''' Stays unset unless SalvaForzato writes the copy, so CaricaErroriDM10 changes the caller's
    ''' file name only after a save.
    ''' </summary>
    Private m_NomeFileForzato As String

    ''' <summary>
    ''' Renders the error report for entry id through the XSLT into a temporary HTML file and loads
    ''' it in the browser. Only id 0 opens the modal window; later calls come from btnContinua_Click
    ''' while the window is already open and just refresh its content. The same output file is
    ''' overwritten on each call.
    ''' </summary>
    Public Function Display(ByVal id As Integer, Optional ByVal SoloVisualizzazione As Boolean = False) As Boolean

        Dim ParametroXSLT As Validatore.XSLTArgument
        Dim sPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim sNomeFileErrori As String
        Dim nomeXslt As String

        sNomeFileErrori = Path.Combine(sPath, "Temp\LogErrDM10.html")
        nomeXslt = Path.Combine(sPath, "Controlli\XSLT\LogErrDM10.xslt")
        Dim myWriter As XmlWriter = Nothing

        Dim myXslArg As XsltArgumentList = New XsltArgumentList
        Cursor.Current = Cursors.WaitCursor
        m_IdFile = id
        ' With three entries and m_IdFile 0 this reads "n. 1 di 3"; m_ArrayList must already be
        ' filled by CaricaErroriDM10.
        lblQuanti.Text = "Forzatura del DM10 n. " & m_IdFile + 1 & " di " & m_ArrayList.Count & " errati"

        Try
            Dim voceDm10 As DM10
            'Passo per l'xsl i parametri globali
            voceDm10 = CType(m_ArrayList.Item(m_IdFile), DM10)
            ' The XSLT receives three parameters: the current timestamp, plus the position and
            ' period that select which part of the error file it renders.
            ParametroXSLT.Name = "oggi"
            ParametroXSLT.Value = Global.Microsoft.VisualBasic.Strings.Format(Date.Now, "yyyy-MM-ddTHH:mm:ss")
            myXslArg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value.ToString)

            ParametroXSLT.Name = "matr"
            ParametroXSLT.Value = voceDm10.Matricola
            myXslArg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)

            ParametroXSLT.Name = "periodo"
            ParametroXSLT.Value = voceDm10.Periodo
            myXslArg.AddParam(ParametroXSLT.Name, "", ParametroXSLT.Value)

            myWriter = New XmlTextWriter(sNomeFileErrori, System.Text.Encoding.UTF8)

            Dim myTransf As Validatore.New2005.Transform = New Validatore.New2005.Transform(nomeXslt)
            If Not (IsNothing(myTransf)) Then
                If (myTransf.TransformXML(Me.m_nomeFileErr, myWriter, myXslArg)) Then
                    myWriter.Close()
                    myWriter = Nothing
                End If
            End If

            'Carico il file XML contenente il DM10
            wbLog.Navigate(sNomeFileErrori)
            Cursor.Current = Cursors.Default

            ' ShowDialog blocks here until the form is disposed by one of the buttons, so the
            ' caller of Display(0) resumes only after the user has decided.
            If id = 0 Then
                Me.ShowDialog()
            End If
        Catch exc As Exception
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        Finally
            If Not IsNothing(myWriter) Then myWriter.Close()
        End Try
    End Function

    ReadOnly Property Continua() As Integer
        Get
            Continua = Me.m_Continua
        End Get
    End Property

    Private Sub btnContinua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinua.Click
        ' On the last entry the user has seen every faulty section, so all of them are forced at
        ' once; otherwise the next report is shown.
        If m_IdFile = m_ArrayList.Count - 1 Then
            SalvaForzato()
            wbLog.Dispose()
            Me.m_Continua = 1
        Else
            m_IdFile = m_IdFile + 1
            Display(m_IdFile)

        End If
    End Sub
    ''' <summary>
    ''' Writes a copy of the declaration beside the original with "_Forz" added to the name, e.g.
    ''' denuncia.xml becomes denuncia_Forz.xml. In that copy it adds Forzato="1" to every listed
    ''' section, then disposes the form to end ShowDialog. Returns False and sets m_Continua to 2
    ''' when loading, matching or saving throws.
    ''' </summary>
    Private Function SalvaForzato() As Boolean
        Dim XDocNew As XmlDocument
        Dim idx As Integer
        Dim voceDm10 As DM10
        Dim matr As String = ""
        Dim periodo As String = ""
        Dim nomeBase As String
        Dim esito As Boolean


        nomeBase = Path.GetFileNameWithoutExtension(m_nomeFileUniEMens)
        Dim parentFolder As String = Path.GetDirectoryName(m_nomeFileUniEMens)
        m_NomeFileForzato = Path.Combine(parentFolder, nomeBase + "_Forz.xml")
        '   Apro l'XML originale
        esito = True
        Try
            XDocNew = New XmlDocument
            XDocNew.Load(m_nomeFileUniEMens)
            'Ciclo per tutti gli elementi trovati
            '**************
            For idx = 0 To m_ArrayList.Count - 1

                voceDm10 = CType(m_ArrayList.Item(idx), DM10)
                With voceDm10
                    matr = .Matricola
                    periodo = .Periodo
                End With

                ' Finds the section under the Azienda whose AnnoMeseDenuncia equals the period and
                ' the PosContributiva whose Matricola equals the position. When nothing matches,
                ' node1 is Nothing and the next access throws, which reaches the Catch below.
                Dim node1 As XmlNode = XDocNew.SelectSingleNode("*//Azienda[AnnoMeseDenuncia = '" & periodo & "']/PosContributiva[Matricola = '" & matr & "']/DM10")

                With node1
                    Dim attr = XDocNew.CreateAttribute("Forzato")
                    attr.Value = "1"
                    node1.Attributes.Append(attr)
                End With
            Next
            XDocNew.Save(Me.m_NomeFileForzato)
            Me.m_Continua = 1
            Me.Dispose()
            '**************
        Catch exc As Exception
            Me.m_NomeFileForzato = ""
            Me.m_Continua = 2
            esito = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        End Try
        Return esito

    End Function

    ''' <summary>
    ''' Collects the serious contribution-section errors from the error file, shows the window when
    ''' there is at least one, and after it closes puts the forced copy's path into
    ''' NomeFileUniEMens. Returns False only when reading the error file throws. If no error
    ''' qualifies, no window is shown and the file name is left as it was.
    ''' </summary>
    Public Function CaricaErroriDM10(ByVal nomeFileErr As String, ByRef NomeFileUniEMens As String) As Boolean
        Dim r As Boolean = True

        Dim bMatricolaNuova As Boolean
        Dim bAziendaNuova As Boolean
        Dim bPeriodoNuovo As Boolean

        Dim xfn As XPath.XPathNavigator
        Dim xpndi As XPath.XPathNodeIterator
        Dim xpExpr As XPath.XPathExpression
        Dim xap As XPath.XPathDocument


        Dim precCF As String = ""
        Dim precPeriodo As String = ""
        Dim xpathString As String
        Dim precMatricola As String = ""

        lblMsg.Text = "Attenzione!" & vbCrLf
        lblMsg.Text &= "L'utilizzo della forzatura comporta l'invio di DM10 errati." & vbCrLf
        lblMsg.Text &= "Le successive fasi di controllo potrebbero richiedere la rettifica del DM10." & vbCrLf
        m_nomeFileUniEMens = NomeFileUniEMens
        m_nomeFileErr = nomeFileErr
        Try
            m_ArrayList = New ArrayList

            '   Leggo il file degli errori e cerco gli eventuali errori di forzatura
            m_nomeFileErr = nomeFileErr
            xap = New XPathDocument(m_nomeFileErr)
            xfn = xap.CreateNavigator()
            ' Keeps only errors with gravita 2 whose contesto is one of quadri A, B, D or F of the
            ' DM10.
            xpathString = "*//Errore[@gravita='2' and ((@contesto='DM10-QuadroA') or (@contesto='DM10-QuadroB') or (@contesto='DM10-QuadroD') or (@contesto='DM10-QuadroF'))]"
            xpExpr = xfn.Compile(xpathString)
            xpndi = xfn.Select(xpExpr)

            ' Several errors can point to the same section, so an entry is added only when its
            ' company, period or position differs from the error before it. For example, errors
            ' (A, 202301, M1), (A, 202301, M1), (A, 202301, M2) give two entries, since the second
            ' matches the first in all three values.
            Do While xpndi.MoveNext()
                bAziendaNuova = True
                bPeriodoNuovo = True
                bMatricolaNuova = True

                If xpndi.Current.MoveToFirstChild Then    'valori/errore/localizzazione
                    ' This uses the same iterator, not a new one, so moving Current walks the
                    ' child elements of the current error; Continue Do jumps to the MoveToNext
                    ' test.
                    Dim xpndiSubNode As XPath.XPathNodeIterator = xpndi
                    Do

                        Select Case xpndiSubNode.Current.GetAttribute("valore", "")
                            Case "CFAzienda"        'indice Azienda
                                If precCF = xpndiSubNode.Current.Value Then
                                    bAziendaNuova = False
                                    Continue Do
                                End If
                                precCF = xpndiSubNode.Current.Value
                                Continue Do
                            Case "AnnoMeseDenuncia"        'indice Periodo
                                If precPeriodo = xpndiSubNode.Current.Value Then
                                    bPeriodoNuovo = False
                                    Continue Do
                                End If
                                precPeriodo = xpndiSubNode.Current.Value
                                Continue Do
                            Case "Matricola"
                                If precMatricola = xpndiSubNode.Current.Value Then
                                    bMatricolaNuova = False
                                Else
                                    precMatricola = xpndiSubNode.Current.Value
                                End If
                                Continue Do
                            Case Else
                                Continue Do
                        End Select

                    Loop While xpndiSubNode.Current.MoveToNext()

                    ' If an error has none of the three children, all flags stay True and an entry
                    ' is added with the values carried over from the previous error.
                    If bAziendaNuova Or bMatricolaNuova Or bPeriodoNuovo Then
                        m_ArrayList.Add(New DM10(precMatricola, precPeriodo))
                    End If
                End If

            Loop
            If m_ArrayList.Count > 0 Then
                Display(0)
            End If
            ' Display(0) has returned by now, so this sees whether the user forced the sections. A
            ' name that was never set compares equal to "" in Visual Basic, so it counts as no
            ' copy.
            If m_NomeFileForzato <> "" Then
                NomeFileUniEMens = m_NomeFileForzato
            End If



        Catch exc As Exception
            r = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, MsgBoxStyle.Critical)
        End Try
        Return (r)
    End Function

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' Cancel and Return both close the window without writing the copy and differ only in the
        ' code left in Continua.
        m_Continua = 2
        Me.Dispose()
    End Sub

    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        m_Continua = 0
        Me.Dispose()
    End Sub

    Private Sub lblSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSpace.Click

    End Sub

    ''' <summary>
    ''' Keeps the message centred and lines the buttons up from the right edge with 40-pixel gaps.
    ''' With a width of 1000, btnContinua sits at 822, btnAnnulla at 822 - 165 - 40 = 617, and
    ''' btnEsc at 617 - 75 - 40 = 502.
    ''' Under Mono it runs again once the form is shown, after the font autoscaling has moved the controls.
    ''' </summary>
    Private Sub GestGravita_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize, Me.Shown
        lblMsg.Left = CInt((Me.Width - lblMsg.Width) / 2)
        lblSpace.Left = lblMsg.Left
        lblQuanti.Left = lblMsg.Left

        btnContinua.Top = Me.Height - btnContinua.Height - 40
        btnAnnulla.Top = btnContinua.Top
        btnEsc.Top = btnContinua.Top

        btnContinua.Left = Me.Width - btnContinua.Width - 20
        btnAnnulla.Left = btnContinua.Left - btnAnnulla.Width - 20 - 20
        btnEsc.Left = btnAnnulla.Left - btnEsc.Width - 20 - 20

        wbLog.Top = 100
        wbLog.Left = 0
        wbLog.Width = Me.Width
        ' The browser gets the height left after the buttons, the message, both spacers and the
        ' counter label, less a 40-pixel margin.
        wbLog.Height = Me.Height - btnContinua.Height - lblMsg.Height - lblSpace.Height - lblSpace1.Height - lblQuanti.Height - 40
    End Sub
End Class
