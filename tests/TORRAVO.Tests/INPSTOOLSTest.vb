Imports System.Globalization
Imports System.Threading
Imports Xunit

''' <summary>
''' Le tabelle dei codici come le usano le righe dei quadri (Util_RigaQB, Util_RigaQD) e le liste
''' (Util_ListaQB, Util_ListaQD).
''' </summary>
Public Class INPSTOOLSTest

    <Fact>
    Public Sub TabQBeTabQD_CodiceValidoNelPeriodo()
        Dim qb As INPSTOOLS.CodUffQB = New INPSTOOLS.TabQB().CodUffQB("1000", #7/1/2010#, #12/31/9999#)
        Assert.Equal("SSSN", qb.NumDipendenti & qb.NumGiornate & qb.Retribuzioni & qb.SommaADebito)
        Assert.Equal(26.0, qb.TempoUnitarioMax)
        Assert.Null(New INPSTOOLS.TabQB().CodUffQB("M020", #7/1/2010#, #12/31/9999#))
        Assert.NotNull(New INPSTOOLS.TabQD().CodUffQD("L023", #7/1/2010#, #12/31/9999#))
        Assert.Null(New INPSTOOLS.TabQD().CodUffQD("L050", #7/1/2010#, #12/31/9999#))
    End Sub

    ''' <summary>Le liste filtrano per periodo con la data scritta come stringa nella cultura dell'utente.</summary>
    <Fact>
    Public Sub QuadroBeQuadroD_TabelleDelleListe()
        Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim ds As DataSet = Carica("QuadroB.xml")
            For Each t As String In {"QB", "QUARTOCAR", "INCOMPQ4C", "INCOMPTC4C", "QBTABARG", "QBARG", "QBQUALIFICHE", "TIPICONTRIB"}
                Assert.True(ds.Tables(t).Rows.Count > 0, t)
            Next
            Assert.Equal(5, ds.Tables("QB").Select("dal <= '" & #7/1/2010# & "' and al >= '" & #7/1/2010# & "'").Length)
            ds = Carica("QuadroD.xml")
            Assert.Equal(1, ds.Tables("QDARG").Select("CodiceARG = 1 and dal <= '" & #7/1/2010# & "' and al >= '" & #7/1/2010# & "'").Length)
            Assert.True(ds.Tables("ARGOMENTI").Rows.Count > 0)
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    Private Function Carica(ByVal NomeFile As String) As DataSet
        Carica = New DataSet
        Carica.ReadXml(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli", "XML", NomeFile), XmlReadMode.ReadSchema)
    End Function
End Class
