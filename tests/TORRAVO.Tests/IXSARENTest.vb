Imports System.IO
Imports System.Xml
Imports Xunit

''' <summary>
''' IXSAREN as GestDM10Flat, GestEMens and Util_SceltaFile use it: cFlat_XML.CreaFileXML turns the
''' flat DM10 into XML (Temp\&lt;name&gt;_DM10XML.xml), bsFusioneFile.GeneraUniemens merges it with
''' the validated EMens through DM_EM_UniEMens.xslt into UNIEMens_Unif\UNiEMens.xml, which must pass
''' UNIEMens.xsd. Then the conversion rules on blank and extra fields.
''' </summary>
<Collection("Cartelle dell'eseguibile")>
Public Class IXSARENTest

    ''' <summary>The valid flat DM10 becomes XML, the one with an unknown record does not.</summary>
    <Fact>
    Public Sub CreaFileXML_DM10ValidoENonValido()
        Dim dm As String = Dati.DM10XML(Dati.Percorso("DM10_OK.txt"))
        Dim doc As New XmlDocument
        doc.Load(dm)
        Assert.Equal("DenunceContributiveMensili", doc.DocumentElement.Name)
        Assert.Equal(2, doc.SelectNodes("/*/Azienda/PosContributiva/DM10").Count)
        Assert.Equal("S", doc.SelectSingleNode("//PosContributiva[Matricola='1234567890']/DM10/TrattQuotaLav").InnerText)
        Assert.Equal("2010-08-15", doc.SelectSingleNode("//DM10/DataEsecutivita").InnerText)

        Dim msg As String = ""
        Dim fileKO As String = Path.Combine(AiutoProve.Cartella("Temp"), "DM10_KO_DM10XML.xml")
        Assert.True(New IXSAREN.cFlat_XML().FileDM10(Dati.Percorso("DM10_KO.txt")))
        Assert.False(New IXSAREN.cFlat_XML().CreaFileXML(Dati.Percorso("DM10_KO.txt"), fileKO, msg))
        Assert.Contains("tracciato non conforme", msg)
        Assert.False(File.Exists(fileKO))
    End Sub

    ''' <summary>
    ''' DM10 and normalised EMens merged into UNiEMens.xml, valid for UNIEMens.xsd: one
    ''' Azienda (same tax code and month) with the DM10's two positions and the EMens data.
    ''' </summary>
    <Fact>
    Public Sub GeneraUniemens_DM10PiuEMens_ValidaPerUNIEMensXsd()
        Dim dm As String = Dati.DM10XML(Dati.Percorso("DM10_OK.txt"))
        Dim em As String = Dati.TCTL(Dati.Percorso("EMens_OK.xml"), "EMENS_TCTL.xslt")
        Dim uni As String = Dati.Unisci(dm, em)

        Dim doc As New XmlDocument
        doc.Load(uni)
        Assert.Equal(1, doc.SelectNodes("/DenunceMensili/Azienda").Count)
        Assert.Equal(2, doc.SelectNodes("/DenunceMensili/Azienda/PosContributiva").Count)
        Assert.Equal(1, doc.SelectNodes("/DenunceMensili/Azienda/ListaCollaboratori/Collaboratore").Count)
        Assert.Equal(1, doc.SelectNodes("/DenunceMensili/Azienda/DenunciaIndividuale").Count)
        Assert.Equal("RSSMRA80A01H501U", doc.SelectSingleNode("/DenunceMensili/DatiMittente/CFSoftwarehouse").InnerText)
        Assert.Equal("", Dati.Valida(uni, "UNIEMens.xsd"))
        ' as phase 1 of GestUniEMens: normalised, then validated
        Assert.Equal("", Dati.Valida(Dati.TCTL(uni, "UNIEMens_TCTL.xslt"), "UNIEMens.xsd"))

        ' the DM10 alone, as Util_SceltaFile
        Assert.Equal("", Dati.Valida(Dati.Unisci(dm, ""), "UNIEMens.xsd"))
    End Sub

    ''' <summary>Row 68 of quadro F carries the number of employees into Riga68NumDip.</summary>
    <Fact>
    Public Sub Svista_Riga68NumDip()
        Dim righe As List(Of String) = Dati.Righe("DM10_OK.txt")
        righe.Insert(6, Dati.Campo(Dati.Campo(Dati.Campo("3", 34, "F"), 35, "  68"), 39, "000000000012"))
        Dim doc As New XmlDocument
        doc.Load(Dati.DM10XML(Dati.Scrivi("DM10_R68.txt", righe)))
        Dim nodo As XmlNode = doc.SelectSingleNode("//PosContributiva[Matricola='1234567890']/DM10/Riga68NumDip")
        Assert.NotNull(nodo)
        Assert.Equal("12", nodo.InnerText)
    End Sub

    ''' <summary>Blank extra hours in an F row do not stop the conversion.</summary>
    <Fact>
    Public Sub Svista_OreStraordinarieInBianco()
        Dim righe As List(Of String) = Dati.Righe("DM10_OK.txt")
        righe(5) = Dati.Campo(righe(5), 63, Space(12))
        Dim doc As New XmlDocument
        doc.Load(Dati.DM10XML(Dati.Scrivi("DM10_F.txt", righe)))
        Assert.Equal("40", doc.SelectSingleNode("//RigaQF/NumOreOrdinarie").InnerText)
    End Sub

    ''' <summary>
    ''' A blank date of enforceability writes no DataEsecutivita (not eight spaces), and the merged
    ''' return stays valid.
    ''' </summary>
    <Fact>
    Public Sub Svista_DataEsecutivitaInBianco()
        Dim righe As List(Of String) = Dati.Righe("DM10_OK.txt")
        righe(1) = Dati.Campo(righe(1), 93, Space(8))
        Dim dm As String = Dati.DM10XML(Dati.Scrivi("DM10_D.txt", righe))
        Dim doc As New XmlDocument
        doc.Load(dm)
        Assert.Null(doc.SelectSingleNode("//DataEsecutivita"))
        Assert.Equal("", Dati.Valida(Dati.Unisci(dm, ""), "UNIEMens.xsd"))
    End Sub

    ''' <summary>The accented letters of the DM10 XML (ISO-8859-1) reach UNiEMens.xml intact.</summary>
    <Fact>
    Public Sub Svista_FusioneLettereAccentate()
        Dim righe As List(Of String) = Dati.Righe("DM10_OK.txt")
        righe(1) = Dati.Campo(righe(1), 50, "SOCIETÀ ALFA")
        Dim dm As String = Dati.DM10XML(Dati.Scrivi("DM10_A.txt", righe))
        Dim doc As New XmlDocument
        doc.Load(Dati.Unisci(dm, ""))
        Assert.Equal("SOCIETÀ ALFA", doc.SelectSingleNode("//Azienda/RagSocAzienda").InnerText)
    End Sub

End Class
