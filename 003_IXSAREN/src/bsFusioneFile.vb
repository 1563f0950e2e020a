Imports System.Xml
Imports System.Xml.Xsl
Imports System.Xml.XPath

Public Class bsFusioneFile

    Private my_collCFAzienda As New Collection

    Private my_FileDM As String
    Private my_FileEMens As String

    Private m_NomeFileUni As String

    Private esitoDM As Boolean
    Private esitoEMens As Boolean

    Private XDomDM As XmlDocument
    Private XDomEM As XmlDocument

    Private XDomUNI As XmlDocument

    Private m_NodiDM As Xml.XmlNodeList

    Private m_NodiEM As Xml.XmlNodeList

    ''' <summary>
    ''' Merges the two source files into a temporary intermediate file in the Temp folder under the
    ''' application's base directory, then transforms that file with the chosen stylesheet into
    ''' NomeFileUNI. Any exception, including one re-raised by UnisciFiles, is caught and turned
    ''' into a False result. If no exception occurs the result is True, even when a source path is
    ''' empty and its section is simply left out.
    ''' </summary>
    Public Function GeneraUniemens(ByVal NomeFileUNI As String, Optional ByVal DM10src As String = "", Optional ByVal EMENSsrc As String = "", Optional ByVal FoglioXslt As String = "") As Boolean

        Dim TempPath As String
        Dim nomeFileAppo As String
        Dim esito As Boolean

        esito = True

        Dim Resolver As XmlUrlResolver
        Dim xsltSett As XsltSettings


        Dim xslt As New System.Xml.Xsl.XslCompiledTransform

        'path temporaneo per l'appoggio
        TempPath = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Temp")

        'nome del file appoggio
        nomeFileAppo = System.IO.Path.Combine(TempPath, "AppoUNI.tmp")

        'elimino il file di appoggio se esiste
        If IO.File.Exists(nomeFileAppo) Then
            IO.File.Delete(nomeFileAppo)
        End If

        ' Without a custom sheet the default relative name is used, and the resolver passed to
        ' Load resolves it.
        Dim NomeFoglio As String

        'se l'utente ha indicato un foglio xslt personalizzato lo utilizzo
        If FoglioXslt <> "" Then
            NomeFoglio = FoglioXslt
        Else
            NomeFoglio = "DM_EM_UNIEMENS.xslt"
        End If

        'effettuo le opzioni di trasformazione del foglio di stile
        xsltSett = New XsltSettings(False, True)

        ' Create the XmlResolver used to open all input documents.
        ' The Resolver is also used during execution of extension objects.
        Resolver = New XmlUrlResolver

        Try

            Dim ret As Boolean
            ret = UnisciFiles(DM10src, EMENSsrc, nomeFileAppo)

            ' UnisciFiles returns True whenever it does not throw, so the transform runs after
            ' every merge that completes.
            If ret = True Then

                'eseguo la trasformazione del file intermedio
                xslt.Load(NomeFoglio, xsltSett, Resolver)
                ' Transform reads the intermediate file by path and writes the final report to
                ' NomeFileUNI.
                xslt.Transform(nomeFileAppo, NomeFileUNI)

            End If

        Catch ex As System.Exception

            esito = False

        End Try

        Return esito

    End Function

    ''' <summary>
    ''' Writes UNITrg as one XML document: an XML declaration, a DenunceMensili opening tag, the
    ''' DM10 lines, the EMens lines and the closing tag. Lines are concatenated with no line breaks,
    ''' and an empty source path skips that section.
    ''' </summary>
    Private Function UnisciFiles(ByVal DM10Src As String, ByVal EMensSrc As String, ByVal UNITrg As String) As Boolean

        Dim StartDM As String
        Dim EndDM As String
        Dim Continua As Boolean
        Dim Intesta As String

        Dim Appo As String
        Dim esito As Boolean

        Continua = True
        esito = True

        StartDM = "<DenunceMensili>"
        EndDM = "</DenunceMensili>"

        Dim fileUNI As New System.IO.StreamWriter(UNITrg)
        'scrivo l'intestazione
        Intesta = "<?xml version="
        Intesta = Intesta + Chr(34) + "1.0" + Chr(34)
        Intesta = Intesta + " " + "encoding="
        Intesta = Intesta + Chr(34) + "utf-8" + Chr(34)
        Intesta = Intesta + "?>"

        Try

            fileUNI.Write(Intesta)
            fileUNI.Write(StartDM)

            'scrivo i file DM 10
            If DM10Src <> "" Then

                ' Read in the ISO-8859-1 that cFlat_XML declares and writes.
                Dim SRCDM As New System.IO.StreamReader(DM10Src, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                ' Consumes the first line of the source so it is never copied into the merged
                ' file.
                Appo = SRCDM.ReadLine

                Do While Continua = True
                    Appo = SRCDM.ReadLine
                    fileUNI.Write(Appo)
                    If SRCDM.EndOfStream = True Then
                        Continua = False
                    End If
                Loop

                SRCDM.Close()

            End If

            ' The flag is reset so that the EMens loop runs, because the DM10 loop left it False.
            Continua = True

            'scrivo i file EMens
            If EMensSrc <> "" Then

                Dim SRCEM As New System.IO.StreamReader(EMensSrc)

                Appo = SRCEM.ReadLine

                Do While Continua = True
                    Appo = SRCEM.ReadLine
                    fileUNI.Write(Appo)
                    If SRCEM.EndOfStream = True Then
                        Continua = False
                    End If
                Loop

                SRCEM.Close()

            End If

            fileUNI.Write(EndDM)

        Catch ex As System.Exception
            ' Re-raises the caught error through the VB Err object, so GeneraUniemens catches it
            ' and returns False.
            Dim Problemi As ErrObject = Err()
            Problemi.Raise(Problemi.Number, Problemi.Source, Problemi.Description, Problemi.HelpFile, Problemi.HelpContext)
            Problemi = Nothing

        Finally
            ' Closing in Finally flushes and releases UNITrg even after an error, so the transform
            ' can open the file.
            fileUNI.Close()

        End Try

        Return esito

    End Function

End Class
