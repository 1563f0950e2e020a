Imports INPSZip
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Builds and reads compressed signed packages: GeneraEMens zips, encrypts and signs a file into a
''' two-entry zip, EMensCertificato checks the signature of such a package, and EMensXMLData
''' decrypts and unzips its data. Each path-based overload opens the files and delegates to its
''' stream overload.
''' </summary>
Public Class Security

    'Crea il file EMens Certificato Compresso secondo il formato di input
    Public Function GeneraEMens(ByVal NameFileSrc As String, ByVal NameFileDest As String) As Boolean
        Try
            Dim oZip As New ZipClass
            Dim strmSrc As Stream
            Dim strmDest As Stream
            Dim bRis As Boolean


            ' File.Create overwrites any existing destination before processing starts.
            strmSrc = File.OpenRead(NameFileSrc)
            Try
                strmDest = File.Create(NameFileDest)
                Try
                    ' The source path is passed along only to name the zip entries.
                    bRis = GeneraEMens(NameFileSrc, strmSrc, strmDest)
                    strmDest.Flush()
                Finally
                    strmDest.Close()
                End Try
            Finally
                strmSrc.Close()
            End Try
            oZip = Nothing
            Return bRis
        Catch ex As Exception
            GeneraEMens = False
            ' Re-raises the caught error with its original number, source and description.
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function


    'Crea il file EMens Certificato Compresso secondo il formato di input
    Public Function GeneraEMens(ByVal NameFileSrc As String, ByVal strmFileSrc As Stream, ByRef strmFileDest As Stream) As Boolean
        Try
            Dim oZip As New ZipClass
            Dim strmZip As New MemoryStream
            Dim oCrypt As CryptClass
            Dim strmCrypt As MemoryStream
            Dim oSign As SignClass
            Dim strmSign As MemoryStream
            Dim arrNames() As String
            Dim NameEntry As String
            Dim arrStrms() As System.IO.Stream
            Dim bRis As Boolean

            'Eseguo la fase di ZIP
            If oZip.ExecuteZip(NameFileSrc, strmFileSrc, strmZip) Then
                ' The caller's source stream is closed here once its content is zipped and is not
                ' touched afterwards.
                strmFileSrc.Close()
                oZip = Nothing
                'Eseguo la fase di CRYPT
                oCrypt = New CryptClass
                strmCrypt = New MemoryStream
                If oCrypt.ExecuteCrypt(strmZip, strmCrypt) Then
                    strmZip.Close()
                    oCrypt = Nothing
                    'Eseguo la fase di SIGN
                    oSign = New SignClass
                    strmSign = New MemoryStream
                    ' The signature is computed over the encrypted bytes, not the original file,
                    ' and that pair is what EMensCertificato verifies.
                    If oSign.ExecuteSign(strmCrypt, strmSign) Then
                        oSign = Nothing
                        oZip = New ZipClass
                        'Costruisco l'array dei nomi degli elementi di cui 
                        'effettuare lo ZIP per contenere al suo interno il file cry e sgn
                        ReDim arrNames(1)
                        'Costruisco l'array degli stream da inserire nel nuovo file Zip
                        ReDim arrStrms(1)
                        ' Entry names reuse the source name: "dati\maggio.xml" gives "maggio.cry"
                        ' and "maggio.sgn".
                        NameEntry = Path.GetFileNameWithoutExtension(NameFileSrc)
                        arrNames(0) = NameEntry & ".cry"
                        arrNames(1) = NameEntry & ".sgn"
                        arrStrms(0) = strmCrypt
                        arrStrms(1) = strmSign
                        If oZip.ExecuteZip(arrNames, arrStrms, strmFileDest) Then
                            bRis = True
                        End If
                        ' strmFileDest is flushed but left open; closing it belongs to the caller.
                        strmFileDest.Flush()
                    End If
                    strmSign.Close()
                End If
                strmCrypt.Close()
            End If ' Fine ZIP
            oZip = Nothing
            Return bRis
        Catch ex As Exception
            GeneraEMens = False
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function

    ''' <summary>
    ''' Opens the package and returns whether its signature verifies; errors from reading or
    ''' verification are re-raised rather than returned as False.
    ''' </summary>
    Public Function EMensCertificato(ByVal NameFileSrc As String) As Boolean
        Try
            Dim oZip As New ZipClass
            Dim strmSrc As Stream
            Dim bRis As Boolean

            strmSrc = File.OpenRead(NameFileSrc)
            Try
                bRis = EMensCertificato(strmSrc)
            Finally
                strmSrc.Close()
            End Try
            Return bRis

        Catch ex As Exception
            EMensCertificato = False
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function

    ''' <summary>
    ''' Reads entry 0 as the encrypted data and entry 1 as the signature, matching the arrNames
    ''' order in GeneraEMens, and returns True only when VerifySign accepts the pair; a failed
    ''' extraction gives False.
    ''' </summary>
    Public Function EMensCertificato(ByVal strmFileSrc As Stream) As Boolean
        Try
            Dim bEstratto As Boolean
            Dim oZip As New ZipClass
            Dim strmCry As New MemoryStream
            Dim strmSign As MemoryStream
            Dim oSign As SignClass
            Dim nameEntry As String = ""
            Dim bRis As Boolean = False


            'Estraggo il file cry
            bEstratto = oZip.ExecuteSingleUnZip(strmFileSrc, strmCry, nameEntry, 0)
            If bEstratto Then
                strmSign = New MemoryStream
                ' The same source stream is read a second time, this time for entry 1.
                bEstratto = oZip.ExecuteSingleUnZip(strmFileSrc, strmSign, nameEntry, 1)
                If bEstratto Then
                    oSign = New SignClass
                    If oSign.VerifySign(strmCry, strmSign) Then
                        bRis = True
                    End If
                    oSign = Nothing
                End If
                strmSign.Close()
            End If
            strmCry.Close()

            Return bRis
        Catch ex As Exception
            EMensCertificato = False
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function

    ''' <summary>
    ''' Extracts the data file from a package and writes it into NameDirDest, or the application
    ''' base directory when none is given, under the entry name recovered from the package; bRis is
    ''' returned after the copy. When nothing can be extracted, False is returned and no file is
    ''' written.
    ''' </summary>
    Public Function EMensXMLData(ByVal NameFileSrc As String, Optional ByVal NameDirDest As String = "") As Boolean
        Try
            Dim oZip As New ZipClass
            Dim strmSrc As Stream
            Dim strmDest As Stream
            Dim strmXMLData As MemoryStream
            Dim NameFileData As String
            Dim NameDataNewFile As String
            Dim bytesData() As Byte
            Dim sz As Integer
            Dim szR As Integer
            Dim bRis As Boolean

            strmSrc = File.OpenRead(NameFileSrc)
            Try
                strmXMLData = New MemoryStream
                NameFileData = ""
                bRis = EMensXMLData(strmSrc, strmXMLData, NameFileData)
                ' Nothing was extracted, so no file is written.
                If Not bRis Then
                    Return False
                End If
                If NameDirDest = "" Then
                    NameDataNewFile = AppDomain.CurrentDomain.BaseDirectory
                Else
                    NameDataNewFile = NameDirDest
                End If
                ' Only the file-name part of the recovered entry name is kept, so folders inside the
                ' package do not change where the file lands.
                NameDataNewFile = Path.Combine(NameDataNewFile, Path.GetFileName(NameFileData))
                strmDest = File.Create(NameDataNewFile)
                Try
                    sz = 2048
                    ' ReDim with upper bound sz gives 2049 bytes; each read uses only the first 2048.
                    ReDim bytesData(sz)
                    ' Writing moves a MemoryStream's position forward, so it is rewound before copying.
                    strmXMLData.Seek(0, SeekOrigin.Begin)
                    ' Copies in chunks until Read returns 0 at the end of the stream.
                    Do
                        szR = strmXMLData.Read(bytesData, 0, sz)
                        If szR > 0 Then
                            strmDest.Write(bytesData, 0, szR)
                        Else
                            Exit Do
                        End If
                    Loop
                    strmDest.Flush()
                Finally
                    strmDest.Close()
                End Try
                strmXMLData.Close()
            Finally
                strmSrc.Close()
            End Try
            Return bRis
        Catch ex As Exception
            EMensXMLData = False
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function

    ''' <summary>
    ''' Undoes the packaging layer by layer: unzip entry 0 of the package (the encrypted data),
    ''' decrypt it into another zip, then unzip that zip's entry 0 into strmFileDest. The signature
    ''' entry is not read here; EMensCertificato checks it separately.
    ''' </summary>
    Public Function EMensXMLData(ByVal strmFileSrc As Stream, ByRef strmFileDest As Stream, ByRef NameFile As String) As Boolean
        Try
            Dim oZip As New ZipClass
            Dim strmZip As New MemoryStream
            Dim oCrypt As CryptClass
            Dim strmCrypt As MemoryStream
            Dim bRis As Boolean

            bRis = False
            If oZip.ExecuteSingleUnZip(strmFileSrc, strmZip, NameFile, 0) Then
                oCrypt = New CryptClass
                strmCrypt = New MemoryStream
                If oCrypt.ExecuteDecrypt(strmZip, strmCrypt) Then
                    If oZip.ExecuteSingleUnZip(strmCrypt, strmFileDest, NameFile, 0) Then
                        bRis = True
                    End If
                End If
                strmCrypt.Close()
            End If
            strmZip.Close()
            Return bRis
        Catch ex As Exception
            EMensXMLData = False
            With Err()
                .Raise(.Number, .Source, .Description, .HelpFile, .HelpContext)
            End With
        End Try
    End Function

End Class
