' Stand-in for the J# class library's java.io streams (Visual J# 2.0 can't be had here).
' Only the members that galdatia calls; the work is handed on to System.IO.FileStream.
Namespace java.io

    ''' <summary>A file opened for reading, as J#'s FileInputStream.</summary>
    Public Class FileInputStream
        Inherits System.IO.FileStream

        Public Sub New(ByVal name As String)
            MyBase.New(name, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        End Sub
    End Class

    ''' <summary>A file created or truncated for writing, as J#'s FileOutputStream.</summary>
    Public Class FileOutputStream
        Inherits System.IO.FileStream

        Public Sub New(ByVal name As String)
            MyBase.New(name, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        End Sub

        ''' <summary>Writes len bytes of a J# (signed) byte array from offset off.</summary>
        Public Overloads Sub write(ByVal b As SByte(), ByVal off As Integer, ByVal len As Integer)
            Dim bytes(len - 1) As Byte
            System.Buffer.BlockCopy(b, off, bytes, 0, len)
            MyBase.Write(bytes, 0, len)
        End Sub
    End Class

End Namespace
