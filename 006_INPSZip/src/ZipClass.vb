Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Compressione ZIP degli elementi di un pacchetto ed estrazione di un singolo elemento. Gli stream
''' di ingresso sono sempre letti dall'inizio; quelli di uscita restano aperti al chiamante.
''' </summary>
Public Class ZipClass

    'Comprime src in dest come unico elemento, con il solo nome file di entryName
    Public Function ExecuteZip(ByVal entryName As String, ByVal src As Stream, ByVal dest As Stream) As Boolean
        Return ExecuteZip(New String() {entryName}, New Stream() {src}, dest)
    End Function

    'Comprime in dest un elemento names(i) per ogni stream srcs(i)
    Public Function ExecuteZip(ByVal names() As String, ByVal srcs() As Stream, ByVal dest As Stream) As Boolean
        Using oZip As New ZipArchive(dest, ZipArchiveMode.Create, True)
            For i As Integer = 0 To names.Length - 1
                srcs(i).Seek(0, SeekOrigin.Begin)
                Using strmEntry As Stream = oZip.CreateEntry(Path.GetFileName(names(i))).Open()
                    srcs(i).CopyTo(strmEntry)
                End Using
            Next
        End Using
        Return True
    End Function

    'Estrae in dest l'elemento di posizione index e ne restituisce il nome in entryName
    Public Function ExecuteSingleUnZip(ByVal src As Stream, ByVal dest As Stream, ByRef entryName As String, ByVal index As Integer) As Boolean
        src.Seek(0, SeekOrigin.Begin)
        Using oZip As New ZipArchive(src, ZipArchiveMode.Read, True)
            If index >= oZip.Entries.Count Then Return False
            entryName = oZip.Entries(index).FullName
            Using strmEntry As Stream = oZip.Entries(index).Open()
                strmEntry.CopyTo(dest)
            End Using
        End Using
        Return True
    End Function

End Class
