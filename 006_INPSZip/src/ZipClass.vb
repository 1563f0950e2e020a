Imports System.IO
Imports System.IO.Compression

''' <summary>
''' ZIP compression of the entries of a package and extraction of a single entry. Input streams
''' are always read from the start; output streams stay open for the caller.
''' </summary>
Public Class ZipClass

    'Compresses src into dest as the only entry, with just the file name of entryName
    Public Function ExecuteZip(ByVal entryName As String, ByVal src As Stream, ByVal dest As Stream) As Boolean
        Return ExecuteZip(New String() {entryName}, New Stream() {src}, dest)
    End Function

    'Compresses into dest one entry names(i) for each stream srcs(i)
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

    'Extracts into dest the entry at position index and returns its name in entryName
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
