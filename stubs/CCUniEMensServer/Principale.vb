' STAND-IN: replaces the remote contribution characteristics service, which is not available here.
' Minimal SOAP 1.1 server on HttpListener, 127.0.0.1 only (port from the command line, default 8731).
' Methods: CarContrAziendeHost and CarContrAziende (DataSet -> DataSet, used by TORRAVO.CCUniEMens.WS_UniEMensCC)
' and CCEmens (Matr, AnnoMeseGiorno -> CSC, StringaCA, TipoCessazione, used by INPSTOOLS.CCEMENSonline).
' Responses are looked up by Matricola and month in PosizioniCC.xml, next to the executable.
Imports System.Net
Imports System.Xml
Imports System.Xml.Serialization

Module Principale
    Private Const NS As String = "urn:CCUniEMens"
    Private Const NS_SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private m_Posizioni As DataTable

    Sub Main(ByVal args() As String)
        Dim Porta As Integer = 8731
        If args.Length > 0 Then Porta = CInt(args(0))

        Dim dsPos As New DataSet
        dsPos.ReadXml(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PosizioniCC.xml"))
        m_Posizioni = dsPos.Tables("Posizione")

        Dim Ascolto As New HttpListener
        Ascolto.Prefixes.Add("http://127.0.0.1:" & Porta & "/")
        Ascolto.Start()
        Console.WriteLine("CCUniEMensServer in ascolto su http://127.0.0.1:" & Porta & "/")
        Do
            Dim Ctx As HttpListenerContext = Ascolto.GetContext()
            Try
                Rispondi(Ctx)
            Catch ex As Exception
                Console.WriteLine("Errore: " & ex.Message)
                Scrivi(Ctx, 500, "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>")
            End Try
        Loop
    End Sub

    ''' <summary>Reads the SOAP envelope and answers according to the method (first element of the Body).</summary>
    Private Sub Rispondi(ByVal Ctx As HttpListenerContext)
        Dim Doc As New XmlDocument
        Doc.Load(Ctx.Request.InputStream)
        Dim nsm As New XmlNamespaceManager(Doc.NameTable)
        nsm.AddNamespace("soap", NS_SOAP)
        Dim Metodo As XmlElement = Doc.SelectSingleNode("/soap:Envelope/soap:Body/*", nsm)
        Dim sw As New IO.StringWriter
        Using wr As XmlWriter = XmlWriter.Create(sw, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            wr.WriteStartElement(Metodo.LocalName & "Response", NS)
            Select Case Metodo.LocalName
                Case "CarContrAziendeHost", "CarContrAziende"
                    Dim Param As XmlElement = Metodo.SelectSingleNode("*")
                    Dim dsRic As DataSet = New XmlSerializer(GetType(DataSet), New XmlRootAttribute(Param.LocalName) With {.Namespace = Param.NamespaceURI}).Deserialize(New XmlNodeReader(Param))
                    Dim xsRisp As New XmlSerializer(GetType(DataSet), New XmlRootAttribute(Metodo.LocalName & "Result") With {.Namespace = NS})
                    xsRisp.Serialize(wr, CarContr(dsRic.Tables(0)))
                Case "CCEmens"
                    Dim Pos As DataRow = Cerca(Metodo.Item("Matr", NS).InnerText, AnnoMese(CInt(Metodo.Item("AnnoMeseGiorno", NS).InnerText)))
                    If Pos IsNot Nothing Then
                        wr.WriteStartElement("CCEmensResult", NS)
                        wr.WriteElementString("CSC", NS, Pos("CSC") & "")
                        wr.WriteElementString("StringaCA", NS, Pos("StringaCA") & "")
                        wr.WriteElementString("TipoCessazione", NS, Pos("TipoCessazione") & "")
                        wr.WriteEndElement()
                    End If
                Case Else
                    Throw New Exception("Metodo sconosciuto: " & Metodo.LocalName)
            End Select
            wr.WriteEndElement()
        End Using
        Console.WriteLine(Metodo.LocalName & " servito")
        Scrivi(Ctx, 200, sw.ToString)
    End Sub

    ''' <summary>One PosContributiva row for each request (Matricola, AnnoMeseGiorno) found in the archive.</summary>
    Private Function CarContr(ByVal Richieste As DataTable) As DataSet
        Dim ds As New DataSet("CarContr")
        Dim tab As DataTable = ds.Tables.Add("PosContributiva")
        tab.Columns.Add("Matricola", GetType(String))
        tab.Columns.Add("AnnoMese", GetType(String))
        tab.Columns.Add("CSC", GetType(String))
        tab.Columns.Add("StringaCA", GetType(String))
        tab.Columns.Add("ISTAT", GetType(String))
        tab.Columns.Add("SedeZonale", GetType(Integer))
        tab.Columns.Add("TipoCessazione", GetType(Integer))
        For Each Ric As DataRow In Richieste.Rows
            Dim Mese As String = AnnoMese(Ric("AnnoMeseGiorno"))
            Dim Pos As DataRow = Cerca(Ric("Matricola"), Mese)
            If Pos IsNot Nothing Then
                tab.Rows.Add(Ric("Matricola"), Mese, Pos("CSC"), Pos("StringaCA") & "", Pos("ISTAT"), CInt(Pos("SedeZonale")), CInt(Pos("TipoCessazione")))
            End If
        Next
        Return ds
    End Function

    ''' <summary>The position of the matricola valid in month YYYY-MM, Nothing if there is none.</summary>
    Private Function Cerca(ByVal Matr As String, ByVal Mese As String) As DataRow
        For Each Pos As DataRow In m_Posizioni.Select("Matricola = '" & Replace(Matr, "'", "''") & "' AND Dal <= '" & Mese & "'")
            If Pos("Al") & "" = "" OrElse Pos("Al") >= Mese Then Return Pos
        Next
        Return Nothing
    End Function

    ''' <summary>From yyyyMMdd (integer) to YYYY-MM, the AnnoMeseDenuncia format.</summary>
    Private Function AnnoMese(ByVal AnnoMeseGiorno As Integer) As String
        Return Left(CStr(AnnoMeseGiorno), 4) & "-" & Mid(CStr(AnnoMeseGiorno), 5, 2)
    End Function

    Private Sub Scrivi(ByVal Ctx As HttpListenerContext, ByVal Stato As Integer, ByVal Corpo As String)
        Dim b() As Byte = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & NS_SOAP & """><soap:Body>" & Corpo & "</soap:Body></soap:Envelope>")
        Ctx.Response.StatusCode = Stato
        Ctx.Response.ContentType = "text/xml; charset=utf-8"
        Ctx.Response.ContentLength64 = b.Length
        Ctx.Response.OutputStream.Write(b, 0, b.Length)
        Ctx.Response.Close()
    End Sub
End Module
