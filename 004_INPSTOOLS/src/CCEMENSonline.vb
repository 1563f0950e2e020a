Imports System.Configuration
Imports System.Net
Imports System.Xml

''' <summary>
''' Client of the contribution characteristics service (external address, program setting
''' "INPSTOOLS.CCEMENSonline"). CCEmens returns Nothing if the service has no data
''' for the matricola and month; if the service does not answer, the error reaches the caller.
''' </summary>
Public Class CCEMENSonline
    Protected m_Url As String = ConfigurationManager.AppSettings("INPSTOOLS.CCEMENSonline")

    Public Function CCEmens(ByVal Matr As String, ByVal AnnoMeseGiorno As Integer) As CarContrEMens
        Dim Busta As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & _
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & _
            "<CCEmens xmlns=""urn:CCUniEMens""><Matr>" & System.Security.SecurityElement.Escape(Matr) & "</Matr>" & _
            "<AnnoMeseGiorno>" & AnnoMeseGiorno & "</AnnoMeseGiorno></CCEmens></soap:Body></soap:Envelope>"
        Dim Doc As New XmlDocument
        Using wc As New WebClient
            wc.Encoding = System.Text.Encoding.UTF8
            wc.Headers.Add("Content-Type", "text/xml; charset=utf-8")
            wc.Headers.Add("SOAPAction", """urn:CCUniEMens/CCEmens""")
            Doc.LoadXml(wc.UploadString(m_Url, Busta))
        End Using
        Dim nsm As New XmlNamespaceManager(Doc.NameTable)
        nsm.AddNamespace("cc", "urn:CCUniEMens")
        Dim Nodo As XmlNode = Doc.SelectSingleNode("//cc:CCEmensResult", nsm)
        If Nodo Is Nothing Then Return Nothing

        Dim Caratt As New CarContrEMens
        Caratt.CSC = Nodo.SelectSingleNode("cc:CSC", nsm).InnerText
        Caratt.StringaCA = Nodo.SelectSingleNode("cc:StringaCA", nsm).InnerText
        Caratt.TipoCessazione = CInt(Nodo.SelectSingleNode("cc:TipoCessazione", nsm).InnerText)
        Return Caratt
    End Function
End Class

''' <summary>The same client on the internal address (setting "INPSTOOLS.CCEMENSonline_Int").</summary>
Public Class CCEMENSonline_Int
    Inherits CCEMENSonline

    Public Sub New()
        m_Url = ConfigurationManager.AppSettings("INPSTOOLS.CCEMENSonline_Int")
    End Sub
End Class

''' <summary>Contribution characteristics of a position: CSC, concatenated authorization codes, cessation type.</summary>
Public Class CarContrEMens
    Public CSC As String
    Public StringaCA As String
    Public TipoCessazione As Integer
End Class

''' <summary>Cessation type of the position; with _CessazioneDefArchiv the characteristics are not used.</summary>
Public Enum TipoCessazioneAttuale
    _CessazioneDefArchiv = 3
End Enum
