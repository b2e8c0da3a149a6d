''' <summary>
''' Shown by ImgExist for a photo or sketch that is no longer where the album says. It shows
''' FindFileName and FindFileSize, and hands back in FindFileName the file that the user points
''' at, or "" when the file is skipped.
''' </summary>
Public Class PhotoOpenEr

    Private Sub PhotoOpenEr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblFileName.Text = FindFileName
        LblFileSize.Text = "ファイルサイズ： " & FindFileSize & " バイト"
        ' Closing the dialog without pointing at a file skips it.
        FindFileName = ""
    End Sub

    Private Sub BtnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFind.Click
        OpenFileDialog1.FileName = IO.Path.GetFileName(LblFileName.Text)
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        FindFileName = OpenFileDialog1.FileName
        ChangeTag = "変更"
        ' ImgExist looks for the other missing files in the same folder.
        FindPath = IO.Path.GetDirectoryName(FindFileName) & "/"
        Me.Close()
    End Sub

    Private Sub BtnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSkip.Click
        Me.Close()
    End Sub

    Private Sub BtnAllSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllSkip.Click
        ' ImgExist then drops the remaining missing files without asking.
        FindCxl = True
        Me.Close()
    End Sub

End Class
