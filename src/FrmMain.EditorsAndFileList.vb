' Drives in-place editing of three text frames and three photo titles on the current page, and the
' folder listing that fills the image file list. A click on a frame shows a rich-text editor
' loaded from TextData or PhotoTitle at (slot, Page), records the slot in Btn_No and syncs the
' menus through SubMenuReload. Losing focus writes the editor back and marks the document changed
' when the RTF differs. It then splits the text into per-line entries with TxtReflesh or
' TtxtReflesh and redraws with PageReflesh. Btn_No is shared state read by each helper, so it must
' be set before they run; choosing a folder or thumbnail size rebuilds LstFile and ImgView in
' step, and Esc sets Cxl to stop that build.
Imports System.IO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "全般イベント"
    ''' <summary>
    ''' While True, every editor LostFocus handler returns early and leaves its editor open and
    ''' unsaved; any key reaching FrmMain_KeyPress, or Esc in an editor, clears it.
    ''' </summary>
    Private TxtFont As Boolean
#End Region

#Region "写真タイトルイベント"

    ''' <summary>
    ''' Opens the first title editor over the page for slot 0.
    ''' </summary>
    Private Sub RTxtPhotoTitle1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtPhotoTitleR1.HideSelection = False
        Refresh()
        RTxtPhotoTitleR1.Visible = True
        RTxtPhotoTitleR1.Focus()
        RTxtPhotoTitleR1.Rtf = PhotoTitle(0, Page)
        ' Storing the control's own RTF right after loading means an untouched editor compares
        ' equal on LostFocus, so only a real edit marks the document changed.
        PhotoTitle(0, Page) = RTxtPhotoTitleR1.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        ' Btn_No must be set before SubMenuReload, which reads TextLine, Mamezu and MameTurn at
        ' this slot.
        Btn_No = 0
        Call SubMenuReload()
        ' SubMenuReload has just enabled MenuLine and MenuMame and may have enabled the text
        ' menus, so for a title all four are switched off afterwards.
        MenuText1.Enabled = False
        MenuText2.Enabled = False
        MenuLine.Enabled = False
        MenuMame.Enabled = False
    End Sub

    ''' <summary>
    ''' Same as RTxtPhotoTitle1_Click for the second title, slot 1.
    ''' </summary>
    Private Sub RTxtPhotoTitle2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtPhotoTitleR2.HideSelection = False
        Refresh()
        RTxtPhotoTitleR2.Visible = True
        RTxtPhotoTitleR2.Focus()
        RTxtPhotoTitleR2.Rtf = PhotoTitle(1, Page)
        PhotoTitle(1, Page) = RTxtPhotoTitleR2.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        Btn_No = 1
        Call SubMenuReload()
        MenuText1.Enabled = False
        MenuText2.Enabled = False
        MenuLine.Enabled = False
        MenuMame.Enabled = False
    End Sub

    ''' <summary>
    ''' Same as RTxtPhotoTitle1_Click for the third title, slot 2.
    ''' </summary>
    Private Sub RTxtPhotoTitle3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtPhotoTitleR3.HideSelection = False
        Refresh()
        RTxtPhotoTitleR3.Visible = True
        RTxtPhotoTitleR3.Focus()
        RTxtPhotoTitleR3.Rtf = PhotoTitle(2, Page)
        PhotoTitle(2, Page) = RTxtPhotoTitleR3.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        Btn_No = 2
        Call SubMenuReload()
        MenuText1.Enabled = False
        MenuText2.Enabled = False
        MenuLine.Enabled = False
        MenuMame.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirrors the settings of slot Btn_No on Page into the menus; all checks are cleared first, so
    ''' exactly one line-count item is checked for a TextLine of 5 to 8, and none for any other
    ''' value.
    ''' </summary>
    Private Sub SubMenuReload()

        MenuG5.Checked = False
        MenuG6.Checked = False
        MenuG7.Checked = False
        MenuG8.Checked = False
        MenuLine.Enabled = True
        MenuMame.Enabled = True

        Select Case TextLine(Btn_No, Page)
            Case 8
                MenuG8.Checked = True
            Case 7
                MenuG7.Checked = True
            Case 6
                MenuG6.Checked = True
            Case 5
                MenuG5.Checked = True
        End Select

        ' Mamezu 0 checks MenuMameNo and disables the turn submenu; any other value enables it and
        ' checks the item for MameTurn 0 to 3 in the order 0, 90R, 180, 90L, so a MameTurn of 2
        ' checks MenuM180.
        If Mamezu(Btn_No, Page) = 0 Then
            MenuMameNo.Checked = True
            MenuMameYes.Checked = False
            MenuMTurn.Enabled = False
        Else
            MenuMameNo.Checked = False
            MenuMameYes.Checked = True
            MenuMTurn.Enabled = True
            MenuM0.Checked = False
            MenuM90R.Checked = False
            MenuM90L.Checked = False
            MenuM180.Checked = False
            Select Case MameTurn(Btn_No, Page)
                Case 0
                    MenuM0.Checked = True
                Case 1
                    MenuM90R.Checked = True
                Case 2
                    MenuM180.Checked = True
                Case 3
                    MenuM90L.Checked = True
            End Select
        End If

        ' MenuText1 and MenuText2 are available only when D_Text1 and D_Text2 hold text.
        If D_Text1 = "" Then
            MenuText1.Enabled = False
        Else
            MenuText1.Enabled = True
        End If

        If D_Text2 = "" Then
            MenuText2.Enabled = False
        Else
            MenuText2.Enabled = True
        End If

    End Sub

#End Region

#Region "文章入力イベント"
    ''' <summary>
    ''' The caption rows and the titles drawn over the frames are disabled, so Windows hands a click
    ''' on them to the frame below. Mono hands it to the form instead; this passes it on to the
    ''' frame under the pointer. Mono also hands the form the release of a click that closed a
    ''' dialog above it, so only a click pressed on the form counts.
    ''' </summary>
    Private Sub FrmMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If Not FramePress Then Exit Sub
        ' Clearing the flag at once means each press is passed on to a frame at most once.
        FramePress = False
        ' An open editor closes first, as its LostFocus closes it on Windows before the next one
        ' opens; under Mono it would still be open, and be formatted, while the next one loads.
        Focus()
        If TxtBox(0).Visible AndAlso TxtBox(0).Bounds.Contains(e.Location) Then Text1_Click(sender, e)
        If TxtBox(1).Visible AndAlso TxtBox(1).Bounds.Contains(e.Location) Then Text2_Click(sender, e)
        If TxtBox(2).Visible AndAlso TxtBox(2).Bounds.Contains(e.Location) Then Text3_Click(sender, e)
        If TTxtBox(0).Visible AndAlso TTxtBox(0).Bounds.Contains(e.Location) Then RTxtPhotoTitle1_Click(sender, e)
        If TTxtBox(1).Visible AndAlso TTxtBox(1).Bounds.Contains(e.Location) Then RTxtPhotoTitle2_Click(sender, e)
        If TTxtBox(2).Visible AndAlso TTxtBox(2).Bounds.Contains(e.Location) Then RTxtPhotoTitle3_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Set by FrmMain_MouseDown and consumed by FrmMain_MouseClick.
    ''' </summary>
    Private FramePress As Boolean

    Private Sub FrmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        FramePress = True
    End Sub

    ''' <summary>
    ''' Opens the first text frame editor; like the title clicks it loads and normalises the stored
    ''' RTF and sets Btn_No before SubMenuReload, but leaves the text and line menus as
    ''' SubMenuReload sets them.
    ''' </summary>
    Private Sub Text1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtBoxR1.HideSelection = False
        Refresh()
        RTxtBoxR1.Visible = True
        RTxtBoxR1.Focus()
        RTxtBoxR1.Rtf = TextData(0, Page)
        TextData(0, Page) = RTxtBoxR1.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        ' & binds looser than +, so the line count is incremented before joining: a TextLine of 6
        ' puts 7 into the status text.
        lblStatus.Text = "※" & TextLine(0, Page) + 1 & "行目以降は印刷されません。"
        Btn_No = 0
        Call SubMenuReload()
    End Sub

    ''' <summary>
    ''' Same as Text1_Click for the second text frame, slot 1.
    ''' </summary>
    Private Sub Text2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtBoxR2.HideSelection = False
        Refresh()
        RTxtBoxR2.Visible = True
        RTxtBoxR2.Focus()
        RTxtBoxR2.Rtf = TextData(1, Page)
        TextData(1, Page) = RTxtBoxR2.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        lblStatus.Text = "※" & TextLine(1, Page) + 1 & "行目以降は印刷されません。"
        Btn_No = 1
        Call SubMenuReload()
    End Sub

    ''' <summary>
    ''' Same as Text1_Click for the third text frame, slot 2.
    ''' </summary>
    Private Sub Text3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RTxtBoxR3.HideSelection = False
        Refresh()
        RTxtBoxR3.Visible = True
        RTxtBoxR3.Focus()
        RTxtBoxR3.Rtf = TextData(2, Page)
        TextData(2, Page) = RTxtBoxR3.Rtf
        cmbFont.Enabled = True
        cmbSize.Enabled = True
        cmbStyle.Enabled = True
        ColorBox.Enabled = True
        lblStatus.Text = "※" & TextLine(2, Page) + 1 & "行目以降は印刷されません。"
        Btn_No = 2
        Call SubMenuReload()
    End Sub

    Private Sub RTxtPhotoTitle1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtPhotoTitleR1.LostFocus
        ' The editor stays open, its contents unsaved, while focus is on the font, size or style
        ' box or inside ToolStrip2, or while TxtFont is set.
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtPhotoTitleR1.Visible = False
        ' This comparison must come before the store below; an edit sets ChangeTag and appends an
        ' asterisk to the window title after the file name.
        If PhotoTitle(0, Page) <> RTxtPhotoTitleR1.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        PhotoTitle(0, Page) = RTxtPhotoTitleR1.Rtf
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 0
        ' TtxtReflesh reads Btn_No and rewrites PhotoTitle at this slot, trimming it to its first
        ' line.
        Call TtxtReflesh()
        Btn_No = 0
        ' Screen holds the narrowed width and offset only for the duration of this PageReflesh
        ' call, then goes back to 648 at 0.
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub

    ''' <summary>
    ''' Same as RTxtPhotoTitle1_LostFocus for slot 1, except that the stored RTF is also copied to
    ''' RTxtPhotoTitle2 and the page is redrawn once at full Screen size before the narrowed redraw.
    ''' </summary>
    Private Sub RTxtPhotoTitle2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtPhotoTitleR2.LostFocus
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtPhotoTitleR2.Visible = False
        If PhotoTitle(1, Page) <> RTxtPhotoTitleR2.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        PhotoTitle(1, Page) = RTxtPhotoTitleR2.Rtf
        RTxtPhotoTitle2.Rtf = PhotoTitle(1, Page)
        PageReflesh()
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 1
        Call TtxtReflesh()
        Btn_No = 1
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub

    ''' <summary>
    ''' Same as RTxtPhotoTitle2_LostFocus for slot 2, copying to RTxtPhotoTitle3.
    ''' </summary>
    Private Sub RTxtPhotoTitle3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtPhotoTitleR3.LostFocus
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtPhotoTitleR3.Visible = False
        If PhotoTitle(2, Page) <> RTxtPhotoTitleR3.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        PhotoTitle(2, Page) = RTxtPhotoTitleR3.Rtf
        RTxtPhotoTitle3.Rtf = PhotoTitle(2, Page)
        PageReflesh()
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 2
        Call TtxtReflesh()
        Btn_No = 2
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub

    ''' <summary>
    ''' Keeps only the first line of title Btn_No and records its largest font size in TextTmpF(8,
    ''' Btn_No, Page) with 8 as the floor: sizes 9 and 12 give 12, while a title all in size 6
    ''' leaves 8.
    ''' </summary>
    Private Sub TtxtReflesh()
        RTxtPhotoTitle.Rtf = PhotoTitle(Btn_No, Page)
        RTxtPhotoTitle.Select(RTxtPhotoTitle.TextLength, 0)
        ' The appended break ends the last line, so even a one-line title has a break for the
        ' search below to find.
        RTxtPhotoTitle.SelectedText = vbCrLf
        Dim i As Short
        Dim StrLength2 As Short
        TextTmpF(8, Btn_No, Page) = 8
        For i = 1 To RTxtPhotoTitle.Text.Length
            RTxtPhotoTitle.SelectionStart = 0
            RTxtPhotoTitle.SelectionLength = i
            ' The selection grows one character at a time from the start; GetLineFromCharIndex
            ' turns nonzero, hence True, once index i lies on the second line. For a title AB,
            ' break, C, index 3 is the C, so the selection is AB with its break and C is dropped.
            If RTxtPhotoTitle.GetLineFromCharIndex(RTxtPhotoTitle.SelectionLength) Then
                RTxtTemp.Rtf = RTxtPhotoTitle.SelectedRtf
                For StrLength2 = 0 To CShort(RTxtTemp.Text.Length) - 1
                    RTxtTemp.SelectionStart = StrLength2
                    RTxtTemp.SelectionLength = 1
                    ' Each character is visited singly so SelectionFont is a single font; CShort
                    ' rounds to even, so a 10.5 point character counts as 10.
                    RTxtTemp.SelectionFont = New Font(RTxtTemp.SelectionFont.FontFamily, RTxtTemp.SelectionFont.Size, RTxtTemp.SelectionFont.Style)
                    RTxtTemp.SelectionColor = RTxtTemp.SelectionColor
                    If RTxtTemp.SelectionFont.Size > TextTmpF(8, Btn_No, Page) Then
                        TextTmpF(8, Btn_No, Page) = CShort(RTxtTemp.SelectionFont.Size)
                    End If
                Next
                PhotoTitle(Btn_No, Page) = RTxtTemp.Rtf
                RTxtPhotoTitle.SelectedText = ""
                Exit For
            End If
        Next
        ' Both scratch boxes are emptied so no text is left in them for the next split.
        RTxtWord.Clear()
        RTxtTemp.Clear()
    End Sub

    ''' <summary>
    ''' Splits text frame Btn_No into at most eight lines, TextTmp(0 to 7, Btn_No, Page), each with
    ''' its largest font size in TextTmpF at the same index, floor 8.
    ''' </summary>
    Private Sub TxtReflesh()
        Dim i, N, StrLength2 As Integer
        ' All eight entries are reset first, so lines from a longer earlier text do not survive a
        ' shorter one.
        For N = 0 To 7
            TextTmp(N, Btn_No, Page) = ""
            TextTmpF(N, Btn_No, Page) = 8
        Next
        RTxtWord.Rtf = TextData(Btn_No, Page)
        RTxtWord.Select(RTxtWord.TextLength, 0)
        RTxtWord.SelectedText = vbCrLf
        ' Each pass takes the first remaining line as TtxtReflesh does, then deletes it from
        ' RTxtWord so the next pass sees the following line. For A, break, B the passes fill
        ' entries 0 and 1; once the text is used up the inner loop has nothing to scan and entries
        ' 2 to 7 keep their reset values. Lines past the eighth are dropped.
        For N = 0 To 7
            For i = 1 To RTxtWord.Text.Length
                RTxtWord.SelectionStart = 0
                RTxtWord.SelectionLength = i
                If RTxtWord.GetLineFromCharIndex(RTxtWord.SelectionLength) Then
                    RTxtTemp.Rtf = RTxtWord.SelectedRtf
                    For StrLength2 = 0 To RTxtTemp.Text.Length - 1
                        RTxtTemp.SelectionStart = StrLength2
                        RTxtTemp.SelectionLength = 1
                        RTxtTemp.SelectionFont = New Font(RTxtTemp.SelectionFont.FontFamily, RTxtTemp.SelectionFont.Size, RTxtTemp.SelectionFont.Style)
                        RTxtTemp.SelectionColor = RTxtTemp.SelectionColor
                        If RTxtTemp.SelectionFont.Size > TextTmpF(N, Btn_No, Page) Then
                            TextTmpF(N, Btn_No, Page) = CShort(RTxtTemp.SelectionFont.Size)
                        End If
                    Next
                    TextTmp(N, Btn_No, Page) = RTxtTemp.Rtf
                    RTxtWord.SelectedText = ""
                    Exit For
                End If
            Next
        Next
        RTxtWord.Clear()
        RTxtTemp.Clear()
        LblText.Text = ""
    End Sub

    ''' <summary>
    ''' Saves the first text frame under the same guard as the title editors; after the store the
    ''' editor is emptied and TxtReflesh rebuilds the per-line entries from TextData.
    ''' </summary>
    Private Sub RTxtboxR1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtBoxR1.LostFocus
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtBoxR1.Visible = False
        If TextData(0, Page) <> RTxtBoxR1.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        TextData(0, Page) = RTxtBoxR1.Rtf
        lblStatus.Text = ""
        RTxtBoxR1.Text = ""
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 0
        Call TxtReflesh()
        Btn_No = 0
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub

    ''' <summary>
    ''' Same as RTxtboxR1_LostFocus for the second text frame, slot 1.
    ''' </summary>
    Private Sub RTxtboxR2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtBoxR2.LostFocus
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtBoxR2.Visible = False
        If TextData(1, Page) <> RTxtBoxR2.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        TextData(1, Page) = RTxtBoxR2.Rtf
        lblStatus.Text = ""
        RTxtBoxR2.Text = ""
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 1
        Call TxtReflesh()
        Btn_No = 1
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub

    ''' <summary>
    ''' Same as RTxtboxR1_LostFocus for the third text frame, slot 2.
    ''' </summary>
    Private Sub RTxtboxR3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtBoxR3.LostFocus
        If cmbStyle.Focused Or cmbSize.Focused Or cmbFont.Focused Or TxtFont Or ToolStrip2.ContainsFocus Then Exit Sub
        RTxtBoxR3.Visible = False
        If TextData(2, Page) <> RTxtBoxR3.Rtf Then
            ChangeTag = "変更"
            Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        TextData(2, Page) = RTxtBoxR3.Rtf
        lblStatus.Text = ""
        RTxtBoxR3.Text = ""
        cmbFont.Enabled = False
        cmbSize.Enabled = False
        cmbStyle.Enabled = False
        ColorBox.Enabled = False
        Btn_No = 2
        Call TxtReflesh()
        Btn_No = 2
        Screen.Width = 270
        Screen.Left = 370
        PageReflesh()
        Screen.Width = 648
        Screen.Left = 0
    End Sub
#End Region

#Region "ファイル選択イベント"

    Private Sub BtnFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFolder.Click
        ' The dialog opens at the current path; on Cancel nothing changes.
        FolderBr.SelectedPath = TxtFilePath.Text
        Try
            ' On any other result the list is rebuilt for the chosen folder, and the buttons and
            ' the first five CtxFilelist items, which need a selected file, are disabled.
            If FolderBr.ShowDialog() <> DialogResult.Cancel Then
                Refresh()
                TxtFilePath.Text = FolderBr.SelectedPath
                Call imgListReflesh()
                BtnImage1.Enabled = False
                BtnImage2.Enabled = False
                BtnImage3.Enabled = False
                BtnPreview.Enabled = False
                Dim i As Short
                For i = 0 To 4
                    CtxFilelist.Items(i).Enabled = False
                Next
            End If
        Catch ex As Exception
            ' An exception from the dialog or the listing leaves the form idle: default cursor,
            ' GroupBox1 enabled, Cxl cleared and the path emptied.
            MsgBox("指定したフォルダへのアクセスが拒否されました。", MsgBoxStyle.Critical, "アクセスエラー")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            GroupBox1.Enabled = True
            Cxl = False
            TxtFilePath.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Fits image into a w by h white bitmap, keeping its aspect ratio, and centres it. A 300 by
    ''' 400 picture into 75 by 56 gives rw 0.25, rh 0.14, r 0.14, so it is drawn 42 by 56 at x 16
    ''' with white bars either side. Smaller images are scaled up the same way. The caller owns the
    ''' returned bitmap; image is not disposed here.
    ''' </summary>
    Public Function createThumbnail(ByVal image As Image, ByVal w As Integer, ByVal h As Integer) As Image
        Dim rw, rh, r As Double
        Dim tw, th As Integer
        Dim thumbnail As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(thumbnail)

        g.FillRectangle(Brushes.White, 0, 0, w, h)
        rw = w / image.Width
        rh = h / image.Height

        r = Math.Min(rw, rh)
        tw = CInt(image.Width * r)
        th = CInt(image.Height * r)
        g.DrawImage(image, (w - tw) \ 2, (h - th) \ 2, tw, th)

        g.Dispose()
        Return thumbnail
    End Function

    Private Sub imgListReflesh()
        Dim f As Integer
        Dim H, W As Integer
        Dim GetDir As New DirectoryInfo(TxtFilePath.Text & "/")
        ' W and H stay 0 in list view, where no thumbnails are made.
        If RdoImageN.Checked Then LstFile.View = View.List
        If RdoImageS.Checked Then
            LstFile.View = View.LargeIcon
            W = 37
            H = 28
            ImgView.ImageSize = New Size(37, 28)
        End If
        If RdoImageM.Checked Then
            LstFile.View = View.LargeIcon
            W = 75
            H = 56
            ImgView.ImageSize = New Size(75, 56)
        End If
        If RdoImageL.Checked Then
            LstFile.View = View.LargeIcon
            W = 200
            H = 150
            ImgView.ImageSize = New Size(200, 150)
        End If
        ' Items and thumbnails are cleared together, because each item's image index is the
        ' position its thumbnail will take in ImgView.
        LstFile.Clear()
        ImgView.Images.Clear()
        GroupBox1.Enabled = False
        ' Mono drops the keys while no control has the focus, as after the folder dialog closes
        ' with no window manager to hand it back; the list takes it, so that Esc reaches
        ' FrmMain_KeyPress.
        If Not ContainsFocus Then LstFile.Focus()
        Cxl = False
        TxtImage.Visible = False
        ' Any exception, such as an unreadable image, ends the listing with whatever has been
        ' added so far. A folder or file that may not be read is reported as an access error.
        Try
            ' The first pass only counts matching files into f, the denominator of the progress
            ' figure; the second adds the items again and loads thumbnails.
            For Each fi As FileInfo In GetDir.GetFiles
                ' The match is on the last four characters lowercased, so "jpeg" also covers .jpeg
                ' and a name such as PHOTO.JPG matches .jpg.
                Select Case Strings.Right(fi.Name, 4).ToLower
                    Case ".jpg", "jpeg", ".bmp", ".gif", ".ico", ".png"
                        Dim lvi As New ListViewItem(fi.Name, LstFile.Items.Count)
                        LstFile.Items.Add(lvi)
                End Select
            Next
            f = LstFile.Items.Count
            LstFile.Items.Clear()
            For Each fi As FileInfo In GetDir.GetFiles
                Select Case Strings.Right(fi.Name, 4).ToLower
                    Case ".jpg", "jpeg", ".bmp", ".gif", ".ico", ".png"
                        ' The index is the item count before the add, which equals the number of
                        ' thumbnails added so far, keeping item and thumbnail in step.
                        Dim lvi As New ListViewItem(fi.Name, LstFile.Items.Count)
                        LstFile.Items.Add(lvi)
                        If RdoImageN.Checked = False Then
                            ' The stream and the full image are released as soon as the thumbnail
                            ' is drawn, so the file is not held open.
                            Using fs As FileStream = File.OpenRead(TxtFilePath.Text & "/" & fi.Name)
                                Dim openedImage As Image = Image.FromStream(fs, False, False)
                                Dim thumb As Image = createThumbnail(openedImage, W, H)
                                openedImage.Dispose()
                                ImgView.Images.Add(thumb)
                            End Using
                            ' f is at least 1 here since this file was counted in the first pass;
                            ' for 3 of 8 the figure is Int(37.5), that is 37.
                            lblStatus.Text = "一覧作成中．．．   " & Int(LstFile.Items.Count / f * 100) & "%　( " & LstFile.Items.Count & " / " & f & " )　　【ESC】キーで中断できます。"
                            ' DoEvents lets Esc reach the KeyPress handlers, which set Cxl and
                            ' stop the loop after this file. In list view this branch is skipped,
                            ' so that listing runs with no progress and no cancelling.
                            Application.DoEvents()
                            LstFile.Update()
                            If Cxl Then Exit For
                        End If
                End Select
            Next
        Catch er As UnauthorizedAccessException
            MsgBox("指定したフォルダへのアクセスが拒否されました。", MsgBoxStyle.Critical, "アクセスエラー")
        Catch er As Exception
        End Try
        ' An empty result shows the TxtImage notice in place of the list.
        If LstFile.Items.Count = 0 Then
            TxtImage.Visible = True
            TxtImage.Text = "画像データがありません"
        Else
            TxtImage.Visible = False
        End If
        lblStatus.Text = ""
        Application.DoEvents()
        ' GroupBox1 and Cxl are restored on every path through the Try, since both catches fall
        ' through to here.
        GroupBox1.Enabled = True
        Cxl = False
    End Sub

    Private Sub RdbImage(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdoImageN.Click, RdoImageS.Click, RdoImageM.Click, RdoImageL.Click
        imgListReflesh()
        ' The list is made anew with nothing selected, so, as after a folder is chosen, the
        ' buttons and menu items that need a selected file wait for one.
        BtnImage1.Enabled = False
        BtnImage2.Enabled = False
        BtnImage3.Enabled = False
        BtnPreview.Enabled = False
        For i As Short = 0 To 4
            CtxFilelist.Items(i).Enabled = False
        Next
    End Sub

#End Region

#Region "キーイベント"
    Private Sub FrmMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Esc sets Cxl, which the thumbnail loop in imgListReflesh polls; any key also clears
        ' TxtFont.
        If e.KeyChar = ChrW(Keys.Escape) Then Cxl = True
        TxtFont = False
    End Sub

    Private Sub RTxtboxR3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RTxtBoxR3.KeyPress, RTxtBoxR2.KeyPress, RTxtBoxR1.KeyPress, RTxtPhotoTitleR3.KeyPress, RTxtPhotoTitleR2.KeyPress, RTxtPhotoTitleR1.KeyPress
        ' Esc in any of the six editors clears TxtFont first, so moving focus to TabCon lets that
        ' editor's LostFocus handler pass its guard, then save and close it.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Cxl = True
            TxtFont = False
            TabCon.Focus()
        End If
    End Sub
#End Region

#Region "部品配置"

    ''' <summary>
    ''' Friend WithEvents fields let Handles clauses in this class bind to these controls, as
    ''' RdbImage does for the radio buttons.
    ''' </summary>
    Friend WithEvents TabCon As System.Windows.Forms.TabControl
    Friend WithEvents TxtImage As System.Windows.Forms.Label
    Friend WithEvents LstFile As System.Windows.Forms.ListView
    Friend WithEvents BtnPreview As System.Windows.Forms.Button
    Friend WithEvents BtnImage3 As System.Windows.Forms.Button
    Friend WithEvents BtnImage2 As System.Windows.Forms.Button
    Friend WithEvents BtnImage1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdoImageL As System.Windows.Forms.RadioButton
    Friend WithEvents RdoImageM As System.Windows.Forms.RadioButton
    Friend WithEvents RdoImageS As System.Windows.Forms.RadioButton
    Friend WithEvents RdoImageN As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBr As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents CtxFilelist As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LblText As System.Windows.Forms.Label
#End Region

End Class
