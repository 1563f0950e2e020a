Option Explicit On 

''' <summary>
''' Shows a modal dialog that collects proxy server, port, user, domain and, outside utility mode, a
''' password, and prefills the fields from an XML connection file when one exists. Display stores
''' the file path and the mode, adapts the texts, reads the file, then blocks in ShowDialog until a
''' button handler disposes the form. OK validates the fields, copies them into the member fields
''' and writes the XML through SalvaFile. The other two buttons close without saving, and one of
''' them deletes the file. After Display returns, the caller reads the outcome from Continua and the
''' typed password from Password.
''' </summary>
Public Class GestConn
    Inherits System.Windows.Forms.Form

#Region " Declaration "
    ''' <summary>
    ''' Stays False unless OK saves successfully, so the return and direct-connection buttons both
    ''' report False to the caller.
    ''' </summary>
    Private m_bContinua As Boolean = False
    Private m_UserName As String
    ''' <summary>
    ''' Set only from the text box in btnOK_Click and never written by SalvaFile, so a reopened
    ''' dialog always starts with an empty password.
    ''' </summary>
    Private m_Password As String
    Private m_Domain As String
    Private m_NomeServer As String
    Private m_NumeroPorta As String
    Private m_nomeFileConn As String
    ''' <summary>
    ''' In utility mode the password is hidden and OK only requires one non-empty field (ImpostaOk);
    ''' otherwise the user/password pair is checked.
    ''' </summary>
    Private m_bDaUtility As Boolean
#End Region

#Region " Form Methods "

    ''' <summary>
    ''' NomeFile is the path read here, written by SalvaFile and deleted by btnRipristina_Click. All
    ''' setup must finish before ShowDialog, which blocks until a handler disposes the form.
    ''' </summary>
    Public Function Display(ByVal NomeFile As String, Optional ByVal DaUtility As Boolean = False) As Boolean
        
        System.Windows.Forms.Cursor.Current = Cursors.Default
        m_bDaUtility = DaUtility

        m_nomeFileConn = NomeFile


        If m_bDaUtility = True Then
            Label2.Visible = False
            txtPassWord.Visible = False
            lblUtente.Text = "(**) Se necessario immettere Utente e Dominio attraverso i quali si accede alla rete locale "
            txtMsg.Text = "   Attenzione:" & vbCrLf
            txtMsg.Text = txtMsg.Text & "   impostare i parametri di collegamento solo se l'accesso agli archivi dell'LANDERIO da questa " & vbCrLf
            txtMsg.Text = txtMsg.Text & "   stazione di lavoro non è riuscito e si accede ad Internet tramite Server Proxy."
        Else
            lblUtente.Text = "(**) Se necessario immettere Utente, Password  e Dominio attraverso i quali si accede alla rete locale "
            txtMsg.Text = "   Attenzione:" & vbCrLf
            txtMsg.Text = txtMsg.Text & "   L'accesso agli archivi dell'LANDERIO da questa stazione di lavoro non è riuscito." & vbCrLf

            txtMsg.Text = txtMsg.Text & "   Attivare la connessione  o, se collegati ad un Server, impostare i parametri di collegamento: "

        End If
        lblServer.Text = "(*) I dati sono rilevabili accedendo ad Internet/Strumenti/Opzioni Internet  -- Connessione  --  Impostazioni Lan"

        'SE ESISTE FILE LEGGI PARAMETRI E POPOLAT CAMPI
        If System.IO.File.Exists(m_nomeFileConn) = True Then
            'leggi parametri e inizializza campi
            If m_bDaUtility = False Then
                ' When a saved file exists outside utility mode, this shorter message replaces the
                ' failure notice set above.
                txtMsg.Text = vbCrLf & "  Impostazione o modifica dei parametri di collegamento per l'accesso agli archivi dell'LANDERIO" & vbCrLf
                txtPassWord.Focus()
            End If

            ' The direct-connection button appears only when there is a file it can delete.
            btnRipristina.Visible = True

            Dim Doc As System.Xml.XPath.XPathDocument
            Dim Settings As New System.Xml.XmlReaderSettings
            ' With DTD processing prohibited and no resolver, reading the file fetches no external
            ' resources.
            Settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            Settings.XmlResolver = Nothing
            Using Reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(m_nomeFileConn, Settings)
                Doc = New System.Xml.XPath.XPathDocument(Reader)
            End Using
            Dim NavDoc As System.Xml.XPath.XPathNavigator = Doc.CreateNavigator

            Dim XpathExpr As System.Xml.XPath.XPathExpression
            XpathExpr = NavDoc.Compile("/Connessione")

            Dim Iter As System.Xml.XPath.XPathNodeIterator
            Iter = NavDoc.Select(XpathExpr)

            If Iter.Count > 0 Then
                With Iter
                    ' The loop below starts at the second child through MoveToNext, so the first
                    ' child's value is taken here. Utente is that first child in the order
                    ' SalvaFile writes.
                    .MoveNext()
                    .Current.MoveToFirstChild()
                    m_UserName = .Current.Value
                    Do While .Current.MoveToNext()
                        Select Case .Current.Name
                            Case "Utente"
                                m_UserName = .Current.Value
                            Case "Dominio"
                                m_Domain = .Current.Value
                            Case "NomeServer"
                                m_NomeServer = .Current.Value
                            Case "NumeroPorta"
                                m_NumeroPorta = .Current.Value
                        End Select
                    Loop
                End With

            End If

            ' Elements absent from the file leave their fields Nothing, which shows as an empty
            ' box.
            txtUtente.Text = m_UserName
            txtDominio.Text = m_Domain
            txtServer.Text = m_NomeServer
            txtPorta.Text = m_NumeroPorta

        Else
            btnRipristina.Visible = False
        End If

        ' When a user name was loaded outside utility mode, the password box becomes the active
        ' control, so the user only has to type the password.
        If m_bDaUtility = False AndAlso txtUtente.Text <> "" Then
            For i = 0 To Panel2.Controls.Count - 1
                Try
                    If Panel2.Controls(i).Name Is "txtPassWord" Then
                        With Me
                            .ActiveControl = Panel2.Controls(i)
                        End With
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        ' Member fields stay readable through Continua and Password after the form is disposed.
        Me.ShowDialog()
    End Function


    ''' <summary>
    ''' Returns False and shows a message only when user, domain, server and port are all empty. The
    ''' password is not checked because it is hidden in utility mode.
    ''' </summary>
    Private Function ImpostaOk() As Boolean
        'return false se tutti i campi sono a stringa vuota 
        ImpostaOk = True
        If txtUtente.Text = "" And txtDominio.Text = "" _
           And txtServer.Text = "" And txtPorta.Text = "" Then
            ImpostaOk = False
        End If


        If ImpostaOk = False Then
            MsgBox("Almeno un campo deve essere valorizzato", MsgBoxStyle.Information)
        End If

    End Function

    Public ReadOnly Property Continua() As Boolean
        Get
            Return m_bContinua
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return m_Password
        End Get
    End Property

    ''' <summary>
    ''' Overwrites the file with Connessione holding Utente, Dominio, NomeServer and NumeroPorta.
    ''' Each InsertBefore with Nothing appends, so call order equals file order, which Display
    ''' depends on for Utente.
    ''' </summary>
    Private Function SalvaFile() As Boolean
        SalvaFile = False
        Try

            Dim MyDoc As New System.Xml.XmlDocument

            With MyDoc
                .InsertAfter(.CreateXmlDeclaration("1.0", "ISO-8859-1", ""), Nothing)
            End With
            With MyDoc
                Dim BaseNode As System.Xml.XmlNode = .CreateNode(System.Xml.XmlNodeType.Element, "Connessione", "")
                With BaseNode
                    With .InsertBefore(.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "Utente", ""), Nothing)
                        .InsertBefore(.OwnerDocument.CreateTextNode(m_UserName), Nothing)
                    End With
                    With .InsertBefore(.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "Dominio", ""), Nothing)
                        .InsertBefore(.OwnerDocument.CreateTextNode(m_Domain), Nothing)
                    End With
                    With .InsertBefore(.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "NomeServer", ""), Nothing)
                        .InsertBefore(.OwnerDocument.CreateTextNode(m_NomeServer), Nothing)
                    End With
                    With .InsertBefore(.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "NumeroPorta", ""), Nothing)
                        .InsertBefore(.OwnerDocument.CreateTextNode(m_NumeroPorta), Nothing)
                    End With
                End With
                .AppendChild(BaseNode)
            End With

            MyDoc.Save(m_nomeFileConn)

            SalvaFile = True

        Catch ex As Exception
            ' Clears every field, the password included, then shows the error with this method's
            ' name prefixed. btnOK_Click then closes the dialog, leaving m_bContinua False.
            m_UserName = ""
            m_Domain = ""
            m_NomeServer = ""
            m_NumeroPorta = ""
            m_Password = ""
            SalvaFile = False
            MsgBox("GestConn:SalvaFile-->" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function

#End Region

#Region "Control Methods"

    ''' <summary>
    ''' Closes without touching the file.
    ''' </summary>
    Private Sub btnEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        m_bContinua = False
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bVai As Boolean
        bVai = True

        Cursor.Current = Cursors.WaitCursor

        ' Outside utility mode, user and password must be both filled or both empty. For example,
        ' user "x" with an empty password shows a message and the dialog stays open. With both
        ' empty, the values are saved as they are.
        If m_bDaUtility = False Then
            If txtUtente.Text <> "" AndAlso txtPassWord.Text = "" Then
                MsgBox("Password non valorizzata")
                bVai = False
            End If
            If bVai = True Then
                If txtUtente.Text = "" AndAlso txtPassWord.Text <> "" Then
                    MsgBox("Utente non valorizzato")
                    bVai = False
                End If
            End If
        Else
            bVai = ImpostaOk()
        End If


        If bVai = True Then

            m_UserName = txtUtente.Text
            m_Domain = txtDominio.Text
            m_NomeServer = txtServer.Text
            m_NumeroPorta = txtPorta.Text
            ' The password is kept only in memory for the caller.
            m_Password = txtPassWord.Text


            m_bContinua = SalvaFile()
            Cursor.Current = Cursors.Default
            ' The form is hidden and repainted before Dispose so the dialog disappears at once.
            Me.Visible = False
            Refresh()
            Me.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' After the file is deleted, the next Display finds no file, leaves the fields empty and hides
    ''' this button.
    ''' </summary>
    Private Sub btnRipristina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRipristina.Click
        Cursor.Current = Cursors.WaitCursor
        If System.IO.File.Exists(m_nomeFileConn) = True Then
            System.IO.File.Delete(m_nomeFileConn)
        End If
        m_bContinua = False
        Cursor.Current = Cursors.Default
        Me.Dispose()
    End Sub


#End Region

End Class
