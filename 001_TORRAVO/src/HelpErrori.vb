Option Strict Off
Option Explicit On 
Imports System
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Xsl

''' <summary>
''' Shows the help page for DM10 error codes. Display runs an XML list of codes through a compiled
''' XSLT stylesheet into an HTML file under the application's Temp folder, points the embedded
''' browser at that file, then shows the form modally. The resize handler keeps the browser and the
''' return button fitted to the window. The return button disposes the form, which ends the modal
''' call inside Display, so callers open this window through Display rather than Show.
''' </summary>
Public Class HelpErrori


    Private m_bContinua As Boolean
    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
    End Sub

    ''' <summary>
    ''' Centres the title and pins the button 20 pixels from the right and 40 from the bottom; for a
    ''' height of 600 the button top is 600 - 32 - 40 = 528.
    ''' </summary>
    Private Sub HelpErrori_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        lblMsg.Left = CInt((Me.Width - lblMsg.Width) / 2)
        btnTorna.Top = Me.Height - btnTorna.Height - 40
        btnTorna.Left = Me.Width - btnTorna.Width - 20

        wbLog.Top = 30
        wbLog.Left = 0
        ' Leaves room for both labels and a 60-pixel margin, so a height of 600 gives 600 - 32 -
        ' 11 - 60 = 497.
        wbLog.Height = Me.Height - lblMsg.Height - lblSpace.Height - 60
        wbLog.Width = Me.Width

    End Sub

    ''' <summary>
    ''' Returns True after the dialog closes. It returns False after an error box when loading the
    ''' stylesheet, reading the XML or writing the HTML throws.
    ''' </summary>
    Public Function Display() As Boolean

        Dim encoding As UnicodeEncoding = New UnicodeEncoding()
        Dim strPathApriFileName As String
        Dim strPathSalvaFileName As String
        Dim strPathXSLTFileName As String
        Dim args As System.Xml.Xsl.XsltArgumentList = New System.Xml.Xsl.XsltArgumentList()

        Dim strBasePath As String = AppDomain.CurrentDomain.BaseDirectory

        strPathSalvaFileName = System.IO.Path.Combine(strBasePath, "Temp\Errori.html")
        strPathXSLTFileName = System.IO.Path.Combine(strBasePath, "Controlli\XSLT\HelpErrori.xslt")
        strPathApriFileName = System.IO.Path.Combine(strBasePath, "Controlli\XML\Errori.xml")

        Dim appXslTransform As System.Xml.Xsl.XslCompiledTransform = New System.Xml.Xsl.XslCompiledTransform()

        Dim settings As System.Xml.Xsl.XsltSettings =
        New XsltSettings(False, True)
        Dim viewSettings As System.Xml.XmlReaderSettings = New XmlReaderSettings()
        Dim appOutputWriter As System.Xml.XmlWriter = Nothing

        settings.EnableScript = True

        m_bContinua = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            Dim appXmlReader As System.Xml.XmlReader
            Dim uriResolver As System.Xml.XmlUrlResolver = New System.Xml.XmlUrlResolver()

            appXslTransform.Load(strPathXSLTFileName, settings, uriResolver)
            appXmlReader = XmlReader.Create(strPathApriFileName, viewSettings)
            ' Writes UTF-16 output, and the Temp folder must already exist or this throws into the
            ' Catch.
            appOutputWriter = New XmlTextWriter(strPathSalvaFileName, encoding)
            appXslTransform.Transform(appXmlReader, Nothing, appOutputWriter, uriResolver)
            appOutputWriter.Flush()
            appOutputWriter.Close()

            ' Navigation starts before ShowDialog, so the page loads while the modal loop runs;
            ' the cursor is reset first because ShowDialog blocks until the form closes.
            wbLog.Navigate(strPathSalvaFileName)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.ShowDialog()
            wbLog.Dispose()


            Return True
        Catch ex As Exception
            Display = False
            MsgBox("errore n." & Err.Number & "Err.Description: " & Err.Description & _
                   "Err.Source : " & Err.Source & "Err.HelpFile : " & Err.HelpFile, _
                   MsgBoxStyle.Critical)
            m_bContinua = False
        Finally
            If Not IsNothing(appOutputWriter) Then appOutputWriter.Close()
        End Try

    End Function

    Private Sub btnTorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTorna.Click
        Me.Dispose()
    End Sub

End Class
