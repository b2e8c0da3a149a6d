' Drives page navigation, per-slot thumbnail images, page insertion and deletion, and the ledger
' fields of the main form, all through shared form state: Page and MaxPage pick the page, and
' Btn_No picks which of three image slots (0 to 2) the image routines work on. Callers must set
' Btn_No before calling MameImgred or MameDragOpen, since neither takes a slot argument.
' Navigation follows one fixed sequence: set Page, disable the ten navigation buttons, repaint,
' then call ImgCash, LayoutChange and PageReflesh. Edits mark the document as changed by setting
' ChangeTag to "変更" and appending "  *" to the window title. The modal delete dialogs report a
' cancel back through Cxl, which the handlers here reset to False.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "プレビュー移動部分"

    ''' <summary>
    ''' Jumps to the last page. None of the ten buttons disabled here is re-enabled in this method,
    ''' and TrackbarMove repeats the same sequence, so a change to the reload order must be made in
    ''' both.
    ''' </summary>
    Private Sub LastPage()
        Page = MaxPage
        lblStatus.Text = "ページ移動中．．．"
        BtnBack.Enabled = False
        BtnTop.Enabled = False
        BtnNext.Enabled = False
        BtnLast.Enabled = False
        BtnNextpage.Enabled = False
        BtnNext10.Enabled = False
        BtnLastpage.Enabled = False
        BtnBackPage.Enabled = False
        BtnToppage.Enabled = False
        BtnBack10.Enabled = False
        ' Refresh repaints at once, so the status text and greyed buttons are on screen while the
        ' following calls run on the UI thread.
        Me.Refresh()
        ChangePage = True
        ImgCash()
        LayoutChange()
        PageReflesh()
        lblStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Moves to the page chosen on the trackbar, with the same disable, repaint and reload order as
    ''' LastPage.
    ''' </summary>
    Private Sub TrackbarMove()
        Page = TrackBar.Value
        lblStatus.Text = "ページ移動中．．．"
        BtnBack.Enabled = False
        BtnTop.Enabled = False
        BtnNext.Enabled = False
        BtnLast.Enabled = False
        BtnNextpage.Enabled = False
        BtnNext10.Enabled = False
        BtnLastpage.Enabled = False
        BtnBackPage.Enabled = False
        BtnToppage.Enabled = False
        BtnBack10.Enabled = False
        Me.Refresh()
        ChangePage = True
        ImgCash()
        LayoutChange()
        PageReflesh()
        lblStatus.Text = ""
    End Sub


    Private Sub BtnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTop.Click
        TopPage()
    End Sub

    Private Sub BtnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBack.Click
        ' Unlike Top and Last, the Back and Next handlers put focus back on their own button after
        ' the move.
        PageBack()
        BtnBack.Focus()
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        NextPage()
        BtnNext.Focus()
    End Sub


    Private Sub BtnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLast.Click
        LastPage()
    End Sub
#End Region

#Region "イメージ挿入"


    ''' <summary>
    ''' Builds the thumbnail for slot Btn_No of the current page from MamePath, scales it, then
    ''' rotates it. If the load fails, the slot's path is blanked, and callers check for that.
    ''' </summary>
    Private Sub MameImgred()
        Try
            Dim tmpImgFrom As System.Drawing.Image
            Dim Rasio As Single
            ' The test looks only at the last four characters, lower-cased, so "a.JPG" and
            ' "b.jpeg" take the stream path, and every other extension goes to New Bitmap.
            If Strings.Right(MamePath(Btn_No, Page), 4).ToLower = ".jpg" Or Strings.Right(MamePath(Btn_No, Page), 4).ToLower = "jpeg" Then
                Using fsPict As System.IO.FileStream = System.IO.File.OpenRead(MamePath(Btn_No, Page))
                    tmpImgFrom = System.Drawing.Image.FromStream(fsPict, False, False)
                    ' Example: a 1600x1200 image gives a ratio of about 1.333, so the thumbnail is
                    ' 105 wide and about 79 high. A 1200x1600 image gives 0.75, so it is 60x80,
                    ' and a square image is 80x80.
                    Rasio = tmpImgFrom.Width / tmpImgFrom.Height
                    ' The 1.33 cut-off splits landscape images of about 4:3 or wider, which are
                    ' sized to a width of 105, from everything else, which is sized to a height of
                    ' 80. The Single sizes are converted to whole pixels when passed to Bitmap.
                    If Rasio >= 1.33 Then
                        MametmpImg(Btn_No) = New System.Drawing.Bitmap(tmpImgFrom, 105, 105 / Rasio)
                    Else
                        MametmpImg(Btn_No) = New System.Drawing.Bitmap(tmpImgFrom, 80 * Rasio, 80)
                    End If
                    tmpImgFrom.Dispose()
                End Using
            Else
                Dim PreImg As New Bitmap(MamePath(Btn_No, Page))
                Dim Rasio2 As Single = PreImg.Width / PreImg.Height
                If Rasio2 >= 1.33 Then
                    MametmpImg(Btn_No) = New System.Drawing.Bitmap(PreImg, 105, 105 / Rasio2)
                Else
                    MametmpImg(Btn_No) = New System.Drawing.Bitmap(PreImg, 80 * Rasio2, 80)
                End If
                PreImg.Dispose()
            End If

            ' MameTurn counts clockwise quarter turns. Any value other than 0 to 3 leaves the
            ' image unrotated, and a 90 or 270 turn swaps the thumbnail's width and height.
            Select Case MameTurn(Btn_No, Page)
                Case Is = 0 '回転なし
                    MametmpImg(Btn_No).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                Case Is = 1
                    MametmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case Is = 2
                    MametmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case Is = 3
                    MametmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
        Catch ex As Exception
            ' On any load failure the path and the thumbnail are cleared, so the slot is treated
            ' as empty from then on.
            Me.Activate()
            ' The form is activated and the box uses SetForeground so the error appears in front
            ' of other windows.
            MsgBox("未対応の形式です。", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground, "読み込みエラー")
            MamePath(Btn_No, Page) = ""
            MametmpImg(Btn_No) = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the three thumbnail boxes from Mamezu, then reloads each slot that has a
    ''' path. Visibility and loading are independent, so a slot can have a loaded image in a hidden
    ''' box.
    ''' </summary>
    Private Sub MameChange()
        If Mamezu(0, Page) = 0 Then
            PctMame1.Visible = False
        Else
            ' The offsets 105 and 79 match the largest thumbnail MameImgred makes (105 by
            ' 105/1.33, about 79), which pins the box to the bottom-right corner of its photo.
            PctMame1.Top = PctPhoto1.Height - 79
            PctMame1.Left = PctPhoto1.Width - 105
            PctMame1.Visible = True
        End If
        If Mamezu(1, Page) = 0 Then
            PctMame2.Visible = False
        Else
            PctMame2.Top = PctPhoto2.Height - 79
            PctMame2.Left = PctPhoto2.Width - 105
            PctMame2.Visible = True
        End If
        If Mamezu(2, Page) = 0 Then
            PctMame3.Visible = False
        Else
            PctMame3.Top = PctPhoto3.Height - 79
            PctMame3.Left = PctPhoto3.Width - 105
            PctMame3.Visible = True
        End If
        'サムネイル作成

        If MamePath(0, Page) <> "" Then
            ' Btn_No is set before each MameImgred call because that routine reads the slot only
            ' from this shared field.
            Btn_No = 0
            MameImgred()
            PctMame1.Image = MametmpImg(0)
            ' The path is checked again because MameImgred blanks it on a failed load, and FileLen
            ' would then get an empty name. The "0,0" format adds thousands separators, so 1234567
            ' becomes "1,234,567".
            If MamePath(0, Page) <> "" Then MameSize(0, Page) = Format(FileLen(MamePath(0, Page)), "0,0")
        Else
            PctMame1.Image = Nothing
        End If
        If MamePath(1, Page) <> "" Then
            Btn_No = 1
            MameImgred()
            PctMame2.Image = MametmpImg(1)
            If MamePath(1, Page) <> "" Then MameSize(1, Page) = Format(FileLen(MamePath(1, Page)), "0,0")
        Else
            PctMame2.Image = Nothing
        End If
        If MamePath(2, Page) <> "" Then
            Btn_No = 2
            MameImgred()
            PctMame3.Image = MametmpImg(2)
            If MamePath(2, Page) <> "" Then MameSize(2, Page) = Format(FileLen(MamePath(2, Page)), "0,0")
        Else
            PctMame3.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A pending Dragpath wins over Explorer file data and is cleared, so it is used for one drop
    ''' only.
    ''' </summary>
    Private Sub PctMame1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame1.DragDrop
        If Dragpath <> "" Then
            PreviewPath = Dragpath
            Dragpath = ""
        Else
            ' Only the first of several dropped files is used.
            PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
        End If
        Btn_No = 0
        MameDragOpen()
    End Sub

    ''' <summary>
    ''' The drop is accepted as a copy when the data holds files or when a Dragpath is pending;
    ''' otherwise the cursor shows that no drop is allowed.
    ''' </summary>
    Private Sub PctMame1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Same as the slot 1 drop handler, for slot index 1.
    ''' </summary>
    Private Sub PctMame2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame2.DragDrop
        If Dragpath <> "" Then
            PreviewPath = Dragpath
            Dragpath = ""
        Else
            PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
        End If
        Btn_No = 1
        MameDragOpen()
    End Sub

    ''' <summary>
    ''' Same acceptance rule as the slot 1 handler.
    ''' </summary>
    Private Sub PctMame2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Same as the slot 1 drop handler, for slot index 2.
    ''' </summary>
    Private Sub PctMame3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame3.DragDrop
        If Dragpath <> "" Then
            PreviewPath = Dragpath
            Dragpath = ""
        Else
            PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
        End If
        Btn_No = 2

        MameDragOpen()
    End Sub

    ''' <summary>
    ''' Same acceptance rule as the slot 1 handler.
    ''' </summary>
    Private Sub PctMame3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctMame3.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Puts PreviewPath into slot Btn_No of the current page, reloads its thumbnail and refreshes
    ''' the page.
    ''' </summary>
    Public Sub MameDragOpen()
        ' Confirmation is asked only when the slot already holds a different file. Dropping the
        ' same file again skips the prompt, and answering No leaves the slot untouched. The title
        ' shows the slot as 1 to 3.
        If MamePath(Btn_No, Page) <> "" And MamePath(Btn_No, Page) <> PreviewPath Then '連続上書き防止
            Me.Activate()
            If MsgBox("読み込み済みのイメージを上書きしてもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "イメージ " & Btn_No + 1 & " 上書き確認") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Re-dropping the same path does not mark the document changed, though the thumbnail is
        ' still reloaded below.
        If MamePath(Btn_No, Page) <> PreviewPath Then   '連続上書き防止
            ChangeTag = "変更"
            ' The title becomes the assembly name, " - ", the file name of PathName without folder
            ' or extension, then "  *".
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        MamePath(Btn_No, Page) = PreviewPath
        MameImgred()
        PageReflesh()
    End Sub

#End Region

#Region "ページ挿入"

    ''' <summary>
    ''' Inserts an empty slot at position 2 of the current page and pushes every later item forward
    ''' one position. Example with layout-0 pages, Page 1 and MaxPage 2: A B C | D E F becomes A B _
    ''' | C D E | F. The arrays must have an element at MaxPage + 1.
    ''' </summary>
    Private Sub Imgins() '１ページ後ろにコピー

        ' The loop runs from the last page backwards. Each page's slot 0 is read before the page
        ' in front of it overwrites it with its carried item; going forwards would overwrite data
        ' before it was read. When Page equals MaxPage the loop runs zero times.
        For j As Short = MaxPage To Page + 1 Step -1
            If PageLayout(j) = 0 Then
                ' On a layout-0 page, slot 2 carries to the next page's slot 0, then slots shift 1
                ' to 2 and 0 to 1. The copy left in slot 0 is overwritten by the previous page's
                ' carry on the next pass or after the loop.
                FilePath(0, j + 1) = FilePath(2, j)
                DrawPath(0, j + 1) = DrawPath(2, j)
                DrawSize(0, j + 1) = DrawSize(2, j)
                TextData(0, j + 1) = TextData(2, j)
                PhotoTitle(0, j + 1) = PhotoTitle(2, j)
                PhotoTurn(0, j + 1) = PhotoTurn(2, j)
                FileSize(0, j + 1) = FileSize(2, j)
                For i As Short = 0 To 7
                    TextTmp(i, 0, j + 1) = TextTmp(i, 2, j)
                Next i
                ' The step of -1 copies slot 1 into 2 before slot 0 into 1, so nothing is
                ' overwritten before it is read.
                For i As Short = 1 To 0 Step -1
                    FilePath(i + 1, j) = FilePath(i, j)
                    DrawPath(i + 1, j) = DrawPath(i, j)
                    DrawSize(i + 1, j) = DrawSize(i, j)
                    TextData(i + 1, j) = TextData(i, j)
                    PhotoTitle(i + 1, j) = PhotoTitle(i, j)
                    PhotoTurn(i + 1, j) = PhotoTurn(i, j)
                    FileSize(i + 1, j) = FileSize(i, j)
                    For x As Short = 0 To 7
                        TextTmp(x, i + 1, j) = TextTmp(x, i, j)
                    Next
                Next
            Else
                ' Pages with any other layout use only slots 0 and 1. Slot 1 carries to the next
                ' page and slot 0 moves into 1.
                FilePath(0, j + 1) = FilePath(1, j)
                DrawPath(0, j + 1) = DrawPath(1, j)
                DrawSize(0, j + 1) = DrawSize(1, j)
                TextData(0, j + 1) = TextData(1, j)
                PhotoTitle(0, j + 1) = PhotoTitle(1, j)
                PhotoTurn(0, j + 1) = PhotoTurn(1, j)
                FileSize(0, j + 1) = FileSize(1, j)
                For i As Short = 0 To 7
                    TextTmp(i, 0, j + 1) = TextTmp(i, 1, j)
                Next
                FilePath(1, j) = FilePath(0, j)
                DrawPath(1, j) = DrawPath(0, j)
                DrawSize(1, j) = DrawSize(0, j)
                TextData(1, j) = TextData(0, j)
                PhotoTitle(1, j) = PhotoTitle(0, j)
                PhotoTurn(1, j) = PhotoTurn(0, j)
                FileSize(1, j) = FileSize(0, j)
                For i As Short = 0 To 7
                    TextTmp(i, 1, j) = TextTmp(i, 0, j)
                Next
            End If
        Next j
        ' Slot 2 of the current page is carried forward regardless of its layout, and then cleared
        ' to become the new empty position.
        FilePath(0, Page + 1) = FilePath(2, Page)
        DrawPath(0, Page + 1) = DrawPath(2, Page)
        DrawSize(0, Page + 1) = DrawSize(2, Page)
        TextData(0, Page + 1) = TextData(2, Page)
        PhotoTitle(0, Page + 1) = PhotoTitle(2, Page)
        PhotoTurn(0, Page + 1) = PhotoTurn(2, Page)
        FileSize(0, Page + 1) = FileSize(2, Page)
        For i As Short = 0 To 7
            TextTmp(i, 0, Page + 1) = TextTmp(i, 2, Page)
        Next

        FilePath(2, Page) = ""
        DrawPath(2, Page) = ""
        DrawSize(2, Page) = ""
        TextData(2, Page) = ""
        PhotoTitle(2, Page) = ""
        PhotoTurn(2, Page) = 0
        FileSize(2, Page) = ""
        For i As Short = 0 To 7
            TextTmp(i, 2, Page) = ""
        Next
        ' The page count grows only when the overflow page received a path, text or title. A
        ' carried item with only DrawPath, DrawSize or FileSize set does not extend MaxPage.
        If FilePath(0, MaxPage + 1) <> "" Or TextData(0, MaxPage + 1) <> "" Or PhotoTitle(0, MaxPage + 1) <> "" Then
            MaxPage += 1
        End If
        PageReflesh()

    End Sub

#End Region

#Region "イメージ消去"

    ''' <summary>
    ''' Sets the slot for the modal delete dialog. After it closes, Cxl False means the page is
    ''' reloaded and marked changed, and Cxl True is reset for the next operation.
    ''' </summary>
    Private Sub BtnDel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDel1.Click
        Btn_No = 0
        Dim frmimgdel As New FrmImgDel
        frmimgdel.ShowDialog()

        If Cxl = False Then
            ImgCash()
            PageReflesh()
            ChangeTag = "変更"
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        Else
            Cxl = False
        End If

    End Sub

    ''' <summary>
    ''' Same flow as BtnDel1 for slot index 1, with a repaint once the dialog closes.
    ''' </summary>
    Private Sub BtnDel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDel2.Click
        Btn_No = 1
        Dim frmimgdel As New FrmImgDel
        frmimgdel.ShowDialog()
        Me.Refresh()
        If Cxl = False Then
            ImgCash()
            PageReflesh()
            ChangeTag = "変更"
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        Else
            Cxl = False
        End If

    End Sub

    ''' <summary>
    ''' Same flow as BtnDel1 for slot index 2, with a repaint once the dialog closes.
    ''' </summary>
    Private Sub BtnDel3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDel3.Click
        Btn_No = 2
        Dim frmimgdel As New FrmImgDel
        frmimgdel.ShowDialog()
        Me.Refresh()
        If Cxl = False Then
            ImgCash()
            PageReflesh()
            ChangeTag = "変更"
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        Else
            Cxl = False
        End If

    End Sub


#End Region

#Region "ページ消去"

    Private Sub BtnPageDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPageDel.Click
        PageDel()
    End Sub

    ''' <summary>
    ''' Opens the page delete dialog for the current page, unless it is the last page and has no
    ''' content.
    ''' </summary>
    Private Sub PageDel()
        ' The layout is saved before the dialog so that LayoutChange runs only if deleting left a
        ' page with a different layout at this position.
        NowLayout = PageLayout(Page)
        ' The emptiness test joins the three paths with the plain text of each slot's text and
        ' title. DrawPath is not part of it.
        Dim savetext As String = FilePath(1, Page) & FilePath(2, Page) & FilePath(0, Page)
        For i As Short = 0 To 2
            ' Loading each RTF into RTxtWord and reading Text removes the formatting, so RTF that
            ' holds no visible characters counts as empty.
            RTxtWord.Rtf = TextData(i, Page)
            savetext = savetext & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(i, Page)
            savetext = savetext & RTxtWord.Text
        Next
        ' A page with content, or an empty page that is not the last, opens the dialog.
        ' LayoutChange then runs before ImgCash and PageReflesh.
        If savetext <> "" Then
            Dim frmpagedel As New FrmPageDel
            frmpagedel.ShowDialog()
            ChangePage = True
            If NowLayout <> PageLayout(Page) Then
                LayoutChange()
            End If
            ImgCash()
            PageReflesh()
        ElseIf savetext = "" And Page <> MaxPage Then
            Dim frmpagedel As New FrmPageDel
            frmpagedel.ShowDialog()
            Me.Refresh()
            ChangePage = True
            If NowLayout <> PageLayout(Page) Then
                LayoutChange()
            End If
            ImgCash()
            PageReflesh()
        Else
            ' An empty last page opens no dialog and is treated as a cancel, so the document is
            ' not marked changed.
            Cxl = True
        End If
        ' Cxl is set when the dialog is cancelled, or above when an empty last page opens none,
        ' and is reset here so the next operation starts clear.
        If Cxl = False Then
            ChangeTag = "変更"
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        Else
            Cxl = False
        End If

    End Sub

#End Region

#Region "工事台帳制御"
    ''' <summary>
    ''' Copies the ledger input boxes into their display labels each time the tab control is
    ''' clicked. Edits made after the click show only on the next click.
    ''' </summary>
    Private Sub TabCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCon.Click
        L_KouNo.Text = txtKouNo.Text
        L_Nendo.Text = txtNendo.Text
        L_Chaku.Text = txtChaku.Text
        L_KouAdd.Text = txtKouAdd.Text
        L_KouKasyo.Text = txtKouKasyo.Text
        L_Kouki.Text = txtKouki.Text
        L_KouName.Text = txtKouName.Text
        ' One era field feeds three labels.
        L_Nengo1.Text = txtNengo.Text
        L_Nengo2.Text = txtNengo.Text
        L_Nengo3.Text = txtNengo.Text
        L_Sekou.Text = txtSekou.Text
        L_Shun.Text = txtShun.Text
    End Sub

    ''' <summary>
    ''' The changed mark is set on every TextChanged, including changes made from code.
    ''' </summary>
    Private Sub txtTitle2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle2.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        ' Assigning the cut text raises TextChanged once more. On that pass the length is within
        ' the limit, so it stops. Len counts characters, so "ABCDEFGHIJ" is cut to "ABCDEFGH".
        If Len(txtTitle2.Text) > 8 Then
            txtTitle2.Text = Strings.Left(txtTitle2.Text, 8)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with a limit of 5 characters, which the following ledger boxes also use.
    ''' </summary>
    Private Sub txtKouNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKouNo.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtKouNo.Text) > 5 Then
            txtKouNo.Text = Strings.Left(txtKouNo.Text, 5)
        End If
    End Sub

    ''' <summary>
    ''' Limit of 2 characters; txtNengo uses the same limit.
    ''' </summary>
    Private Sub txtNendo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNendo.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtNendo.Text) > 2 Then
            txtNendo.Text = Strings.Left(txtNendo.Text, 2)
        End If
    End Sub

    Private Sub txtKouName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKouName.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtKouName.Text) > 5 Then
            txtKouName.Text = Strings.Left(txtKouName.Text, 5)
        End If
    End Sub

    Private Sub txtKouKasyo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKouKasyo.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtKouKasyo.Text) > 5 Then
            txtKouKasyo.Text = Strings.Left(txtKouKasyo.Text, 5)
        End If
    End Sub

    Private Sub txtKouAdd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKouAdd.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtKouAdd.Text) > 5 Then
            txtKouAdd.Text = Strings.Left(txtKouAdd.Text, 5)
        End If
    End Sub

    Private Sub txtKouki_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKouki.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtKouki.Text) > 5 Then
            txtKouki.Text = Strings.Left(txtKouki.Text, 5)
        End If
    End Sub

    Private Sub txtChaku_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChaku.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtChaku.Text) > 5 Then
            txtChaku.Text = Strings.Left(txtChaku.Text, 5)
        End If
    End Sub

    Private Sub txtShun_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShun.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtShun.Text) > 5 Then
            txtShun.Text = Strings.Left(txtShun.Text, 5)
        End If
    End Sub

    Private Sub txtSekou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSekou.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtSekou.Text) > 5 Then
            txtSekou.Text = Strings.Left(txtSekou.Text, 5)
        End If
    End Sub

    Private Sub txtNengo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNengo.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        If Len(txtNengo.Text) > 2 Then
            txtNengo.Text = Strings.Left(txtNengo.Text, 2)
        End If
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both when this button becomes checked and when it is cleared, so either
    ''' change marks the document.
    ''' </summary>
    Private Sub RdbPrintYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbPrintYes.CheckedChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
    End Sub

#End Region

End Class
