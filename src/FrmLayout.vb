''' <summary>
''' Layout choice for the shown page. OK writes the chosen layout (0 to 3) into PageLayout(Page)
''' and Cancel leaves it; BtnLayout_Click compares it with NowLayout and does the rest.
''' </summary>
Public Class FrmLayout

    Private Sub FrmLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The page's present layout is the one chosen when the dialog opens.
        Layouts(PageLayout(Page)).Checked = True
    End Sub

    Private Function Layouts() As RadioButton()
        Return New RadioButton() {RdbLayout0, RdbLayout1, RdbLayout2, RdbLayout3}
    End Function

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim i As Short
        For i = 0 To 3
            If Layouts(i).Checked Then PageLayout(Page) = i
        Next
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub
End Class
