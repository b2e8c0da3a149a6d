' Temporary empty shell that keeps the build green until the licence issue lands.
Partial Public Class FrmMain
    Private Sub RegCon()
    End Sub
End Class
