' These tests call the INPSextXSLT methods directly, the same way the stylesheets do. They check
' the normalising of tax codes and matricola numbers, the Sunday-based weeks of a YYYY-MM month,
' the compatibility rules between codes, and look-ups whose results depend on the period. Any
' invalid input comes back as an empty string or Nothing instead of an exception. The culture test
' changes the thread culture and restores it in Finally.
Imports System.Globalization
Imports System.Threading
Imports System.Xml
Imports Xunit

''' <summary>
''' INPSextXSLT as the stylesheets call it: tax code, employer number, weeks, compatibility checks
''' and look-ups in the Controlli\XML tables (INPSTOOLS), and its YYYY-MM date helpers.
''' </summary>
Public Class INPSextXSLTTest
    ''' <summary>
    ''' xunit builds a new instance of the class for each Fact, so every test gets its own ext.
    ''' </summary>
    Private ext As New INPSEXTXSLT.INPSextXSLT

    <Fact>
    Public Sub CodiceFiscaleEMatricola()
        ' Lower-case input comes back upper-cased. The input below it differs only in its last
        ' letter and returns "".
        Assert.Equal("RSSMRA80A01H501U", ext.CodiceFiscaleEsatto("rssmra80a01h501u"))
        Assert.Equal("RSSMRA80A01H5LMX", ext.CodiceFiscaleEsatto("RSSMRA80A01H5LMX")) ' omocodia (substituted digits)
        ' The 11-digit form is accepted too. 01234567890 differs from it only in the last digit
        ' and is rejected.
        Assert.Equal("01234567897", ext.CodiceFiscaleEsatto("01234567897"))
        Assert.Equal("", ext.CodiceFiscaleEsatto("RSSMRA80A01H501A"))
        Assert.Equal("", ext.CodiceFiscaleEsatto("01234567890"))
        Assert.Equal("", ext.CodiceFiscaleEsatto("RSSMRA80Z01H501U"))
        ' A valid matricola comes back unchanged, while leading zeros or a letter inside it give
        ' "".
        Assert.Equal("1234567890", ext.MatricolaEsatta("1234567890"))
        Assert.Equal("", ext.MatricolaEsatta("0034567890"))
        Assert.Equal("", ext.MatricolaEsatta("12345678A0"))
    End Sub

    <Fact>
    Public Sub Settimane()
        ' July 2010: from Thursday 1 to Saturday 31, weeks 27/6, 4/7, 11/7, 18/7, 25/7
        Assert.Equal(5, ext.QuanteSettimaneMese("2010-07"))
        ' May 2010 runs from Saturday 1 to Monday 31, which touches the weeks starting 25/4, 2/5,
        ' 9/5, 16/5, 23/5 and 30/5, so 6. February 2015 runs exactly from Sunday 1 to Saturday 28,
        ' so 4.
        Assert.Equal(6, ext.QuanteSettimaneMese("2010-05"))
        Assert.Equal(4, ext.QuanteSettimaneMese("2015-02"))
        Assert.True(ext.SettimanaMese(5, "2010-07"))
        Assert.False(ext.SettimanaMese(6, "2010-07"))
        ' The first week starts on Sunday 27 June, before the month itself begins.
        Assert.Equal(New Date(2010, 6, 27), ext.SettimaneDelMese("2010-07")(0))
        ' Dates are given as yyyymmdd integers. 20100715 falls in week 3 (11-17 July), so week 3
        ' is true and the week before or after it is false.
        Assert.False(ext.SettimanaMeseConAss(2, "2010-07", 20100715))
        Assert.True(ext.SettimanaMeseConAss(3, "2010-07", 20100715))
        Assert.True(ext.SettimanaMeseConCess(3, "2010-07", 20100715))
        Assert.False(ext.SettimanaMeseConCess(4, "2010-07", 20100715))
        ' 20100705 falls in week 2 (4-10 July), which is why week 2 is true and week 3 false.
        Assert.True(ext.SettimanaMeseConAssCess(2, "2010-07", 20100705, 20100705))
        Assert.False(ext.SettimanaMeseConAssCess(3, "2010-07", 20100705, 20100705))
        Assert.False(ext.SettimanaLavDomicilio(1, "2010-07-05", "2010-07"))
        Assert.True(ext.SettimanaLavDomicilio(2, "2010-07-05", "2010-07"))
        ' Both ends are counted: 1 to 31 July gives 31.
        Assert.Equal(31, ext.QuantiGiorni("2010-07-01", "2010-07-31"))
        ' Saturday 3 and Sunday 4 July lie in two different Sunday-based weeks.
        Assert.Equal(2, ext.QuanteSettimane("2010-07-03", "2010-07-04"))
    End Sub

    <Fact>
    Public Sub QualificheTipoLavoroEEventi()
        Assert.True(ext.CompatibilitaQualTC("1", "F", "00"))
        Assert.False(ext.CompatibilitaQualTC("3", "F", "52"))
        Assert.False(ext.CompatibilitaQualTC("1", "P", "52"))
        Assert.True(ext.CompatibilitaTipoLav("LD", "2010-07", "1A", "1", "F", "00"))
        Assert.False(ext.CompatibilitaTipoLav("LD", "2010-07", "1A", "3", "F", "00"))
        Dim doc As New XmlDocument
        doc.LoadXml("<CC><CA>1A</CA><CA>3N</CA></CC>")
        ' Adding 3N to 1A makes the result false, while 1A alone gives the same true as the
        ' single-code call above.
        Assert.False(ext.CompatibilitaTipoLav1("LD", "2010-07", doc.CreateNavigator.Select("//CA"), "1", "F", "00"))
        Assert.True(ext.CompatibilitaTipoLav1("LD", "2010-07", doc.CreateNavigator.Select("//CA[1]"), "1", "F", "00"))
        Assert.True(ext.IncompatibilitaQual3TC("S", "52", "2010-07-01"))
        Assert.False(ext.IncompatibilitaQual3TC("D", "52", "2010-07-01"))
        ' The first argument can hold several two-character codes run together: 2C alone passes,
        ' but 2C followed by 1A does not.
        Assert.False(ext.CompatibilitaMalattia("2C1A", "MAL"))
        Assert.True(ext.CompatibilitaMalattia("2C", "MAL"))
        Assert.False(ext.CompatibilitaMaternita("1A", "MA1"))
        Assert.True(ext.CompatibilitaMaternita("1A", "MAL"))
        Assert.False(ext.CompatibilitaL88("2C", "DON"))
        Assert.True(ext.CompatibilitaL88("1A", "DON"))
        Assert.False(ext.CompatibilitaCig("3N", "3", "CIG"))
        Assert.False(ext.CompatibilitaCig("3N5E", "1", "CIG"))
        Assert.True(ext.CompatibilitaCig("3N", "1", "CIG"))
        Assert.False(ext.CompatibilitaImponibile("2C", "3"))
        Assert.True(ext.CompatibilitaImponibile("2C", "1"))
    End Sub

    <Fact>
    Public Sub CodiciQuadriCSCeCA()
        Assert.Equal("S", ext.NodoCodUffQB("1005", "2010-07").SelectSingleNode("Mask1").InnerText)
        ' A code that is not found for the period gives Nothing rather than an empty node.
        Assert.Null(ext.NodoCodUffQB("3009", "2010-07"))
        Assert.Null(ext.NodoCodUffQB("M020", "2010-07"))
        ' The four masks are joined in order into one string, and an unknown code gives "".
        Assert.Equal("NNSS", ext.StringaCodUffQB("**10", "2010-07"))
        Assert.Equal("", ext.StringaCodUffQB("X999", "2010-07"))
        Assert.Equal("L001", ext.NodoCodUffQD("L001", "2010-07").SelectSingleNode("codice").InnerText)
        Assert.Null(ext.NodoCodUffQD("L050", "2010-07"))
        ' L050 is only valid in some periods: in 2006-01 it returns a message, while in 2010-07 it
        ' gives "" and its node is Nothing.
        Assert.Equal("Conguaglio soppresso", ext.StringaCodUffQD("L050", "2006-01"))
        Assert.Equal("", ext.StringaCodUffQD("L050", "2010-07"))
        Assert.True(ext.EsisteCSC("10101"))
        Assert.False(ext.EsisteCSC("99999"))
        Assert.True(ext.EsisteCA("3N", "2010-07"))
        Assert.False(ext.EsisteCA("6G", "2010-07"))
        Assert.False(ext.CompatibilitaCACA("4L", "3N", "2010-07"))
        Assert.True(ext.CompatibilitaCACA("1A", "3N", "2010-07"))
        Assert.False(ext.CompatibilitaCACSC("4L", "70101", "2010-07"))
        Assert.True(ext.CompatibilitaCACSC("4L", "10101", "2010-07"))
    End Sub

    ''' <summary>"YYYY-MM" gives the first day of the month as yyyymmdd.</summary>
    <Fact>
    Public Sub Svista_AnnoMeseGiorno()
        ' The result has the same yyyymmdd integer form as the dates passed to
        ' SettimanaMeseConAss.
        Assert.Equal(20100701, ext.AnnoMeseGiorno("2010-07"))
    End Sub

    ''' <summary>The first day of the month does not depend on the culture's date order.</summary>
    <Fact>
    Public Sub Svista_DataDelMeseConCulturaMeseGiorno()
        Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' en-US puts the month before the day, yet the same look-up must still give NNSS. The
        ' culture is restored so that later tests run under the original one.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Assert.Equal("NNSS", ext.StringaCodUffQB("M010", "2010-07"))
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class
