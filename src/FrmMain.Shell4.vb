' Temporary empty shells that keep the build green until the albums issue lands.
Partial Public Class FrmMain
    Private Sub FileLoad()
    End Sub
    Private Sub FileOpen_Sub()
    End Sub
    Private Sub FileSaveB(ByVal tmpPathName As String)
    End Sub
End Class
