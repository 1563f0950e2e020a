Imports System.IO
Imports Xunit

''' <summary>
''' Signed packages of TORRAVO.Security (INPSZip): the summary of a package (Utility "Distinta")
''' the refusal of a package whose content was altered, and of one with nothing to extract.
''' </summary>
Public Class SecurityTest

    Private ReadOnly m_Dir As String = Path.Combine(Path.GetTempPath(), "SecurityTest_" & Guid.NewGuid().ToString("N"))

    ' As phase 4 of GestUniEMens: Temp\<name>_<date>.xml -> output\<name>_<date>.INPSu1
    Private Function CreaPacchetto() As String
        Directory.CreateDirectory(Path.Combine(m_Dir, "Temp"))
        Directory.CreateDirectory(Path.Combine(m_Dir, "output"))
        Dim fileDati As String = Path.Combine(m_Dir, "Temp", "Denuncia_201007011200.xml")
        File.WriteAllText(fileDati, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf &
            "<DenunceMensili><Azienda><AnnoMeseDenuncia>2010-07</AnnoMeseDenuncia><CFAzienda>01234567890</CFAzienda></Azienda></DenunceMensili>")
        Dim pacchetto As String = Path.Combine(m_Dir, "output", "Denuncia_201007011200.INPSu1")
        Assert.True(New TORRAVO.Security().GeneraEMens(fileDati, pacchetto))
        Return pacchetto
    End Function

    ''' <summary>
    ''' Utility "Distinta" on a .INPSu1 package, as Index opens it (the environment not yet
    ''' prepared): the signature is checked, the content is decrypted into Temp and its summary is
    ''' shown (Log phase 2).
    ''' </summary>
    <Fact>
    Public Sub Utility_DistintaDelPacchetto()
        Dim pacchetto As String = CreaPacchetto()
        Dim sMsg As String = "", sPagina As String = ""
        Using g As New GuidaMaschere
            g.Passo(Of TORRAVO.Utility)(
                Sub(f)
                    f.btnDistinta.PerformClick()
                    f.Enabled = True
                    f.btnEsci.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.SceltaFile)(
                Sub(f)
                    f.txtNomeFile.Text = pacchetto
                    f.btnOK.PerformClick()
                End Sub)
            g.Passo(Of TORRAVO.Log)(
                Sub(f)
                    sMsg = f.lblMsg.Text
                    sPagina = f.wbLog.Text
                    f.btnTorna.PerformClick()
                End Sub)
            Call New TORRAVO.Utility().Display(False)
            Assert.Empty(g.Errori)
        End Using
        Assert.Equal("Distinta del contenuto del file " & pacchetto, sMsg)
        Assert.Contains("Aziende" & vbTab & "1", sPagina)
        Assert.Contains("Azienda 01234567890", sPagina)
    End Sub

    <Fact>
    Public Sub Pacchetto_UnByteCambiato_FirmaNonValida()
        Dim oZip As New INPSZip.ZipClass
        Dim cry As New MemoryStream, sgn As New MemoryStream, alterato As New MemoryStream
        Dim nome As String = ""
        Using fs As Stream = File.OpenRead(CreaPacchetto())
            Assert.True(oZip.ExecuteSingleUnZip(fs, cry, nome, 0))
            Assert.True(oZip.ExecuteSingleUnZip(fs, sgn, nome, 1))
        End Using
        Dim dati() As Byte = cry.ToArray()
        dati(dati.Length \ 2) = dati(dati.Length \ 2) Xor CByte(1)
        oZip.ExecuteZip(New String() {"Denuncia.cry", "Denuncia.sgn"}, New Stream() {New MemoryStream(dati), sgn}, alterato)
        Assert.False(New TORRAVO.Security().EMensCertificato(alterato))

        ' a zip with no entries gives nothing to extract: False, and no file is written
        Dim vuoto As String = Path.Combine(m_Dir, "Vuoto.INPS")
        Dim dirDest As String = Directory.CreateDirectory(Path.Combine(m_Dir, "Estratti")).FullName
        Using fs As Stream = File.Create(vuoto)
            oZip.ExecuteZip(New String() {}, New Stream() {}, fs)
        End Using
        Assert.False(New TORRAVO.Security().EMensXMLData(vuoto, dirDest))
        Assert.Empty(Directory.GetFiles(dirDest))
    End Sub

End Class
