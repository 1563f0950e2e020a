Imports System.IO
Imports INPSTOOLS
Imports System.Xml
''' <summary>
''' Holds the state of one conversion at a time in private fields that its methods share:
''' CreaFileXML or FileDM10 set the source path, Riga loads each record into m_Riga, and the Nodo*
''' methods read fixed columns from that record into m_XDom. The instance is therefore not meant for
''' two conversions running in parallel.
''' </summary>
Public Class cFlat_XML
    ''' <summary>
    ''' Raised once for each type-2 record, after its Azienda, PosContributiva and DM10 nodes are
    ''' built. It carries the columns 2-11 text and the year-month composed by NodoAzienda for that
    ''' record.
    ''' </summary>
    Public Event DM10Elaborato(ByVal Matricola As String, ByVal AnnoMese As String)

    ''' <summary>
    ''' Path of the source file. CaratteriValidi and ConDelimiter open the file by this field rather
    ''' than by a parameter, so it must be set before either of them runs.
    ''' </summary>
    Private m_NomeFileFLAT As String
    Private m_NomeFileXML As String
    ''' <summary>
    ''' Collects the first error text of a CreaFileXML run; each later step writes it only while it
    ''' is still empty.
    ''' </summary>
    Private m_MsgErr As String
    ''' <summary>
    ''' Output document, recreated at the start of every DaFlataXML run and saved by CreaFileXML
    ''' only on success.
    ''' </summary>
    Private m_XDom As XmlDocument
    ''' <summary>
    ''' Current record, padded by Riga to at least 120 characters so that fixed-column Mid reads
    ''' return full-width fields.
    ''' </summary>
    Private m_Riga As String
    ''' <summary>
    ''' Set by NodoAzienda and filled by NodoDM10, so for every type-2 record NodoAzienda must run
    ''' before NodoDM10.
    ''' </summary>
    Private m_NodoPosContributiva As XmlNode
    ''' <summary>
    ''' DM10 node of the most recent type-2 record; every type-3 row is written under it, so it
    ''' stays Nothing until the first type-2 record is read.
    ''' </summary>
    Private m_NodoDM10 As XmlNode
    ''' <summary>
    ''' Assigned by NodoQA to the DatiQA node it last filled.
    ''' </summary>
    Private m_NodoQA As XmlNode
    ''' <summary>
    ''' Re-queried on every row by NodoQB, NodoQD and NodoQF; they only use the last item of each
    ''' list.
    ''' </summary>
    Private m_lstnQB As XmlNodeList
    Private m_lstnQD As XmlNodeList
    Private m_lstnQF As XmlNodeList
    ''' <summary>
    ''' Used when the file has CR LF line ends; otherwise it stays Nothing and Riga reads fixed
    ''' 120-byte blocks through m_NumFile instead.
    ''' </summary>
    Private m_Reader As StreamReader
    ''' <summary>
    ''' File number opened by ApriFile in binary mode; Riga reads from it only when m_Reader is
    ''' Nothing.
    ''' </summary>
    Private m_NumFile As Integer
    ''' <summary>
    ''' Last type-2 values, kept only to be passed to DM10Elaborato.
    ''' </summary>
    Private m_Matricola As String
    Private m_AnnoMese As String

#Region "FUNZIONI"
    ''' <summary>
    ''' Runs a chain of steps, each only when the previous one succeeded: name check, existence, NUL
    ''' scan, open, conversion, save. A failure's message is written by the Else branch of the
    ''' following step, and since each message is set only while m_MsgErr is empty, the first
    ''' failure's text is the one returned in MsgErr.
    ''' </summary>
    Public Function CreaFileXML(ByVal nomefileFlat As String, ByVal NomeFileXML As String, _
                                   ByRef MsgErr As String) As Boolean
        Dim Ris As Boolean
        ' Concatenating with an empty string turns a Nothing argument into an empty string, so the
        ' Trim calls below do not fail on it.
        m_NomeFileFLAT = nomefileFlat & ""
        Dim Nome As String
        Nome = NomeFileXML & ""
        m_MsgErr = ""
        Try
            'Mi accerto che ci siano dei nomi file x il file origine e quello destinazione
            If m_NomeFileFLAT.Trim <> "" And Nome.Trim <> "" Then
                Ris = True
            Else
                If m_MsgErr = "" Then m_MsgErr = "Il nome del file origine e/o il nome del file " _
                & "destinazione non sono stati valorizzati"
            End If
            If Ris = True Then
                'Mi accerto che il file ci sia
                Ris = File.Exists(m_NomeFileFLAT)
            Else
                If m_MsgErr = "" Then m_MsgErr = "File origine inesistente"
            End If
            'Il file destinazione esiste e lo cancella
            If Ris = True AndAlso File.Exists(Nome) Then File.Delete(Nome)
            'Se per caso infine il file contiene caratteri ASCII= 0 devo saltarlo
            'altrimenti si pianta la classe
            If Ris = True Then
                ' Rejects the file when any line contains a NUL character, before the converter
                ' ever reads it.
                Ris = CaratteriValidi()
            Else
                If m_MsgErr = "" Then m_MsgErr = "File origine inesistente"
            End If
            If Ris = True Then
                ' ApriFile decides between line-by-line reading and fixed 120-byte blocks,
                ' depending on whether a CR LF appears near the start of the file.
                Ris = ApriFile(m_NomeFileFLAT, True)
            Else
                If m_MsgErr = "" Then m_MsgErr = "Il file selezionato contiene caratteri non" _
                & " validi  e non può essere validato"
            End If
            If Ris = True Then
                Ris = DaFlataXML()
            Else
                If m_MsgErr = "" Then m_MsgErr = "Non è stato possibile aprire il file"
            End If
            If Ris = True Then
                ' Only a successful DaFlataXML reaches the save, so a file with an unknown record
                ' type produces no output.
                m_XDom.Save(Nome)
            Else
                If m_MsgErr = "" Then m_MsgErr = "Non è stato possibile trasformare il file " _
                              & "(tracciato non conforme alle specifiche)"
            End If
        Catch ex As Exception
            ' Resources are released before re-raising, because Err.Raise leaves the method and
            ' the cleanup after End Try would not run.
            If Not m_Reader Is Nothing Then
                m_Reader.Close()
                m_Reader.Dispose()
                m_Reader = Nothing
            End If
            FileClose(m_NumFile)
            Ris = False
            m_MsgErr = Err.Description
            ' Each level prepends its own name to Err.Source, so a failure deep in the chain
            ' reaches the caller with a path such as
            ' "CreaFileXML-->DaFlataXML-->NodoAzienda-->...".
            Err.Raise(Err.Number, "CreaFileXML-->" & Err.Source, Err.Description, Err.HelpFile, _
             Err.HelpContext)
        End Try
        ' Normal-exit cleanup; on this path both the reader and the file number are released
        ' whether or not conversion succeeded.
        MsgErr = m_MsgErr
        If Not m_Reader Is Nothing Then
            m_Reader.Close()
            m_Reader.Dispose()
            m_Reader = Nothing
        End If
        FileClose(m_NumFile)
        Return Ris
    End Function
    ''' <summary>
    ''' Reads records until the first blank line or end of file and dispatches on the record type in
    ''' column 1. Type 1 creates the root and sender data, type 2 adds an employer position with its
    ''' DM10, type 3 fills the DM10 sections, and type 6 is read without effect. Any other non-blank
    ''' record aborts with False. Afterwards it removes the empty placeholder nodes that NodoDM10,
    ''' NodoQB, NodoQD and NodoQF leave behind.
    ''' </summary>
    Private Function DaFlataXML() As Boolean
        Dim NumFle As Integer = FreeFile()
        Dim Ris As Boolean = False
        Dim ErroreRiscontrato As Boolean = False
        Dim FINE As Boolean = False
        Dim PrimaVolta As Boolean = True
        Try
            Dim nodoDatoreLav As XmlNode
            Dim nodo As XmlNode
            Dim nodoDM As XmlNode
            Dim lstFigli As XmlNodeList
            Dim lstRighe As XmlNodeList
            Dim lstDM10 As XmlNodeList
            Dim nodoRiga As XmlNode
            m_XDom = New XmlDocument
            ' A blank line in the middle of the file also ends the loop, and the records after it
            ' are never read.
            While FINE = False
                m_Riga = New String(" ", 120)
                m_Riga = Riga()
                ' Riga returns an empty string at end of file, which is how the loop stops.
                If Trim(m_Riga) = "" Then
                    FINE = True
                Else
                    Select Case Mid(m_Riga, 1, 1)
                        Case "1" 'intestazione
                            ' PrimaVolta makes the XML declaration and root element be created
                            ' once; a later type-1 record, or a type-1 record after a type-2 one,
                            ' adds nothing.
                            If PrimaVolta Then
                                With m_XDom
                                    ' InsertAfter with a Nothing reference node places the
                                    ' declaration at the very beginning of the document, ahead of
                                    ' the root element.
                                    .InsertAfter(.CreateXmlDeclaration("1.0", "ISO-8859-1", ""), Nothing)
                                    With .AppendChild(.CreateElement("DenunceContributiveMensili"))
                                        With .AppendChild(NodoDatiMittente())
                                        End With
                                    End With
                                End With
                                PrimaVolta = False

                            End If
                        Case "2" 'Record Testa
                            ' A file that starts directly with a type-2 record still gets a root
                            ' and a DatiMittente element, built with empty values by
                            ' NodoDatiMittenteVuoto.
                            If PrimaVolta Then
                                With m_XDom
                                    .InsertAfter(.CreateXmlDeclaration("1.0", "ISO-8859-1", ""), Nothing)
                                    With .AppendChild(.CreateElement("DenunceContributiveMensili"))
                                        With .AppendChild(NodoDatiMittenteVuoto())
                                        End With
                                    End With
                                End With
                                PrimaVolta = False
                            End If
                            nodo = m_XDom.SelectSingleNode("DenunceContributiveMensili")
                            'cerco se esiste un nodo azienda
                            nodoDatoreLav = nodo.AppendChild(NodoAzienda())
                            ' NodoDM10 returns the PosContributiva node, which is already a child
                            ' of this Azienda. AppendChild therefore moves it to be the Azienda's
                            ' last child.
                            nodoDatoreLav.AppendChild(NodoDM10())
                            RaiseEvent DM10Elaborato(m_Matricola, m_AnnoMese)
                        Case "3" ' Quadro Riepilogativo dettaglio
                            ' For the codes listed here, rows of any letter other than F in column
                            ' 34 add nothing to the document.
                            If Mid(m_Riga, 35, 4) <> "**24" _
                               And Mid(m_Riga, 35, 4) <> "**33" _
                               And Mid(m_Riga, 35, 4) <> "**57" Then
                                CompilaQuadriDM()
                            Else
                                If Mid(m_Riga, 34, 1) = "F" Then
                                    'Caso spefico dove il quadro F del DM
                                    'Prevede due righe con diversi codici di valorizzazione del EL faccio
                                    'Questo controllo su mid(34,1)="F" xchè si potrebbeb trovare un **24 anche su un quadro A
                                    CompilaQuadriDM()
                                End If
                            End If
                        ' A type-6 record leaves the document unchanged and the loop continues
                        ' with the next record.
                        Case "6" 'testa piede
                            If Trim(Mid(m_Riga, 50, 4)) <> "" Or Trim(Mid(m_Riga, 54, 10)) <> "" Then
                            End If
                        Case Else
                            ' Another record type stops the conversion only when columns 2-120 are
                            ' not all blank and their first character is not a line feed (Asc
                            ' reads the first character only). A stray type character followed by
                            ' blanks is therefore skipped.
                            If Mid(m_Riga, 1, 1) <> "1" And Mid(m_Riga, 1, 1) <> "2" _
                               And Mid(m_Riga, 1, 1) <> "3" And Mid(m_Riga, 1, 1) <> "6" _
                               AndAlso (Trim(Mid(m_Riga, 2, 119)) <> "" And Asc(Mid(m_Riga, 2, 119)) <> 10) Then
                                ErroreRiscontrato = True
                                Exit While
                            End If
                    End Select
                End If
            End While
            ' Pruning runs only after the whole file converted; every DM10 still holds the
            ' placeholders created by NodoDM10.
            If Not ErroreRiscontrato Then
                With m_XDom
                    'Cancello le righe dei quadri rimaste senza elementi
                    lstDM10 = .SelectNodes("//*//DM10")
                    For Each nodoDM In lstDM10


                        ' NodoDM10 always creates Riga68NumDip, so the lookup finds it; it is
                        ' removed when no riga 68 gave it its text.
                        nodo = nodoDM.SelectSingleNode("Riga68NumDip")
                        lstFigli = nodo.SelectNodes("*")
                        If lstFigli.Count = 0 And nodo.InnerText = "" Then
                            nodoDM.RemoveChild(nodo)
                        End If

                        ' NodoQB always appends a fresh empty RigaQB after the one it fills, so
                        ' each DM10 ends with one empty RigaQB; a DM10 without any B row has only
                        ' that one. The RigaQD and RigaQF loops below work the same way.
                        lstRighe = nodoDM.SelectNodes("RigaQB")
                        For Each nodoRiga In lstRighe
                            nodo = nodoRiga
                            lstFigli = nodo.SelectNodes("*")
                            If lstFigli.Count = 0 Then
                                nodoDM.RemoveChild(nodo)
                            End If
                        Next

                        lstRighe = nodoDM.SelectNodes("RigaQD")
                        For Each nodoRiga In lstRighe
                            nodo = nodoRiga
                            lstFigli = nodo.SelectNodes("*")
                            If lstFigli.Count = 0 Then
                                nodoDM.RemoveChild(nodo)
                            End If
                        Next

                        lstRighe = nodoDM.SelectNodes("RigaQF")
                        For Each nodoRiga In lstRighe
                            nodo = nodoRiga
                            lstFigli = nodo.SelectNodes("*")
                            If lstFigli.Count = 0 Then
                                nodoDM.RemoveChild(nodo)
                            End If
                        Next

                    Next

                End With
                Ris = True
            Else
                Ris = False
            End If
        Catch ex As Exception
            Ris = False
            Err.Raise(Err.Number, "DaFlataXML-->" & Err.Source, Err.Description, Err.HelpFile, _
          Err.HelpContext)
        End Try
        Return Ris
    End Function
    ''' <summary>
    ''' Builds DatiMittente from the type-1 record: company name from columns 24-53, personal fiscal
    ''' code from 54-69, INPS office from 78-81 and type from column 82. Each InsertBefore with a
    ''' Nothing reference appends at the end, so the elements appear in the order written here.
    ''' </summary>
    Private Function NodoDatiMittente() As XmlNode
        Dim NodoTesta As XmlNode
        Dim Tipo As String
        Dim RagSocMitt As String
        Dim CFSocMitt As String
        Dim CFPerstMitt As String
        Dim CFPerstSoft As String
        Dim SedeINPS As String
        RagSocMitt = Trim(Mid(m_Riga, 24, 30))
        CFPerstMitt = Trim(Mid(m_Riga, 54, 16))
        ' A code shorter than 16 characters after trimming is written as empty; the same value is
        ' used for CFMittente.
        If CFPerstMitt.Length < 16 Then CFPerstMitt = ""
        CFSocMitt = CFPerstMitt
        CFPerstSoft = ""
        SedeINPS = Trim(Mid(m_Riga, 78, 4))
        ' An all-zero office code is written as an empty SedeINPS.
        If SedeINPS = "0000" Then SedeINPS = ""

        Tipo = Trim(Mid(m_Riga, 82, 1))
        Try
            NodoTesta = m_XDom.CreateNode(XmlNodeType.Element, "DatiMittente", "")
            With NodoTesta
                ' Attributes.Append returns the new attribute, and inserting a text node into it
                ' gives the attribute its value.
                .Attributes.Append(m_XDom.CreateNode(XmlNodeType.Attribute, "Tipo", "")).InsertBefore( _
                  m_XDom.CreateTextNode(Tipo), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFPersonaMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFPerstMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "RagSocMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(RagSocMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFSocMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFSoftwarehouse", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFPerstSoft.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                  "SedeINPS", ""), Nothing).InsertBefore( _
                  m_XDom.CreateTextNode(SedeINPS), Nothing)
            End With
        Catch ex As Exception
            Err.Raise(Err.Number, "NodoDatiMittente-->" & Err.Source, Err.Description, Err.HelpFile, _
                 Err.HelpContext)
        End Try
        Return NodoTesta
    End Function
    ''' <summary>
    ''' Same element layout as NodoDatiMittente with every value empty; used when no type-1 record
    ''' precedes the first type-2 record.
    ''' </summary>
    Private Function NodoDatiMittenteVuoto() As XmlNode
        Dim NodoTesta As XmlNode
        Dim Tipo As String
        Dim RagSocMitt As String
        Dim CFSocMitt As String
        Dim CFPerstMitt As String
        Dim CFPerstSoft As String
        Dim SedeINPS As String
        RagSocMitt = ""
        CFPerstMitt = ""
        CFSocMitt = ""
        CFPerstSoft = ""
        SedeINPS = ""

        Tipo = ""
        Try
            NodoTesta = m_XDom.CreateNode(XmlNodeType.Element, "DatiMittente", "")
            With NodoTesta
                .Attributes.Append(m_XDom.CreateNode(XmlNodeType.Attribute, "Tipo", "")).InsertBefore( _
                  m_XDom.CreateTextNode(Tipo), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFPersonaMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFPerstMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "RagSocMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(RagSocMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFMittente", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFSocMitt.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                   "CFSoftwarehouse", ""), Nothing).InsertBefore( _
                   m_XDom.CreateTextNode(CFPerstSoft.ToUpper), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                  "SedeINPS", ""), Nothing).InsertBefore( _
                  m_XDom.CreateTextNode(SedeINPS), Nothing)
            End With
        Catch ex As Exception
            Err.Raise(Err.Number, "NodoDatiMittente-->" & Err.Source, Err.Description, Err.HelpFile, _
                 Err.HelpContext)
        End Try
        Return NodoTesta
    End Function
    '====================================================================================================================================================================
    Private Function NodoAzienda() As XmlNode
        ' Builds or reuses the Azienda node for a type-2 record and creates a new PosContributiva
        ' under it, which it leaves in m_NodoPosContributiva for NodoDM10. The new Azienda is
        ' returned detached; DaFlataXML attaches it.
        Dim AnnoMeseDenuncia As String = ""
        Dim RagSocAzienda As String
        Dim CFAzienda As String
        Dim AnnoMeseDenunciaOrig As String
        'Componiamo l'anno/Mese di elaborazione secondo lo standard xml uniemens
        AnnoMeseDenunciaOrig = Trim(Mid(m_Riga, 12, 6) & "")
        If AnnoMeseDenunciaOrig.Length = 6 Then
            AnnoMeseDenuncia = Mid(AnnoMeseDenunciaOrig, 3, 4) & "-" & Mid(AnnoMeseDenunciaOrig, 1, 2)
        Else
            AnnoMeseDenuncia = AnnoMeseDenunciaOrig
        End If
        ' Kept for the DM10Elaborato event that DaFlataXML raises after this record.
        m_AnnoMese = AnnoMeseDenuncia
        ' Company name is read from columns 50-69 and the fiscal code from columns 34-49,
        ' uppercased.
        RagSocAzienda = Trim(Mid(m_Riga, 50, 20) & "")
        CFAzienda = Trim(Mid(m_Riga, 34, 16) & "")
        CFAzienda = CFAzienda.ToUpper
        '-----Posizione Contributiva
        Dim NodoTesta As XmlNode
        Dim Nodo As XmlNode

        Try
            With m_XDom
                ' Type-2 records with the same fiscal code and year-month share one Azienda
                ' element, each adding its own PosContributiva under it.
                NodoTesta = .SelectSingleNode("//DenunceContributiveMensili/Azienda[CFAzienda='" & CFAzienda & "' and AnnoMeseDenuncia='" & AnnoMeseDenuncia & "']")
                If NodoTesta Is Nothing Then
                    ' Created with three children in fixed order: AnnoMeseDenuncia, CFAzienda,
                    ' RagSocAzienda.
                    NodoTesta = m_XDom.CreateNode(XmlNodeType.Element, "Azienda", "")
                    With NodoTesta
                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                            "AnnoMeseDenuncia", ""), Nothing).InsertBefore( _
                            m_XDom.CreateTextNode(AnnoMeseDenuncia), Nothing)

                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                           "CFAzienda", ""), Nothing).InsertBefore( _
                           m_XDom.CreateTextNode(CFAzienda.ToUpper), Nothing)

                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                            "RagSocAzienda", ""), Nothing).InsertBefore( _
                            m_XDom.CreateTextNode(RagSocAzienda.ToUpper), Nothing)

                    End With
                End If
                With NodoTesta
                    Nodo = m_XDom.CreateNode(XmlNodeType.Element, "PosContributiva", "")
                    ' Placed before the last child for now; DaFlataXML then moves it to the end
                    ' when it appends the node that NodoDM10 returns.
                    .InsertBefore(Nodo, NodoTesta.LastChild)
                End With

            End With
        Catch ex As Exception
            Err.Raise(Err.Number, "NodoAzienda-->" & Err.Source, Err.Description, Err.HelpFile, _
                 Err.HelpContext)
        End Try
        'presnas la posizione contributiva per i livelli successivi
        m_NodoPosContributiva = Nodo

        Return NodoTesta
    End Function
    ''' <summary>
    ''' Fills the PosContributiva from NodoAzienda with Matricola, an optional
    ''' CaratteristicheContributive block, and a DM10 holding empty placeholders for the type-3 rows
    ''' that follow. Returns that PosContributiva node and sets m_NodoDM10.
    ''' </summary>
    Private Function NodoDM10() As XmlNode
        Dim Data As String
        Dim bConCC As Boolean
        Dim StringaCA As String
        Dim CodiceCS As String
        Dim Matricola As String
        Dim NodoTesta As XmlNode ' m_NodoPosContributiva
        Dim NodoCaratteristiche As XmlNode
        Dim iCaratteristiche As Integer
        Dim sAppo As String = ""

        bConCC = True
        ' Columns 2-11 become Matricola and are also passed to the DM10Elaborato event.
        Matricola = Mid(m_Riga, 2, 10) & ""
        m_Matricola = Matricola
        CodiceCS = Mid(m_Riga, 70, 5) & ""
        StringaCA = Mid(m_Riga, 75, 16).Trim.ToUpper
        '-----Posizione Contributiva
        ' CSC from columns 70-74 is written only when it is non-blank, numeric, non-zero and
        ' starts with a digit from 1 to 7. For example "10000" is kept, while "00000", "01234" and
        ' "80000" drop the whole block.
        If CodiceCS.Trim = "" Then
            bConCC = False
        ElseIf MyIsNumeric(CodiceCS) Then
            If CInt(CodiceCS) = 0 Then
                bConCC = False
            Else
                'Se il primo digit è zero o maggiore di 7 lo deflaziona
                If CInt(Mid(CodiceCS, 1, 1)) = 0 Or CInt(Mid(CodiceCS, 1, 1)) > 7 Then
                    bConCC = False
                End If
            End If
        Else
            bConCC = False
        End If
        ' The block also needs a non-blank CA string from columns 75-90 that passes
        ' ControllaStringaCA.
        If bConCC = True Then
            'Mi accerto che ci siano dei CA "validi"nel caso li deflaziono
            If StringaCA.Trim = "" Then
                bConCC = False
            Else
                bConCC = ControllaStringaCA(StringaCA)
            End If
        End If
        '-----Posizione Contributiva

        Data = Mid(m_Riga, 93, 8) & ""
        ' Columns 93-100 are read as DDMMYYYY and rearranged to YYYY-MM-DD; a blank or all-zero
        ' value is left as it is.
        If Data.Trim <> "" And Data.Trim <> "00000000" Then
            Data = Mid(Data, 5, 4) & "-" & Mid(Data, 3, 2) & "-" & Mid(Data, 1, 2)
        End If
        sAppo = Mid(m_Riga, 103, 1) & ""
        Dim RatificaTacita As String
        ' Column 103: "0" gives N, and any other character, blank included, gives S.
        If sAppo = "0" Then
            RatificaTacita = "N"
        Else
            RatificaTacita = "S"
        End If
        sAppo = Mid(m_Riga, 104, 1) & ""
        Dim RecupeCassa As String
        ' Column 104: "1" gives C, and anything else gives R.
        If sAppo = "1" Then
            RecupeCassa = "C"
        Else
            RecupeCassa = "R"
        End If
        Try

            ' Writes into the node prepared by NodoAzienda for this same record, which DaFlataXML
            ' guarantees by calling NodoAzienda first.
            NodoTesta = m_NodoPosContributiva
            With NodoTesta
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "Matricola", ""), Nothing).InsertBefore( _
                    m_XDom.CreateTextNode(Matricola), Nothing)
                If bConCC = True Then

                    NodoCaratteristiche = m_XDom.CreateNode(XmlNodeType.Element, "CaratteristicheContributive", "")
                    With NodoCaratteristiche
                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                            "CSC", ""), Nothing).InsertBefore( _
                            m_XDom.CreateTextNode(CodiceCS), Nothing)

                        If StringaCA.Length > 0 Then
                            iCaratteristiche = 1
                            ' When this block is reached the CA string has even length, so it
                            ' splits into exact two-character codes; for example "1A2B" gives the
                            ' CA elements "1A" and "2B".
                            For i As Integer = 1 To CInt(Len(Trim(StringaCA)) / 2)
                                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                                    "CA", ""), Nothing).InsertBefore( _
                                        m_XDom.CreateTextNode(Mid(StringaCA, iCaratteristiche, 2)), Nothing)
                                iCaratteristiche = iCaratteristiche + 2
                            Next
                        End If
                    End With
                    ' Appended after Matricola, so CaratteristicheContributive comes before DM10
                    ' within PosContributiva.
                    With .AppendChild(NodoCaratteristiche)
                    End With
                End If

                ' DM10 gets DataEsecutivita (unless the date is blank or all zeros), TrattQuotaLav
                ' and RecPassivo, then one empty DatiQA, RigaQB, RigaQD, RigaQF and Riga68NumDip. The
                ' type-3 rows fill these, and DaFlataXML removes the ones left empty.
                With .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, "DM10", ""), Nothing)
                    If Data.Trim <> "00000000" And Data.Trim <> "" Then

                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                      "DataEsecutivita", ""), Nothing).InsertBefore( _
                      m_XDom.CreateTextNode(Data), Nothing)

                    End If
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "TrattQuotaLav", ""), Nothing).InsertBefore( _
                    m_XDom.CreateTextNode(RatificaTacita), Nothing)

                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                     "RecPassivo", ""), Nothing).InsertBefore( _
                     m_XDom.CreateTextNode(RecupeCassa), Nothing)


                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "DatiQA", ""), Nothing)

                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "RigaQB", ""), Nothing)
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "RigaQD", ""), Nothing)
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                    "RigaQF", ""), Nothing)
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                                    "Riga68NumDip", ""), Nothing)
                End With
            End With
        Catch ex As Exception
            Err.Raise(Err.Number, "NodoDM10-->" & Err.Source, Err.Description, Err.HelpFile, _
                Err.HelpContext)
        End Try
        ' Each type-2 record creates a new PosContributiva with a single DM10, so this lookup
        ' finds the DM10 just created.
        m_NodoDM10 = NodoTesta.SelectSingleNode("DM10")
        Return NodoTesta
    End Function
    ''' <summary>
    ''' Returns True only when the trimmed string has even length and every pair is a digit (by
    ''' MyIsNumeric) followed by a letter listed in AllStringaCAValida. For example "1A2B" passes,
    ''' "1A2" fails on odd length and "A1" fails on its first pair; an empty string returns False
    ''' because the loop never runs.
    ''' </summary>
    Private Function ControllaStringaCA(ByVal myStringaCA As String) As Boolean
        Dim Valida As Boolean = False
        Dim Coppia As String
        Dim Puntatore As Integer = 1
        myStringaCA = myStringaCA.Trim.ToUpper
        Dim AllStringaCAValida As String = "ABCDEFGHKIJYLMNOPQRSTUVWXZ"
        Dim Lunghezza As Integer = Len(myStringaCA)
        Dim Resto As Integer = Lunghezza Mod 2
        If Resto = 0 Then
            For i As Integer = 1 To CInt(Len(Trim(myStringaCA)) / 2)
                Valida = False
                Coppia = Mid(myStringaCA, Puntatore, 2)
                'PRIMO BYTE NUMERICO SECONDO BYTE ALFABETICO
                If MyIsNumeric(Mid(Coppia, 1, 1)) Then
                    If InStr(AllStringaCAValida, Mid(Coppia, 2, 1)) > 0 Then
                        Valida = True
                    End If
                End If
                Puntatore = Puntatore + 2
                ' Stops at the first bad pair, so Valida still holds False when the loop exits.
                If Valida = False Then
                    Exit For
                End If
            Next
        End If
        Return Valida
    End Function
    ''' <summary>
    ''' Routes a type-3 row by the letter in column 34 to the method for that section; rows with
    ''' other letters add nothing. The Boolean results are not checked, so a row whose method caught
    ''' an error and returned False is skipped silently.
    ''' </summary>
    Private Sub CompilaQuadriDM()
        Dim TipoQuadro As String
        Try
            TipoQuadro = Mid(m_Riga, 34, 1).ToUpper
            Select Case TipoQuadro
                Case "A"
                    NodoQA()
                Case "B"
                    NodoQB()
                Case "D"
                    NodoQD()
                Case "F"
                    NodoQF()
            End Select

        Catch ex As Exception
            Err.Raise(Err.Number, "CompilaQuadriDM-->" & Err.Source, Err.Description, Err.HelpFile, _
               Err.HelpContext)

        End Try

    End Sub
    ''' <summary>
    ''' Reads columns 39-50 into NumDipOccupati and columns 51-62 into NumDipTempoDeterminato, both
    ''' under the single DatiQA of the current DM10. Every A row appends another pair to that same
    ''' DatiQA.
    ''' </summary>
    Private Function NodoQA() As Boolean
        Dim Campo As String
        Dim NumDipTempoDet As String
        Dim Nodo As XmlNode
        Try
            Campo = Mid(m_Riga, 51, 12) & ""
            NumDipTempoDet = StringaNumericaFormattata(Campo)
            Campo = Mid(m_Riga, 39, 12) & ""
            Dim NumDipOccupati As String
            NumDipOccupati = StringaNumericaFormattata(Campo)
            'DM10/NumDipOccupati
            Nodo = m_NodoDM10.SelectSingleNode("DatiQA")
            With Nodo
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, "NumDipOccupati", ""), Nothing).InsertBefore(m_XDom.CreateTextNode(NumDipOccupati.Trim), Nothing)
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, "NumDipTempoDeterminato", ""), Nothing).InsertBefore(m_XDom.CreateTextNode(NumDipTempoDet.Trim), Nothing)
            End With
        Catch ex As Exception
            Return False
        End Try
        m_NodoQA = Nodo
        Return True
    End Function
    ''' <summary>
    ''' Normalises the code in columns 35-38 to four characters, then writes up to four amounts from
    ''' columns 39-50, 51-62, 63-74 and 75-86, each only when it is non-blank after formatting.
    ''' </summary>
    Private Function NodoQB() As Boolean
        Dim Campo As String
        Dim Posizione As Integer
        Dim App(4) As String
        Dim Nodo As XmlNode
        Try
            Campo = UCase(Mid(m_Riga, 35, 4)) & ""
            Campo = Campo.Trim
            If Campo.Length < 4 Then
                ' A two-digit numeric code gets "**" in front, e.g. "24" becomes "**24"; any other
                ' short code is padded with zeros on the right, e.g. "AB" becomes "AB00" and "ABC"
                ' becomes "ABC0", and a blank code becomes "0000".
                If Len(Campo) = 2 And MyIsNumeric(Campo) Then
                    App(0) = ("**" & Campo)
                Else
                    If Len(Campo) = 3 Then
                        App(0) = (Campo & "0")
                    Else
                        If Len(Campo) = 2 Then
                            App(0) = (Campo & "00")
                        Else
                            If Len(Campo) = 1 Then
                                App(0) = (Campo & "000")
                            Else
                                App(0) = "0000"
                            End If
                        End If
                    End If
                End If
            Else
                App(0) = (Campo)
            End If
            Campo = Mid(m_Riga, 39, 12) & ""
            App(1) = StringaNumericaFormattata(Campo)
            Campo = Mid(m_Riga, 51, 12) & ""
            App(2) = StringaNumericaFormattata(Campo)
            Campo = Mid(m_Riga, 63, 12) & ""
            App(3) = StringaNumericaFormattata(Campo)
            Campo = Mid(m_Riga, 75, 12) & ""
            App(4) = StringaNumericaFormattata(Campo)

            'DM10/RigaQB
            m_lstnQB = m_NodoDM10.SelectNodes("RigaQB")
            Posizione = m_lstnQB.Count
            ' The last RigaQB is always the empty one left by NodoDM10 or by the previous B row,
            ' so each row fills a fresh element.
            Nodo = m_lstnQB.Item(Posizione - 1)
            With Nodo
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                         "CodiceQB", ""), Nothing).InsertBefore( _
                              m_XDom.CreateTextNode(App(0).Trim), Nothing)
                'In base al codice Riempio gli elementi
                If App(1).Trim <> "" Then
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                      "NumDip", ""), Nothing).InsertBefore( _
                             m_XDom.CreateTextNode(App(1).Trim), Nothing)
                End If
                If App(2).Trim <> "" Then
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                      "NumGG", ""), Nothing).InsertBefore( _
                             m_XDom.CreateTextNode(App(2).Trim), Nothing)
                End If
                If App(3).Trim <> "" Then
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                      "Retribuzioni", ""), Nothing).InsertBefore( _
                             m_XDom.CreateTextNode(App(3).Trim), Nothing)
                End If
                If App(4).Trim <> "" Then
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                        "SommeADebito", ""), Nothing).InsertBefore( _
                             m_XDom.CreateTextNode(App(4).Trim), Nothing)
                End If

            End With
            With m_NodoDM10
                ' A new empty RigaQB is added right after the one just filled, ready for the next
                ' B row; if none follows, DaFlataXML removes it.
                .InsertAfter(m_XDom.CreateNode(XmlNodeType.Element, _
                                   "RigaQB", ""), Nodo)
            End With

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Uses the same code normalisation as NodoQB, and always writes SommeACredito from columns
    ''' 75-86, even when it is empty. It keeps the same trailing empty RigaQD pattern as NodoQB.
    ''' </summary>
    Private Function NodoQD() As Boolean
        Dim Campo As String
        Dim Posizione As Integer
        Dim App(1) As String
        Dim Nodo As XmlNode
        Try
            Campo = UCase(Mid(m_Riga, 35, 4))
            Campo = (Campo.Trim)
            If Campo.Length < 4 Then
                If Campo.Length = 2 And MyIsNumeric(Campo) Then
                    App(0) = ("**" & Campo)
                Else
                    If Campo.Length = 3 Then
                        App(0) = (Campo & "0")
                    Else
                        If Campo.Length = 2 Then
                            App(0) = (Campo & "00")
                        Else
                            If Campo.Length = 1 Then
                                App(0) = (Campo & "000")
                            Else
                                App(0) = "0000"
                            End If
                        End If
                    End If
                End If
            Else
                App(0) = Campo
            End If
            Campo = Mid(m_Riga, 75, 12)
            App(1) = StringaNumericaFormattata(Campo)

            'DM10/RigaQD
            m_lstnQD = m_NodoDM10.SelectNodes("RigaQD")
            Posizione = m_lstnQD.Count
            ' Fills the trailing empty RigaQD, and the InsertAfter below adds the next empty one.
            Nodo = m_lstnQD.Item(Posizione - 1)
            With Nodo
                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                         "CodiceQD", ""), Nothing).InsertBefore( _
                              m_XDom.CreateTextNode(App(0).Trim), Nothing)

                .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                         "SommeACredito", ""), Nothing).InsertBefore( _
                              m_XDom.CreateTextNode(App(1).Trim), Nothing)
            End With
            With m_NodoDM10
                .InsertAfter(m_XDom.CreateNode(XmlNodeType.Element, _
                               "RigaQD", ""), Nodo)
            End With


        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' For an F row, columns 37-38 equal to "68" send the number of employees in columns 39-50 to
    ''' Riga68NumDip as a text node. Any other value fills the trailing RigaQF with the
    ''' authorization number from columns 39-50 and one hours element. Errors are re-raised and
    ''' stop the conversion, unlike in NodoQB and NodoQD.
    ''' </summary>
    Private Function NodoQF() As Boolean
        Dim Campo As String
        Dim Posizione As Integer
        Dim ScriviRigaQF As Boolean
        Dim NumeroAutorizzazione As String = ""
        Dim NumOreOrd As String = ""
        Dim NumOreStraor As String = ""
        Dim NumDip68 As String = ""
        Dim Nodo As XmlNode
        Try
            Campo = Mid(m_Riga, 35, 4) & ""
            If Mid(m_Riga, 37, 2) = "68" Then
                Campo = Mid(m_Riga, 39, 12) & ""
                NumDip68 = StringaNumericaFormattata(Campo)
                ScriviRigaQF = False
            Else
                ScriviRigaQF = True
                Campo = Mid(m_Riga, 39, 12) & ""
                ' The authorization number is written as the raw column text, trimmed, not as the
                ' formatted number.
                NumeroAutorizzazione = Campo
                Campo = Mid(m_Riga, 51, 12) & ""
                NumOreOrd = StringaNumericaFormattata(Campo)
                Campo = Mid(m_Riga, 63, 12) & ""
                NumOreStraor = StringaNumericaFormattata(Campo)
            End If
            If ScriviRigaQF Then
                'DM10/RigaQF
                m_lstnQF = m_NodoDM10.SelectNodes("RigaQF")
                Posizione = m_lstnQF.Count
                Nodo = m_lstnQF.Item(Posizione - 1)
                With Nodo
                    .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                         "NumAutorizzazione", ""), Nothing).InsertBefore( _
                              m_XDom.CreateTextNode(NumeroAutorizzazione.Trim), Nothing)
                    ' Only one hours element is written: extra hours when greater than zero,
                    ' otherwise ordinary hours. A blank extra-hours field counts as zero.
                    If Val(NumOreStraor) > 0 Then
                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                        "NumOreStraordinarie", ""), Nothing).InsertBefore( _
                             m_XDom.CreateTextNode(NumOreStraor.Trim), Nothing)
                    Else

                        .InsertBefore(m_XDom.CreateNode(XmlNodeType.Element, _
                      "NumOreOrdinarie", ""), Nothing).InsertBefore( _
                           m_XDom.CreateTextNode(NumOreOrd.Trim), Nothing)

                    End If
                End With

                With m_NodoDM10
                    ' Keeps one empty RigaQF after the filled ones, as NodoQB does for RigaQB.
                    .InsertAfter(m_XDom.CreateNode(XmlNodeType.Element, _
                                   "RigaQF", ""), Nodo)
                End With
            Else
                If Mid(m_Riga, 37, 2) = "68" Then
                    ' Riga68NumDip receives a text node rather than a child element.
                    Nodo = m_NodoDM10.SelectSingleNode("Riga68NumDip")
                    With Nodo
                        .InsertBefore(m_XDom.CreateTextNode(NumDip68.Trim), Nothing)
                    End With
                End If
            End If

        Catch ex As Exception
            Err.Raise(Err.Number, "NodoQF-->" & Err.Source, Err.Description, Err.HelpFile, _
                  Err.HelpContext)
        End Try
    End Function
    ''' <summary>
    ''' Returns the absolute value of a plain number with leading zeros and blanks dropped, e.g.
    ''' "000000001234" gives "1234". A string with a separator after its first character comes back
    ''' unchanged but trimmed, e.g. "12,50". Non-numeric input is also returned trimmed, so a blank
    ''' field gives an empty string.
    ''' </summary>
    Private Function StringaNumericaFormattata(ByVal Stringa As String) As String
        Dim iStartSep As Integer
        Dim valNum As Double
        Dim Risp As String
        Dim arrSeparator() As Char = {","c, "."c, "+"c, "*"c, "-"c}
        Dim IsNum As Boolean
        Try
            IsNum = True
            If IsNumeric(Stringa) Then
                ' IndexOfAny returns -1 when no separator is present and 0 for a leading sign.
                ' Both keep the value numeric, so "-0000012" gives "12".
                iStartSep = Stringa.IndexOfAny(arrSeparator)
            Else
                IsNum = False
            End If
            If iStartSep > 0 Then IsNum = False
            If IsNum = True Then
                valNum = CDbl(Stringa)
                ' CStr on a Double formats with the current culture.
                Risp = CStr(Math.Abs(valNum))
            Else
                Risp = Stringa
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return Risp.Trim
    End Function
#End Region

#Region "rintracciamento della presenza del file mensile e dei anno/mese inviati via UNIEMENS"
    ''' <summary>
    ''' Returns True when the file exists, has no NUL characters, and either starts with a type-2
    ''' record, or starts with a type-1 record directly followed by a type-2 record. In both cases
    ''' the 16 characters in columns 2-17 of that type-2 record must pass MyIsNumeric.
    ''' </summary>
    Public Function FileDM10(ByVal sNomeFile As String) As Boolean
        Dim Risultato As Boolean = False


        Try
            Dim appoDM As String
            Dim appoDM2 As String
            m_NomeFileFLAT = sNomeFile
            Risultato = File.Exists(m_NomeFileFLAT)

            If Risultato = True Then
                Risultato = CaratteriValidi()
            End If
            If Risultato = True Then
                ' Uses the default input mode, so reading follows the same line or block choice as
                ' a conversion.
                Risultato = ApriFile(sNomeFile)
            End If
            If Risultato = True Then
                Risultato = False
                m_Riga = New String(" ", 120)
                m_Riga = Riga()
                ' Column 1 is a string here, so the cases compare it with the numbers 1 and 2
                ' after conversion.
                Select Case Mid(m_Riga, 1, 1)
                    Case 1
                        m_Riga = Riga()
                        If m_Riga <> "" Then
                            'Record Testa-------------------------------
                            If Mid(m_Riga, 1, 1) = "2" Then
                                'anno/Mese+Matricola
                                appoDM = Mid(m_Riga, 2, 16)
                                ' Columns 2-17 cover the ten characters read as Matricola and the
                                ' six read as month-year by NodoDM10 and NodoAzienda.
                                Risultato = MyIsNumeric(appoDM)

                            End If
                        End If
                    Case 2
                        'anno/Mese+Matricola
                        appoDM2 = Mid(m_Riga, 2, 16)
                        Risultato = MyIsNumeric(appoDM2)
                    Case Else
                        'Errore
                        Risultato = False
                End Select
            End If
        Catch ex As Exception
            If Not m_Reader Is Nothing Then
                m_Reader.Close()
                m_Reader.Dispose()
                m_Reader = Nothing
            End If
            FileClose(m_NumFile)
            Risultato = False
            Err.Raise(Err.Number, "FileDM10-->" & Err.Source, Err.Description, Err.HelpFile, _
                                     Err.HelpContext)
        End Try
        ' Both the reader and the file number are released on the normal path as well as in the
        ' Catch.
        If Not m_Reader Is Nothing Then
            m_Reader.Close()
            m_Reader.Dispose()
            m_Reader = Nothing
        End If
        FileClose(m_NumFile)
        Return Risultato
    End Function
#End Region

#Region "Browser per accedere al file"
    ''' <summary>
    ''' Closes any previous reader, then opens the file for Riga in one of two ways. With input mode
    ''' and a CR LF found by ConDelimiter it uses a StreamReader. Otherwise it opens the file in
    ''' binary mode with a 120-byte record length. Returns False only when the file has disappeared.
    ''' </summary>
    Private Function ApriFile(ByVal sNomeFile As String, Optional ByVal bInput As Boolean = True) As Boolean
        Dim Ris As Boolean = False
        Dim LungRecord As Integer
        Dim NumFle As Integer
        Try
            If Not m_Reader Is Nothing Then
                m_Reader.Close()
                m_Reader.Dispose()
                m_Reader = Nothing
            End If
            If bInput Then
                ' Only input mode checks for line delimiters; output mode always opens the file
                ' for binary writing.
                If ConDelimiter() Then
                    If File.Exists(sNomeFile) Then
                        m_Reader = New StreamReader(sNomeFile)
                        Ris = True
                    End If
                Else
                    If File.Exists(sNomeFile) Then
                        NumFle = FreeFile()
                        LungRecord = 120
                        FileClose(NumFle)
                        FileOpen(NumFle, sNomeFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared, LungRecord)
                        Ris = True
                    End If
                End If
            Else
                NumFle = FreeFile()
                LungRecord = 120
                FileOpen(NumFle, sNomeFile, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared, LungRecord)
                Ris = True
            End If
            ' On the StreamReader path NumFle was never assigned, so m_NumFile holds 0; Riga does
            ' not use it then, because m_Reader is set.
            m_NumFile = NumFle
        Catch ex As Exception
            Ris = False
            Err.Raise(Err.Number, "ApriFile-->" & Err.Source, Err.Description, Err.HelpFile, _
                Err.HelpContext)
        End Try
        Return Ris
    End Function
    ''' <summary>
    ''' Reads two bytes at every position from 1 to 258 and returns True at the first CR LF pair.
    ''' For example, 120-character records followed by CR LF are found at position 121, while a file
    ''' whose first line is longer than 256 characters counts as undelimited.
    ''' </summary>
    Private Function ConDelimiter() As Boolean
        Dim Ris As Boolean = False
        Dim AppStr As String
        Dim numFle As Integer
        Dim Indice As Long
        Try
            AppStr = New String(" ", 2)
            numFle = FreeFile()
            FileOpen(numFle, m_NomeFileFLAT, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            Indice = 1
            While Indice <= 258
                AppStr = Space(2)
                ' FileGet into a two-character string reads two bytes starting at byte Indice.
                FileGet(numFle, AppStr, Indice, False)
                If AppStr = Chr(13) & Chr(10) Then
                    ' Setting the index past the limit ends the loop once the pair is found.
                    Indice = 259
                    Ris = True
                Else
                    Indice = Indice + 1
                End If
            End While

            FileClose(numFle)
        Catch ex As Exception
            Ris = False
            Err.Raise(Err.Number, "ConDelimiter-->" & Err.Source, Err.Description, Err.HelpFile, _
                                  Err.HelpContext)
        End Try
        Return Ris
    End Function
    ''' <summary>
    ''' Reads the file line by line through its own file number and returns False at the first line
    ''' containing Chr(0); otherwise True. The file is closed before returning, leaving ApriFile
    ''' free to reopen it.
    ''' </summary>
    Private Function CaratteriValidi() As Boolean
        Dim Ris As Boolean = True
        Dim Posizione As Integer
        Dim numFle As Integer
        Dim RigaLetta As String
        Try
            RigaLetta = New String(" ", 120)
            numFle = FreeFile()
            FileOpen(numFle, m_NomeFileFLAT, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            While Not EOF(numFle)
                RigaLetta = LineInput(numFle)
                Posizione = RigaLetta.IndexOf(Chr(0))
                If Posizione <> -1 Then
                    Ris = False
                    Exit While
                End If
            End While
            FileClose(numFle)

        Catch ex As Exception
            Ris = False
            Err.Raise(Err.Number, "CaratteriValidi-->" & Err.Source, Err.Description, Err.HelpFile, _
                                  Err.HelpContext)

        End Try
        Return Ris
    End Function
    ''' <summary>
    ''' Returns the next record, or an empty string at end of input, which DaFlataXML treats as the
    ''' end. A non-blank record is right-padded to 120 characters; a blank one is returned unpadded.
    ''' </summary>
    Private Function Riga() As String
        Dim Lung As Long
        Dim Ris As String = ""
        Try
            ' On the binary path the 120-space string sets how much FileGet reads: one 120-byte
            ' record per call.
            Ris = New String(" ", 120)
            If Not m_Reader Is Nothing Then
                Ris = m_Reader.ReadLine
                If Ris Is Nothing Then
                    Ris = ""
                End If
            Else
                If Not EOF(m_NumFile) Then
                    FileGet(m_NumFile, Ris)
                Else
                    Ris = ""
                End If
            End If


            ' Padding guarantees that column reads up to position 120 return full-width fields
            ' even for short lines.
            If Trim(Ris) <> "" Then
                Lung = Len(Ris)
                If Lung < 120 Then
                    Ris = Ris & Space(CInt(120 - Lung))
                End If
            End If
        Catch ex As Exception
            Err.Raise(Err.Number, "Riga-->" & Err.Source, Err.Description, Err.HelpFile, _
                  Err.HelpContext)
        End Try
        Return Ris
    End Function

#End Region

#Region "funzione  per il controllo delle variabili numeriche"
    ''' <summary>
    ''' Delegates every numeric check in this class to the Utility class, using a new instance on
    ''' each call.
    ''' </summary>
    Private Function MyIsNumeric(ByVal Valore As Object) As Boolean
        Dim objUtility As New Utility
        Return objUtility.MyIsNumeric(Valore)
    End Function
#End Region


End Class
