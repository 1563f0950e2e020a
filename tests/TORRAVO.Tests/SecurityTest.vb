Imports System.IO
Imports Xunit

''' <summary>
''' Pacchetti firmati di TORRAVO.Security (INPSZip): GeneraEMens, EMensCertificato, EMensXMLData.
''' </summary>
Public Class SecurityTest

    Private ReadOnly m_Dir As String = Path.Combine(Path.GetTempPath(), "SecurityTest_" & Guid.NewGuid().ToString("N"))

    ' Come la fase 4 di GestUniEMens: Temp\<nome>_<data>.xml -> output\<nome>_<data>.INPSu1
    Private Function CreaPacchetto(ByRef fileDati As String) As String
        Directory.CreateDirectory(Path.Combine(m_Dir, "Temp"))
        Directory.CreateDirectory(Path.Combine(m_Dir, "output"))
        fileDati = Path.Combine(m_Dir, "Temp", "Denuncia_201007011200.xml")
        File.WriteAllText(fileDati, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf &
            "<DenunceMensili><Azienda><AnnoMeseDenuncia>2010-07</AnnoMeseDenuncia><CFAzienda>01234567890</CFAzienda></Azienda></DenunceMensili>")
        Dim pacchetto As String = Path.Combine(m_Dir, "output", "Denuncia_201007011200.INPSu1")
        Assert.True(New TORRAVO.Security().GeneraEMens(fileDati, pacchetto))
        Return pacchetto
    End Function

    <Fact>
    Public Sub Pacchetto_FirmaValida_RestituisceLoStessoFile()
        Dim fileDati As String = ""
        Dim pacchetto As String = CreaPacchetto(fileDati)
        Dim uscita As String = Path.Combine(m_Dir, "Estratti")
        Directory.CreateDirectory(uscita)
        Dim oSec As New TORRAVO.Security
        Assert.True(oSec.EMensCertificato(pacchetto))
        Assert.True(oSec.EMensXMLData(pacchetto, uscita))
        ' Utility "Distinta" e GestEMens_Zip cercano <nome del pacchetto>.xml
        Dim atteso As String = Path.Combine(uscita, Path.GetFileNameWithoutExtension(pacchetto) & ".xml")
        Assert.Equal(File.ReadAllBytes(fileDati), File.ReadAllBytes(atteso))
    End Sub

    <Fact>
    Public Sub Pacchetto_UnByteCambiato_FirmaNonValida()
        Dim fileDati As String = ""
        Dim oZip As New INPSZip.ZipClass
        Dim cry As New MemoryStream, sgn As New MemoryStream, alterato As New MemoryStream
        Dim nome As String = ""
        Using fs As Stream = File.OpenRead(CreaPacchetto(fileDati))
            Assert.True(oZip.ExecuteSingleUnZip(fs, cry, nome, 0))
            Assert.True(oZip.ExecuteSingleUnZip(fs, sgn, nome, 1))
        End Using
        Dim dati() As Byte = cry.ToArray()
        dati(dati.Length \ 2) = dati(dati.Length \ 2) Xor CByte(1)
        oZip.ExecuteZip(New String() {"Denuncia.cry", "Denuncia.sgn"}, New Stream() {New MemoryStream(dati), sgn}, alterato)
        Assert.False(New TORRAVO.Security().EMensCertificato(alterato))
    End Sub

End Class
