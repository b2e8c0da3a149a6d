' Stand-in for the J# class library's java.util.zip reader (Visual J# 2.0 can't be had here).
' Only the members that galdatia calls; the work is handed on to System.IO.Compression.
Namespace java.util.zip

    ''' <summary>One entry of a zip archive.</summary>
    Public Class ZipEntry
        Private ReadOnly entryName As String

        Public Sub New(ByVal name As String)
            entryName = name
        End Sub

        Public Function getName() As String
            Return entryName
        End Function

        ''' <summary>Zip directory entries end with a slash.</summary>
        Public Function isDirectory() As Boolean
            Return entryName.EndsWith("/")
        End Function
    End Class

    ''' <summary>Reads a zip archive entry by entry, as J#'s ZipInputStream.</summary>
    Public Class ZipInputStream
        Private ReadOnly archive As System.IO.Compression.ZipArchive
        Private nextIndex As Integer
        Private current As System.IO.Stream

        Public Sub New(ByVal input As System.IO.Stream)
            archive = New System.IO.Compression.ZipArchive(input, System.IO.Compression.ZipArchiveMode.Read, True)
        End Sub

        ''' <summary>Moves to the next entry and returns it, or Nothing after the last one.</summary>
        Public Function getNextEntry() As ZipEntry
            If current IsNot Nothing Then current.Dispose()
            current = Nothing
            If nextIndex >= archive.Entries.Count Then Return Nothing
            Dim entry As System.IO.Compression.ZipArchiveEntry = archive.Entries(nextIndex)
            nextIndex += 1
            If Not entry.FullName.EndsWith("/") Then current = entry.Open()
            Return New ZipEntry(entry.FullName)
        End Function

        ''' <summary>Reads up to len bytes of the current entry; -1 at its end.</summary>
        Public Function read(ByVal b As SByte(), ByVal off As Integer, ByVal len As Integer) As Integer
            If current Is Nothing Then Return -1
            Dim bytes(len - 1) As Byte
            Dim n As Integer = current.Read(bytes, 0, len)
            If n <= 0 Then Return -1
            System.Buffer.BlockCopy(bytes, 0, b, off, n)
            Return n
        End Function

        Public Sub close()
            If current IsNot Nothing Then current.Dispose()
            archive.Dispose()
        End Sub
    End Class

End Namespace
