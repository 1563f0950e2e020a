Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Firma RSA (SHA-256, PKCS#1 v1.5) dei dati con la chiave ChiaveFirma delle impostazioni del
''' programma (formato XML RSAKeyValue); la verifica usa la parte pubblica della stessa chiave.
''' </summary>
Public Class SignClass

    'Scrive in sig la firma di tutto il contenuto di data
    Public Function ExecuteSign(ByVal data As Stream, ByVal sig As Stream) As Boolean
        Using oRsa As RSA = ChiaveFirma()
            data.Seek(0, SeekOrigin.Begin)
            Dim firma() As Byte = oRsa.SignData(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
            sig.Write(firma, 0, firma.Length)
        End Using
        Return True
    End Function

    'True se sig e' la firma di tutto il contenuto di data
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
