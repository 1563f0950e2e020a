Imports Xunit

''' <summary>
''' The code table of quadro B as the row editor uses it (Util_RigaQB): the masks of a code valid
''' in the period become the flags of CodUffQB.
''' </summary>
Public Class INPSTOOLSTest

    <Fact>
    Public Sub TabQB_CodiceValidoNelPeriodo()
        Dim qb As INPSTOOLS.CodUffQB = New INPSTOOLS.TabQB().CodUffQB("1000", #7/1/2010#, #12/31/9999#)
        Assert.Equal("SSSN", qb.NumDipendenti & qb.NumGiornate & qb.Retribuzioni & qb.SommaADebito)
        Assert.Equal(26.0, qb.TempoUnitarioMax)
    End Sub

End Class
