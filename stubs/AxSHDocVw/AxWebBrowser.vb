' STAND-IN: replaces the browser ActiveX control (AxSHDocVw.AxWebBrowser), which does not exist here.
' It is not a browser: Navigate reads the given page and shows its content as text.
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

    ''' <summary>State of the ActiveX control: kept and not used.</summary>
    Public Property OcxState() As AxHost.State
        Get
            Return m_OcxState
        End Get
        Set(ByVal value As AxHost.State)
            m_OcxState = value
        End Set
    End Property

    ''' <summary>Shows the text of the page, without tags and with one line per block.</summary>
    Public Sub Navigate(ByVal url As String)
        Dim sHtml As String
        ' FileShare.ReadWrite: the page may still be open in the writer that produced it.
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
