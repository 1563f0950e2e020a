' STAND-IN: sostituisce il controllo ActiveX del browser (AxSHDocVw.AxWebBrowser), che qui non esiste.
' Non e' un browser: Navigate legge la pagina indicata e ne mostra il contenuto come testo.
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class AxWebBrowser
    Inherits TextBox
    Implements ISupportInitialize

    Private m_OcxState As AxHost.State

    Public Sub New()
        Me.Multiline = True
        Me.ReadOnly = True
        Me.ScrollBars = ScrollBars.Both
        Me.MaxLength = 0
        Me.TabStop = False
    End Sub

    ''' <summary>Stato del controllo ActiveX: conservato e non usato.</summary>
    Public Property OcxState() As AxHost.State
        Get
            Return m_OcxState
        End Get
        Set(ByVal value As AxHost.State)
            m_OcxState = value
        End Set
    End Property

    ''' <summary>Mostra il testo della pagina, senza i tag e con una riga per blocco.</summary>
    Public Sub Navigate(ByVal url As String)
        Dim sHtml As String
        ' FileShare.ReadWrite: la pagina puo' essere ancora aperta dal writer che l'ha prodotta.
        Using Lettore As New StreamReader(New FileStream(url, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), True)
            sHtml = Lettore.ReadToEnd()
        End Using
        sHtml = Regex.Replace(sHtml, "<(script|style|title)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        sHtml = Regex.Replace(sHtml, "\s*[\r\n]\s*", " ")
        sHtml = Regex.Replace(sHtml, "<(br|/p|/tr|/div|/h\d|/li|/table)[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
        sHtml = Regex.Replace(sHtml, "<t[dh][^>]*>", vbTab, RegexOptions.IgnoreCase)
        sHtml = Regex.Replace(sHtml, "<[^>]+>", "")
        sHtml = Regex.Replace(sHtml, "(?m)^[ \t]+", "")
        Me.Text = System.Net.WebUtility.HtmlDecode(sHtml).Trim()
        Me.Select(0, 0)
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class
