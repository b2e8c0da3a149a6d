''' <summary>
''' Numbers the titles of the album's slots that hold a photo, in page and slot order, as
''' FrmPhotoADD's auto-number does: txtMae, the number from StartNum in full- or half-width digits,
''' then txtAto. OK stores PhotoTitle, TextTmpF(8) and ChangeTag; Cancel changes nothing.
''' </summary>
Public Class FrmAutoNum

    Private Sub FrmAutoNum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty title takes the program's title font, as in FrmPhotoADD.
        RTxtPhotoTitle.Font = New System.Drawing.Font(D_TitleF, 12)
    End Sub

    Private Function NumText(ByVal Ren As Integer) As String
        If rdbZen.Checked Then
            Return txtMae.Text & StrConv(Ren.ToString, VbStrConv.Wide, 0) & txtAto.Text
        End If
        Return txtMae.Text & Ren & txtAto.Text
    End Function

    Private Sub Rei_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, txtMae.TextChanged, txtAto.TextChanged, StartNum.ValueChanged, rdbZen.CheckedChanged
        lblRei.Text = NumText(StartNum.Value)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim Ren As Integer = StartNum.Value
        Dim p, s, Cnt As Short
        For p = 1 To MaxPage
            For s = 0 To 2
                If FilePath(s, p) <> "" Then
                    ' The new text takes the font at the start of the old title.
                    RTxtPhotoTitle.Rtf = PhotoTitle(s, p)
                    RTxtPhotoTitle.SelectionStart = 0
                    RTxtPhotoTitle.SelectionLength = 0
                    RTxtPhotoTitle.Text = NumText(Ren)
                    For Cnt = 0 To RTxtPhotoTitle.Text.Length
                        RTxtPhotoTitle.SelectionStart = Cnt
                        RTxtPhotoTitle.SelectionLength = 1
                        RTxtPhotoTitle.SelectionColor = RTxtPhotoTitle.SelectionColor
                    Next
                    PhotoTitle(s, p) = RTxtPhotoTitle.Rtf
                    RTxtPhotoTitle.SelectAll()
                    TextTmpF(8, s, p) = CShort(RTxtPhotoTitle.SelectionFont.Size)
                    Ren = Ren + 1
                End If
            Next
        Next
        ChangeTag = "変更"
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub
End Class
