Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' RSA signature (SHA-256, PKCS#1 v1.5) of the data with the ChiaveFirma key from the program
''' settings (XML RSAKeyValue format); verification uses the public part of the same key.
''' </summary>
Public Class SignClass

    'Writes into sig the signature of the whole content of data
    Public Function ExecuteSign(ByVal data As Stream, ByVal sig As Stream) As Boolean
        Using oRsa As RSA = ChiaveFirma()
            data.Seek(0, SeekOrigin.Begin)
            Dim firma() As Byte = oRsa.SignData(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
            sig.Write(firma, 0, firma.Length)
        End Using
        Return True
    End Function

    'True if sig is the signature of the whole content of data
    Public Function VerifySign(ByVal data As Stream, ByVal sig As Stream) As Boolean
        Dim firma As New MemoryStream
        sig.Seek(0, SeekOrigin.Begin)
        sig.CopyTo(firma)
        Using oRsa As RSA = ChiaveFirma()
            data.Seek(0, SeekOrigin.Begin)
            Return oRsa.VerifyData(data, firma.ToArray(), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
        End Using
    End Function

    Private Function ChiaveFirma() As RSA
        Dim oRsa As RSA = RSA.Create()
        oRsa.FromXmlString(ConfigurationManager.AppSettings("ChiaveFirma"))
        Return oRsa
    End Function

End Class
