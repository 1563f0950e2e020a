Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' AES-256 encryption (CBC, PKCS7) with the ChiaveCifratura key from the program settings.
''' The encrypted data is preceded by the initialization vector (16 bytes), new for each encryption.
''' </summary>
Public Class CryptClass

    Public Function ExecuteCrypt(ByVal src As Stream, ByVal dest As Stream) As Boolean
        Using oAes As Aes = NuovoAes()
            Dim buf() As Byte = LeggiTutto(src)
            Dim dati() As Byte = oAes.CreateEncryptor().TransformFinalBlock(buf, 0, buf.Length)
            dest.Write(oAes.IV, 0, oAes.IV.Length)
            dest.Write(dati, 0, dati.Length)
        End Using
        Return True
    End Function

    Public Function ExecuteDecrypt(ByVal src As Stream, ByVal dest As Stream) As Boolean
        Using oAes As Aes = NuovoAes()
            Dim buf() As Byte = LeggiTutto(src)
            Dim iv(15) As Byte
            Array.Copy(buf, iv, 16)
            oAes.IV = iv
            Dim dati() As Byte = oAes.CreateDecryptor().TransformFinalBlock(buf, 16, buf.Length - 16)
            dest.Write(dati, 0, dati.Length)
        End Using
        Return True
    End Function

    Private Function NuovoAes() As Aes
        Dim oAes As Aes = Aes.Create()
        oAes.Key = Convert.FromBase64String(ConfigurationManager.AppSettings("ChiaveCifratura"))
        Return oAes
    End Function

    'Content of the stream from the start
    Private Function LeggiTutto(ByVal src As Stream) As Byte()
        Dim ms As New MemoryStream
        src.Seek(0, SeekOrigin.Begin)
        src.CopyTo(ms)
        Return ms.ToArray()
    End Function

End Class
