' Shows the Index form and checks the text of its version label; the Using block disposes the form
' afterwards.
Imports Xunit

Public Class AvvioTest

    <Fact>
    Public Sub Index_MostraLaVersione()
        Using f As New TORRAVO.Index
            f.Show()
            Assert.Equal("Versione: 1.0.0", f.lblVers.Text)
        End Using
    End Sub

End Class
