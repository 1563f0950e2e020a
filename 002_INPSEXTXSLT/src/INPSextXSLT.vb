Imports System.Xml
Imports System.IO
Imports INPSTOOLS


'La funzione AnnoMese restituisce una stringa il cui valore e' nel formato 
'YYYYMM ed accetta come parametri una stringa il cui valore e' nel formato YYYY-MM
''' <summary>
''' Gives XSLT transforms one object whose methods mostly pass their arguments to two helper objects
''' created in the constructor. It also adds YYYY-MM string helpers and two builders of
''' CaratteristicheContributive elements: one reads from a remote service, the other from a local
''' XML cache.
''' </summary>
Public Class INPSextXSLT
    Implements System.IDisposable

    ''' <summary>
    ''' Used by every compatibility and qualification check except CompatibilitaMaternita, which
    ''' builds its own instance. Dispose sets it to Nothing, so the methods that use it throw a
    ''' NullReferenceException after that.
    ''' </summary>
    Private m_GC As GestoreControlli
    ''' <summary>
    ''' Handles every week and day calculation. Dispose also sets it to Nothing.
    ''' </summary>
    Private m_GS As GestoreSettimane

    ''' <summary>
    ''' Created only inside NodoCC. This external client is always tried first.
    ''' </summary>
    Private m_Service_EST As INPSTOOLS.CCEMENSonline
    ''' <summary>
    ''' Created only inside NodoCC, and only when the call to the external client throws.
    ''' </summary>
    Private m_Service_INT As INPSTOOLS.CCEMENSonline_Int
    ''' <summary>
    ''' Records which service answered NodoCC. 0 means none has returned data yet, 1 the external
    ''' client and 2 the internal one. Once it is 1 or 2, later calls go straight to that client and
    ''' never try the other.
    ''' </summary>
    Private m_TipoService As Integer
#Region "   COSTRUTTORE"

    Public Sub New()

        ' Starts at 0 so that the first NodoCC call probes the services in order.
        m_TipoService = 0

        m_GC = New GestoreControlli
        m_GS = New GestoreSettimane

    End Sub

#End Region


    ''' <summary>
    ''' Returns the registration number in the form given by Matricola.MatricolaValidata when it
    ''' passes validation, otherwise an empty string. A transform can therefore test the result for
    ''' emptiness instead of handling an error.
    ''' </summary>
    Public Function MatricolaEsatta(ByVal sMatr As String) As String

        Dim oMatr As INPSTOOLS.Matricola

        oMatr = New INPSTOOLS.Matricola
        If oMatr.MatricolaEsatta(sMatr) Then
            sMatr = oMatr.MatricolaValidata
        Else
            sMatr = ""
        End If

        Return sMatr

    End Function

    Public Function CodiceFiscaleEsatto(ByVal scodFisc As String) As String

        Dim oCF As CodiceFiscale

        If scodFisc = "ZZZZZZ00A01Z000Z" Then
            scodFisc = "ZZZZZZ00A01Z000Z"
        End If


        ' Values whose first eight characters are MATRINPS are returned exactly as given and skip
        ' tax-code validation.
        If Mid(scodFisc, 1, 8) = "MATRINPS" Then
            Return scodFisc
        End If

        oCF = New CodiceFiscale
        oCF.CodiceFiscale = scodFisc
        ' An invalid code gives an empty string, not an exception.
        If oCF.Esatto Then
            Return oCF.CodiceFiscaleValidato
        Else
            Return ""
        End If

    End Function

#Region "Gestione settimane-date del mese "

    ''' <summary>
    ''' This and the other week and day functions below pass their arguments unchanged to the
    ''' GestoreSettimane created in the constructor and return its result as is. Accepted formats
    ''' and ranges are therefore those of that class.
    ''' </summary>
    Public Function SettimanaMese(ByVal IdSettimana As Integer, ByVal AnnoMese As String) As Boolean

        SettimanaMese = m_GS.SettimanaMese(IdSettimana, AnnoMese)

    End Function

    Public Function SettimanaMeseConAss(ByVal idSettimana As Integer, ByVal AnnoMese As String, ByVal sAssunzione As Integer) As Boolean

        SettimanaMeseConAss = m_GS.SettimanaMeseConAss(idSettimana, AnnoMese, sAssunzione)


    End Function

    Public Function SettimanaMeseConCess(ByVal idSettimana As Integer, ByVal AnnoMese As String, ByVal sLicenziamento As Integer) As Boolean

        SettimanaMeseConCess = m_GS.SettimanaMeseConCess(idSettimana, AnnoMese, sLicenziamento)

    End Function


    Public Function SettimanaMeseConAssCess(ByVal idSettimana As Integer, ByVal AnnoMese As String, ByVal sAssunzione As Integer, ByVal sLicenziamento As Integer) As Boolean

        SettimanaMeseConAssCess = m_GS.SettimanaMeseConAssCess(idSettimana, AnnoMese, sAssunzione, sLicenziamento)

    End Function

    Public Function SettimanaLavDomicilio(ByVal idSettimana As Integer, _
                                          ByVal InizioCommessa As String, _
                                          ByVal AnnoMese As String) As Boolean

        SettimanaLavDomicilio = m_GS.SettimanaLavoratoriDomicilio(idSettimana, InizioCommessa, AnnoMese)

    End Function

    ''' <summary>
    ''' Returns the untyped Array produced by GestoreSettimane for the given month.
    ''' </summary>
    Public Function SettimaneDelMese(ByVal AnnoMeseDenuncia As String) As Array

        SettimaneDelMese = m_GS.SettimaneDelMese(AnnoMeseDenuncia)

    End Function

    Public Function QuantiGiorni(ByVal Dal As String, ByVal Al As String) As Integer

        QuantiGiorni = m_GS.QuantiGiorni(Dal, Al)

    End Function

    Public Function QuanteSettimane(ByVal Dal As String, ByVal Al As String) As Integer

        QuanteSettimane = m_GS.QuanteSettimane(Dal, Al)

    End Function

    Public Function QuanteSettimaneMese(ByVal AnnoMese As String) As Integer

        QuanteSettimaneMese = m_GS.QuanteSettimaneMese(AnnoMese)

    End Function

#End Region

#Region "Compatibilita' qualifica/tipo contribuzione "

    '*************************************************************
    ' La subroutine deve verificare se e' compatibile una
    ' qualifica (Qual1) con il tipo contribuzione
    '*************************************************************
    Public Function CompatibilitaQualTC(ByVal Qual1 As String, ByVal Qual2 As String, ByVal TipoContribuzione As String) As Boolean

        ' This check and those in the next regions pass their arguments straight to m_GC and
        ' return its Boolean unchanged.
        CompatibilitaQualTC = m_GC.Compatibile(Qual1, Qual2, TipoContribuzione)

    End Function

#End Region

#Region "Compatibilita' tipo lavoro/qualifica"

    Public Function CompatibilitaTipoLav(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As String, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean

        CompatibilitaTipoLav = m_GC.CompatibileTipoLav(TipoLav, Dal, strCC, Qual1, Qual2, TC)

    End Function

    ''' <summary>
    ''' Same check as CompatibilitaTipoLav, except that strCC is typed Object and passed on without
    ''' conversion, so a caller may supply a value that is not a String.
    ''' </summary>
    Public Function CompatibilitaTipoLav1(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As Object, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean

        CompatibilitaTipoLav1 = m_GC.CompatibileTipoLav1(TipoLav, Dal, strCC, Qual1, Qual2, TC)

    End Function

    Public Function IncompatibilitaQual3TC(ByVal Qual3 As String, ByVal TipoContribuzione As String, ByVal Qdata As String) As Boolean

        IncompatibilitaQual3TC = m_GC.IncompatibileQ3TC(Qual3, TipoContribuzione, Qdata)

    End Function

#End Region

#Region "Gestione compatibilita' Stringa ca <-> Evento "
    Public Function CompatibilitaMalattia(ByVal strCC As String, ByVal CodEvento As String) As Boolean

        CompatibilitaMalattia = m_GC.CompatibileMalattia(strCC, CodEvento)

    End Function

    Public Function CompatibilitaMaternita(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        ' Uses a fresh GestoreControlli for each call rather than the shared m_GC.
        Dim gc As New GestoreControlli
        CompatibilitaMaternita = gc.CompatibileMaternita(strCC, CodEvento)

    End Function


    Public Function CompatibilitaL88(ByVal strCC As String, ByVal CodEvento As String) As Boolean

        CompatibilitaL88 = m_GC.CompatibileL88(strCC, CodEvento)

    End Function

    Public Function CompatibilitaCig(ByVal strCC As String, ByVal Qual1 As String, ByVal CodEvento As String) As Boolean

        CompatibilitaCig = m_GC.CompatibileCig(strCC, Qual1, CodEvento)

    End Function

    Public Function CompatibilitaImponibile(ByVal strCC As String, ByVal Qual1 As String) As Boolean

        CompatibilitaImponibile = m_GC.CompatibileImponibile(strCC, Qual1)

    End Function

#End Region

#Region "   GESTIONE CARATTERISTICHE CONTRIBUTIVE - INTERFACCIAMENTO CON SERVIZIO  "

    ''' <summary>
    ''' Builds a CaratteristicheContributive element for a registration number and a YYYY-MM month
    ''' from the contribution service. The element holds one CSC child followed by one CA child per
    ''' two-character code.
    ''' </summary>
    Public Function NodoCC(ByVal Matr As String, ByVal AnnoMese As String) As XmlNode
        Dim Doc As XmlDocument
        Dim AnnoMeseGiorno As Integer
        Dim Caratt As CarContrEMens
        Dim Node As XmlNode
        Dim CSCCA As String  ' Stringa contenente il codice di servizio e le causali assicurative
        Dim PosIniz As Integer
        Dim i As Integer

        Doc = New XmlDocument
        ' The service wants the first day of the month as a number, for example "2010-07" gives
        ' "2010" & "07" & "01", which becomes 20100701.
        AnnoMeseGiorno = Mid$(AnnoMese, 1, 4) & Microsoft.VisualBasic.Right(AnnoMese, 2) & "01"

        Try
            ' m_TipoService chooses between probing the services and calling the one that already
            ' answered.
            Select Case m_TipoService
                Case 0
                    Try
                        ' In probing mode a new external client is created on every call until one
                        ' returns data.
                        m_Service_EST = New INPSTOOLS.CCEMENSonline
                        With m_Service_EST
                            Caratt = .CCEmens(Matr, AnnoMeseGiorno)
                            If Not Caratt Is Nothing Then
                                ' Only a non-Nothing answer fixes the choice. A Nothing result
                                ' leaves the mode at 0, so the next call probes the external
                                ' client again.
                                m_TipoService = 1
                            End If
                        End With
                    Catch
                        ' Reached only when the external call throws. The internal client is tried
                        ' next, and if it also throws the outer Catch re-raises that error.
                        Err.Clear()
                        m_Service_INT = New INPSTOOLS.CCEMENSonline_Int
                        With m_Service_INT
                            Caratt = .CCEmens(Matr, AnnoMeseGiorno)
                            If Not Caratt Is Nothing Then
                                m_TipoService = 2
                            End If
                        End With
                    End Try
                ' Uses the client kept from the call that fixed the mode.
                Case 1
                    With m_Service_EST
                        Caratt = .CCEmens(Matr, AnnoMeseGiorno)
                    End With
                Case 2
                    With m_Service_INT
                        Caratt = .CCEmens(Matr, AnnoMeseGiorno)
                    End With
            End Select

            ' The element is created before the result is checked. Callers therefore receive an
            ' empty element both when the service returns Nothing and when the position has the
            ' archived final cessation type.
            Node = Doc.CreateNode(XmlNodeType.Element, "CaratteristicheContributive", "")
            If Not Caratt Is Nothing Then
                With Caratt
                    ' Positions with TipoCessazione equal to _CessazioneDefArchiv yield no
                    ' children.
                    If Not .TipoCessazione = TipoCessazioneAttuale._CessazioneDefArchiv Then
                        CSCCA = "<CSC>" & .CSC & "</CSC>"
                        PosIniz = 1
                        ' StringaCA is read as consecutive two-character codes, for example "ABCD"
                        ' gives <CA>AB</CA><CA>CD</CA>. The count comes from the trimmed length,
                        ' while Mid reads the untrimmed string.
                        For i = 1 To Len(Trim(Caratt.StringaCA)) / 2
                            CSCCA = CSCCA & "<CA>" & Mid$(Caratt.StringaCA, PosIniz, 2) & "</CA>"
                            PosIniz = PosIniz + 2
                        Next
                        ' CSC and the codes are inserted into the markup as they are, so they must
                        ' be text that InnerXml can parse.
                        Node.InnerXml = CSCCA
                    End If
                End With
            End If

        Catch ex As Exception
            ' Raises the error again with its number, source and description, so an XSLT caller
            ' sees the failure instead of an empty result.
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
        If Not Node Is Nothing Then
            Return Node
        Else
            Return Nothing
        End If
    End Function

    Public Function NodoCC_OLD(ByVal Matr As String, ByVal AnnoMese As String) As XmlNode
        Dim Node As XmlNode
        Return Node
    End Function

#End Region

#Region "   GESTIONE CARATTERISTICHE CONTRIBUTIVE CACHED - INTERFACCIAMENTO CON SERVIZIO  "
    ''' <summary>
    ''' Builds the same kind of CaratteristicheContributive element from a local cache file rather
    ''' than from the service. It adds PRE, ISTAT and SedeComp children.
    ''' </summary>
    Public Function NodoUniEMensCC(ByVal Matr As String, ByVal AnnoMese As String) As XmlNode

        Dim sDirCache As String
        Dim docCache As XmlDocument
        Dim docRisultato As XmlDocument
        Dim sFile As String
        Dim nodoPosContr As XmlNode
        Dim sDir As String
        Dim Sede As String
        Dim nSedeZonale As Integer
        Dim sCACampo As String
        Dim sQuery As String
        Dim sXmlCC As String ' Stringa contenente il codice di servizio e le causali assicurative
        Dim PosIniz As Integer
        Dim i As Integer

        docCache = New XmlDocument
        docRisultato = New XmlDocument

        ' The cache is looked up under the application's base directory, in CarContr\CarContr.xml.
        sDir = AppDomain.CurrentDomain.BaseDirectory
        Try
            ' crea il nodo xml 
            NodoUniEMensCC = docRisultato.CreateNode(XmlNodeType.Element, "CaratteristicheContributive", "")

            ' legge il file xml della cache
            sDirCache = Path.Combine(sDir, "CarContr")
            sFile = Path.Combine(sDirCache, "CarContr.xml")
            ' When the file does not exist the result is the empty element created above, with no
            ' error.
            If (File.Exists(sFile)) Then
                docCache.Load(sFile)
                ' seleziona tutte le posizioni contributive 
                ' corrispondenti alla matricola e all'anno mese richiesti.
                sQuery = "//PosContributiva[Matricola = '" & Matr & "' and AnnoMese = '" & AnnoMese & "']"
                ' Only the first PosContributiva, in document order, whose Matricola and AnnoMese
                ' text equal the arguments is used. Both values sit inside single-quoted XPath
                ' literals, so they are expected without apostrophes. AnnoMese is compared
                ' literally, so it must be in the same format as the file.
                nodoPosContr = docCache.SelectSingleNode(sQuery)
                If Not nodoPosContr Is Nothing Then

                    ' TipoCessazione must be numeric. A missing or non-numeric value throws, and
                    ' the Catch below raises that error again.
                    If CInt(nodoPosContr.SelectSingleNode("TipoCessazione").InnerText) <> TipoCessazioneAttuale._CessazioneDefArchiv Then
                        With nodoPosContr
                            ' Children are written in the order PRE (always S here), CSC, the CA
                            ' codes, ISTAT, then SedeComp.
                            sXmlCC = "<PRE>S</PRE>"
                            sXmlCC = sXmlCC & "<CSC>" & .SelectSingleNode("CSC").InnerText & "</CSC>"
                            sCACampo = .SelectSingleNode("StringaCA").InnerText & ""
                            ' An empty StringaCA adds no CA children, but the other elements are
                            ' still written.
                            If sCACampo <> "" Then
                                PosIniz = 1
                                For i = 1 To Len(Trim(sCACampo)) / 2
                                    sXmlCC = sXmlCC & "<CA>" & Mid$(sCACampo, PosIniz, 2) & "</CA>"
                                    PosIniz = PosIniz + 2
                                Next
                            End If
                            sXmlCC = sXmlCC & "<ISTAT>" & .SelectSingleNode("ISTAT").InnerText & "</ISTAT>"
                            nSedeZonale = CInt(.SelectSingleNode("SedeZonale").InnerText)
                            ' The office code is the first two characters of the registration
                            ' number plus SedeZonale padded to two digits. For example, a number
                            ' starting "12" with SedeZonale 5 gives "1205".
                            Sede = Mid$(Matr, 1, 2) & Format(nSedeZonale, "00")
                            sXmlCC = sXmlCC & "<SedeComp>" & Sede & "</SedeComp>"
                            ' A missing CSC, StringaCA, ISTAT or SedeZonale child makes
                            ' SelectSingleNode return Nothing. Reading InnerText then throws, and
                            ' the error is raised again below.
                            NodoUniEMensCC.InnerXml = sXmlCC
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            NodoUniEMensCC = Nothing
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


    ''' <summary>
    ''' Builds a date-time string from the current local time with no zero padding. For example,
    ''' month 3 and time 9:05:03 appear as "3" and "9:5:3".
    ''' </summary>
    Public Function DataOra() As String

        Dim Adesso As DateTime = DateTime.Now
        Dim ss, mi, hh, gg, mm, aa As Integer

        aa = Adesso.Year
        mm = Adesso.Month
        gg = Adesso.Day
        hh = Adesso.Hour
        mi = Adesso.Minute
        ss = Adesso.Second

        DataOra = aa.ToString + "-" + mm.ToString + "-" + gg.ToString + "T" + hh.ToString + ":" + mi.ToString + ":" + ss.ToString

    End Function

#End Region

#Region "   DEFINIZIONE DELLE FUNZIONI E COMPONENTI PER LE DATE "

    ''' <summary>
    ''' Expects YYYY-MM and returns the calendar day count, for example 29 for February of a leap
    ''' year. Any other length returns 0.
    ''' </summary>
    Public Function GiorniMese(ByVal AnnoMese As String) As Integer
        Dim Mese As Integer, Anno As Integer
        Dim TotGiorniMese As Integer
        If Len(AnnoMese) = 7 Then
            Anno = Mid(AnnoMese, 1, 4)
            Mese = Mid(AnnoMese, 6, 2)
            TotGiorniMese = DateTime.DaysInMonth(Anno, Mese)
        End If
        Return TotGiorniMese
    End Function

    ''' <summary>
    ''' No length check is made: "2010-07" gives "201007", and shorter input gives whatever Mid can
    ''' extract.
    ''' </summary>
    Public Function AnnoMese(ByVal sAnnoMese As String) As String

        'da YYYY-MM a YYYYMM 
        AnnoMese = Mid(sAnnoMese, 1, 4) & Mid(sAnnoMese, 6, 2)
    End Function

    ''' <summary>
    ''' Steps back one month in YYYY-MM. January crosses the year, so "2010-01" gives "2009-12",
    ''' while "2010-05" gives "2010-04". Input not exactly seven characters long returns an empty
    ''' string.
    ''' </summary>
    Public Function AnnoMesePrecedente(ByVal sAnnoMese As String) As String
        Dim sAnno As String
        Dim sMese As String

        ' formato YYYY-MM
        If Len(sAnnoMese) <> 7 Then
            Return ""
        End If

        sAnno = Left(sAnnoMese, 4)
        sMese = Right(sAnnoMese, 2)

        If sMese = "01" Then
            sAnno = CInt(sAnno) - 1
            sMese = "12"
        Else
            sMese = Format(CInt(sMese) - 1, "00")
        End If

        AnnoMesePrecedente = sAnno & "-" & sMese

    End Function

    ''' <summary>
    ''' Steps forward one month in YYYY-MM, so "2010-12" gives "2011-01". Input of any other length
    ''' returns an empty string.
    ''' </summary>
    Public Function AnnoMeseSuccessivo(ByVal sAnnoMese As String) As String
        Dim sAnno As String
        Dim sMese As String

        ' formato YYYY-MM
        If Len(sAnnoMese) <> 7 Then
            Return ""
        End If

        sAnno = Left(sAnnoMese, 4)
        sMese = Right(sAnnoMese, 2)

        If sMese = "12" Then
            sAnno = CInt(sAnno) + 1
            sMese = "01"
        Else
            sMese = Format(CInt(sMese) + 1, "00")
        End If

        AnnoMeseSuccessivo = sAnno & "-" & sMese

    End Function


    ''' <summary>
    ''' Returns the year as an Integer from YYYY-MM. Any other length leaves the function's default
    ''' of 0.
    ''' </summary>
    Public Function AnnoDenuncia(ByVal AnnoMese As String) As Integer
        If Len(AnnoMese) = 7 Then
            AnnoDenuncia = CInt(Mid(AnnoMese, 1, 4))
            Dim nMese As Integer = CInt(Mid(AnnoMese, 6, 2))
        End If
    End Function

    ''' <summary>
    ''' Returns the month number from the last two characters of YYYY-MM. Any other length returns
    ''' the Integer default of 0.
    ''' </summary>
    Public Function MeseDenuncia(ByVal AnnoMese As String) As Integer
        If Len(AnnoMese) = 7 Then
            Return CInt(Right(AnnoMese, 2))
        End If
    End Function

    ''' <summary>
    ''' A ten-character YYYY-MM-DD value gives YYYYMMDD as a number, for example "2010-07-15" gives
    ''' 20100715. A seven-character YYYY-MM value gives its first day, so "2010-07" gives
    ''' 20100701. Every other length gives 0.
    ''' </summary>
    Public Function AnnoMeseGiorno(ByVal Data As String) As Integer

        AnnoMeseGiorno = 0
        Select Case Len(Data)
            Case 10
                'YYYY-MM-DD
                AnnoMeseGiorno = CInt(Left(Data, 4) & Mid(Data, 6, 2) & Microsoft.VisualBasic.Right(Data, 2))
            Case 7
                AnnoMeseGiorno = CInt(Left(Data, 4) & Microsoft.VisualBasic.Right(Data, 2) & "01")
        End Select

    End Function
#End Region

#Region "    Funzione custom per trattamento informazioni su qualifiche "
    ''' <summary>
    ''' The month is turned into its first day. An empty AnnoMese uses the current date and time
    ''' instead.
    ''' </summary>
    Public Function NodoCodUffQB(ByVal cod As String, ByVal AnnoMese As String) As XmlNode
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            NodoCodUffQB = m_GC.NodoCodUffQB(cod, sData)
        Catch

            ' Any error from m_GC is dropped, and the transform receives Nothing instead of an
            ' exception.
            Return Nothing
        End Try

    End Function

    Public Function StringaCodUffQB(ByVal cod As String, ByVal AnnoMese As String) As String
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        StringaCodUffQB = ""

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            StringaCodUffQB = m_GC.StringaCodUffQB(cod, sData)
        Catch
            StringaCodUffQB = ""
            ' Unlike NodoCodUffQB, this string version raises the error again after setting the
            ' empty result.
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try

    End Function

    Public Function NodoCodUffQD(ByVal cod As String, ByVal AnnoMese As String) As XmlNode
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            NodoCodUffQD = m_GC.NodoCodUffQD(cod, sData)
        Catch

            Return Nothing
        End Try

    End Function

    Public Function StringaCodUffQD(ByVal cod As String, ByVal AnnoMese As String) As String
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        StringaCodUffQD = ""

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            StringaCodUffQD = m_GC.StringaCodUffQD(cod, sData)
        Catch
            ' On error this returns Nothing rather than the empty string set at the start, and the
            ' error is not raised again.
            Return Nothing
        End Try

    End Function

    Public Function EsisteCSC(ByVal csc As String) As Boolean
        Try
            EsisteCSC = m_GC.EsisteCSC(csc)
        Catch ex As Exception
            EsisteCSC = False
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


    Public Function CompatibilitaCACA(ByVal ca As String, ByVal ca1 As String, ByVal AnnoMese As String) As Boolean
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            ' The same first-of-month date is passed as both bounds, so the check covers that
            ' single day.
            CompatibilitaCACA = m_GC.CompatibilitaCACA(ca, ca1, sData, sData)
        Catch ex As Exception
            CompatibilitaCACA = False
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


    Public Function CompatibilitaCACSC(ByVal ca As String, ByVal csc As String, ByVal AnnoMese As String) As Boolean
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        If AnnoMese <> "" Then
            AnnoDen = AnnoDenuncia(AnnoMese)
            MeseDen = MeseDenuncia(AnnoMese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            ' As in CompatibilitaCACA, the single month date is given as both bounds.
            CompatibilitaCACSC = m_GC.CompatibilitaCACSC(ca, csc, sData, sData)
        Catch ex As Exception
            CompatibilitaCACSC = False
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function

    Public Function EsisteCA(ByVal ca As String, ByVal annomese As String) As Boolean
        Dim sData As DateTime
        Dim AnnoDen As Integer
        Dim MeseDen As Integer

        If annomese <> "" Then
            AnnoDen = AnnoDenuncia(annomese)
            MeseDen = MeseDenuncia(annomese)
            sData = DateSerial(AnnoDen, MeseDen, 1)
        Else
            sData = Now
        End If

        Try
            ' Checks that the code exists on the first day of the month, or at the current moment
            ' when annomese is empty.
            EsisteCA = m_GC.EsisteCA(ca, sData, sData)
        Catch ex As Exception
            EsisteCA = False
            Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
        End Try
    End Function


#End Region

#Region "dispose inizio"

    ''' <summary>
    ''' Only drops the references to the two helper objects. Every delegating method except
    ''' CompatibilitaMaternita fails after this call.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        'Freed the objects for disposal
        If Not m_GC Is Nothing Then m_GC = Nothing
        If Not m_GS Is Nothing Then m_GS = Nothing
    End Sub
#End Region

End Class
