' Lets the user switch a page between four photo layouts and load photos into its image slots,
' keeping arrays indexed by slot (0–2) and page in step with the form's controls. A layout change
' first settles the third slot's data, because only layout 0 shows three images. It then
' repositions controls through LayoutChange and one of Layout1 to Layout4, followed by ImgCash and
' PageReflesh. Loading a photo goes from the file list through PhotoOpen, which resets the slot's
' derived state and calls ImgRead to build a scaled, rotated bitmap in tmpImg. Both paths mark the
' document changed by setting ChangeTag and appending an asterisk to the window title.
Imports System.IO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "


      ''' <summary>
      ''' The Layout routines move these three panels; Panel3 is made visible only by Layout1 and
      ''' hidden by the other three.
      ''' </summary>
      Friend WithEvents Panel1 As System.Windows.Forms.Panel
      Friend WithEvents Panel2 As System.Windows.Forms.Panel
      Friend WithEvents Panel3 As System.Windows.Forms.Panel
#End Region

    ''' <summary>
    ''' NowLayout holds the layout from before the dialog, so comparing it with PageLayout(Page)
    ''' afterwards shows whether anything changed, and every Cancel writes it back to undo the
    ''' choice. Slot 3 data needs a decision only when leaving layout 0, because the other layouts
    ''' hide that slot.
    ''' </summary>
    Private Sub BtnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLayout.Click

        NowLayout = PageLayout(Page)

        Dim FormLayout As FrmLayout = New FrmLayout
        Dim i As Short
        Dim j As Short
        Dim msg As String
        Dim PathTmp As String
        Dim DataTmp1 As String
        Dim DataTmpPath As String
        Dim DataTmpText As String

        Call FormLayout.ShowDialog()

        ' The same layout was chosen, so there is nothing to settle or redraw.
        If PageLayout(Page) = NowLayout Then Exit Sub

        ' Slot text and title are stored as RTF, so they are loaded into RTxtWord and read back as
        ' plain text to test for emptiness; RTF holding no characters counts as empty.
        RTxtWord.Rtf = TextData(2, Page)
        PathTmp = RTxtWord.Text
        RTxtWord.Rtf = PhotoTitle(2, Page)
        DataTmp1 = RTxtWord.Text
        ' On the last page there is no following page to move slot 3 into, so the only choice is
        ' to clear it. The joined string is non-empty if any part is: an empty path and title with
        ' text "abc" still gives "abc" and raises the prompt.
        If NowLayout = 0 And PageLayout(Page) <> 0 And (FilePath(2, Page) & PathTmp & DataTmp1) <> "" And Page = ConstMaxP Then

            msg = MsgBox("イメージ３に読み込み済みの写真データもしくはテキストデータがあります。" & vbCr & vbCr & "イメージ３の消去してもよろしいですか？", vbOKCancel + vbCritical + vbQuestion, "レイアウト変更確認")

            If msg = vbCancel Then
                PageLayout(Page) = NowLayout

                Exit Sub

            ElseIf msg = vbOK Then

                ' After this clearing, the second check below finds slot 3 empty, so the insert
                ' prompt is skipped for the last page.
                FilePath(2, Page) = ""
                TextData(2, Page) = ""
                PhotoTitle(2, Page) = ""

                For i = 0 To 7
                    TextTmp(i, 2, Page) = ""
                Next

                PctPhoto3.BackgroundImage = Nothing

            End If

        End If

        ' Re-read after the possible clearing above so the next test sees slot 3 as it now stands.
        RTxtWord.Rtf = TextData(2, Page)
        PathTmp = RTxtWord.Text

        RTxtWord.Rtf = PhotoTitle(2, Page)
        DataTmp1 = RTxtWord.Text

        ' This repeats the test above as three terms, and here it applies on any page. Yes moves
        ' slot 3 onward, No clears it, and Cancel restores the old layout.
        If (NowLayout = 0 And PageLayout(Page) <> 0 And FilePath(2, Page) <> "") Or (NowLayout = 0 And PageLayout(Page) <> 0 And PathTmp <> "") Or (NowLayout = 0 And PageLayout(Page) <> 0 And DataTmp1 <> "") Then

            msg = MsgBox("イメージ３に読み込み済みの写真データもしくはテキストデータがあります。" & vbCr & vbCr & "イメージ３の情報を次ページのイメージ１へ挿入しますか？" & vbCr & "（いいえを選択した場合、イメージ３の情報は消去されます）", vbYesNoCancel + vbCritical + vbQuestion, "レイアウト変更確認")

            If msg = vbCancel Then
                PageLayout(Page) = NowLayout

                Exit Sub

            ElseIf msg = vbYes Then



                ' PathTmp and DataTmp1 are reused for the last page: PathTmp collects its slot 3
                ' (path, text, title) and DataTmp1 its slot 2, so whichever is that page's last
                ' visible image can be tested.
                RTxtWord.Rtf = TextData(2, ConstMaxP)
                DataTmpText = RTxtWord.Text

                RTxtWord.Rtf = PhotoTitle(2, ConstMaxP)
                DataTmpPath = RTxtWord.Text

                PathTmp = FilePath(2, ConstMaxP) & DataTmpText & DataTmpPath
                RTxtWord.Rtf = TextData(1, ConstMaxP)
                DataTmp1 = FilePath(1, ConstMaxP) & RTxtWord.Text
                RTxtWord.Rtf = PhotoTitle(1, ConstMaxP)
                DataTmp1 = DataTmp1 & RTxtWord.Text

                ' The last image of the last page is index 2 under layout 0 and index 1 under any
                ' other layout; if it holds data, the user must confirm before it is cleared.
                If (PageLayout(ConstMaxP) = 0 And PathTmp <> "") Or (PageLayout(ConstMaxP) <> 0 And DataTmp1 <> "") Then

                    If MsgBox(ConstMaxP & "ページ目最後のイメージにデータが存在する為、イメージを挿入すると" & ConstMaxP & "ページ目最後のイメージが消去されます。" & vbCr & vbCr & ConstMaxP & "ページ目最後のイメージを消去して挿入を続けてもよろしいですか？", vbOKCancel + vbQuestion, "イメージ挿入確認") <> vbOK Then
                        PageLayout(Page) = NowLayout
                        Exit Sub
                    End If

                    If PageLayout(ConstMaxP) = 0 Then
                        i = 2
                    Else
                        i = 1
                    End If

                    ' Every per-slot field of that image is cleared, including the eight TextTmp
                    ' lines, so no size, rotation or drawing data from it remains.
                    FilePath(i, ConstMaxP) = ""
                    DrawPath(i, ConstMaxP) = ""
                    DrawSize(i, ConstMaxP) = ""
                    TextData(i, ConstMaxP) = ""
                    PhotoTitle(i, ConstMaxP) = ""
                    PhotoTurn(i, ConstMaxP) = 0
                    FileSize(i, ConstMaxP) = ""
                    MameSize(i, ConstMaxP) = ""
                    MameTurn(i, ConstMaxP) = 0

                    For j = 0 To 7
                        TextTmp(j, i, ConstMaxP) = ""
                    Next

                End If

                ' Imgins is reached only after the last page's final image has been cleared or
                ' found empty.
                Call Imgins()

            ElseIf msg = vbNo Then

                ' No discards slot 3 on this page and clears both of its picture boxes.
                FilePath(2, Page) = ""
                TextData(2, Page) = ""
                PhotoTitle(2, Page) = ""

                For i = 0 To 7
                    TextTmp(i, 2, Page) = ""
                Next

                PctPhoto3.BackgroundImage = Nothing
                PctMame3.Image = Nothing

            End If

        End If

        ' The accepted layout is recorded and the document flagged as modified; then controls are
        ' repositioned, images refreshed and the page redrawn, in that order.
        NowLayout = PageLayout(Page)

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"

        Call LayoutChange()
        Call ImgCash()
        Call PageReflesh()

    End Sub

    ''' <summary>
    ''' Autoscroll is off while controls move and is restored afterwards; Screen is shown and the
    ''' form refreshed before the move. A layout value outside 0–3 matches no case and leaves the
    ''' controls where they are.
    ''' </summary>
    Private Sub LayoutChange()

        Me.AutoScroll = False

        Screen.Visible = True
        Me.Refresh()

        Select Case PageLayout(Page)
            Case 0

                Call Layout1()

            Case 1

                Call Layout2()

            Case 2

                Call Layout3()

            Case 3

                Call Layout4()

        End Select

        Me.AutoScroll = True

    End Sub

    ''' <summary>
    ''' Layout 0 has three slots, all made visible. Images 1 and 2 are landscape 276×208 boxes at
    ''' tops 52 and 264; slot 3 gets only its Left values here, and its vertical positions stay as
    ''' they were.
    ''' </summary>
    Private Sub Layout1()

        Dim i As Short
        Dim PhotoLeft As Short

        Panel3.Visible = True

        RTxtPhotoTitle3.Visible = True
        PctPhoto3.Visible = True

        For i = 0 To 7
            Line3(i).Visible = True
            RTxtLabel3(i).Visible = True
        Next
        TxtBox(2).Visible = True
        TTxtBox(2).Visible = True

        Panel1.Top = 52


        With PctPhoto1
            .Width = 276
            .Height = 208
            .Top = 52
        End With

        RTxtPhotoTitleR1.Top = 52
        TTxtBox(0).Top = 52
        TxtBox(0).Top = 83
        RTxtBoxR1.Top = 83

        ' The title sits 3 pixels above the text box: with TxtBox(0).Top at 83 and a title height
        ' of 20, it goes to 60.
        RTxtPhotoTitle1.Top = TxtBox(0).Top - 3 - RTxtPhotoTitle1.Height

        ' PT_Change swaps sides. False puts the photo at 84 and the text column at 371; true puts
        ' the text at 84 and the photo at 360. A 276-wide photo at 84 ends at 360, leaving an
        ' 11-pixel gap before the text at 371.
        If PT_Change(0, Page) = False Then
            PctPhoto1.Left = 84
            PhotoLeft = 371
        Else
            PctPhoto1.Left = 360
            PhotoLeft = 84
        End If
        
        RTxtPhotoTitleR1.Left = PhotoLeft
        TTxtBox(0).Left = PhotoLeft
        RTxtPhotoTitle1.Left = PhotoLeft + 1
        TxtBox(0).Left = PhotoLeft
        RTxtBoxR1.Left = PhotoLeft

        For i = 0 To 7
            Line1(i).Top = 109 + (21 * i)
            Line1(i).Left = PhotoLeft + 3
            RTxtLabel1(i).Top = 92 + (21 * i)
            RTxtLabel1(i).Left = PhotoLeft + 1
        Next

        Panel2.Top = 264


        With PctPhoto2
            .Width = 276
            .Height = 208
            .Top = 264
        End With

        RTxtPhotoTitleR2.Top = 264
        TTxtBox(1).Top = 264
        TxtBox(1).Top = 295
        RTxtBoxR2.Top = 295

        RTxtPhotoTitle2.Top = TxtBox(1).Top - 3 - RTxtPhotoTitle2.Height

        If PT_Change(1, Page) = False Then
            PctPhoto2.Left = 84
            PhotoLeft = 371
        Else
            PctPhoto2.Left = 360
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR2.Left = PhotoLeft
        TTxtBox(1).Left = PhotoLeft
        RTxtPhotoTitle2.Left = PhotoLeft + 1
        TxtBox(1).Left = PhotoLeft
        RTxtBoxR2.Left = PhotoLeft

        For i = 0 To 7
            Line2(i).Top = 321 + (21 * i)
            Line2(i).Left = PhotoLeft + 3
            RTxtLabel2(i).Top = 303 + (21 * i)
            RTxtLabel2(i).Left = PhotoLeft + 1
        Next

        If PT_Change(2, Page) = False Then
            PctPhoto3.Left = 84
            PhotoLeft = 371
        Else
            PctPhoto3.Left = 360
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR3.Left = PhotoLeft
        TTxtBox(2).Left = PhotoLeft
        RTxtPhotoTitle3.Left = PhotoLeft + 1
        TxtBox(2).Left = PhotoLeft
        RTxtBoxR3.Left = PhotoLeft

        For i = 0 To 7
            Line3(i).Left = PhotoLeft + 3
            RTxtLabel3(i).Left = PhotoLeft + 1
        Next


    End Sub

    ''' <summary>
    ''' Layout 1 has two portrait 208×276 images at tops 68 and 380, with slot 3 and all its
    ''' controls hidden. Text fields start 22 pixels below the photo top, and the photo goes to 112
    ''' or 388 depending on PT_Change.
    ''' </summary>
    Private Sub Layout2()

        Dim i As Short
        Dim PhotoLeft As Short

        Panel3.Visible = False
        PctPhoto3.Visible = False

        RTxtPhotoTitleR3.Visible = False

        RTxtPhotoTitle3.Visible = False


        For i = 0 To 7
            Line3(i).Visible = False
            RTxtLabel3(i).Visible = False
        Next

        TxtBox(2).Visible = False
        TTxtBox(2).Visible = False

        Panel1.Top = 68


        With PctPhoto1
            .Width = 208
            .Height = 276
            .Top = 68
        End With

        RTxtPhotoTitleR1.Top = 90
        TTxtBox(0).Top = 90
        TxtBox(0).Top = 121
        RTxtBoxR1.Top = 121
        ' The title gap is 4 pixels here, against 3 in Layout1.
        RTxtPhotoTitle1.Top = TxtBox(0).Top - 4 - RTxtPhotoTitle1.Height

        If PT_Change(0, Page) = False Then
            PctPhoto1.Left = 112
            PhotoLeft = 371
        Else
            PctPhoto1.Left = 388
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR1.Left = PhotoLeft
        TTxtBox(0).Left = PhotoLeft
        RTxtPhotoTitle1.Left = PhotoLeft + 1
        TxtBox(0).Left = PhotoLeft
        RTxtBoxR1.Left = PhotoLeft

        For i = 0 To 7
            Line1(i).Top = 147 + (21 * i)
            Line1(i).Left = PhotoLeft + 3
            RTxtLabel1(i).Top = 130 + (21 * i)
            RTxtLabel1(i).Left = PhotoLeft + 1
        Next

        Panel2.Top = 380


        With PctPhoto2
            .Width = 208
            .Height = 276
            .Top = 380
        End With

        RTxtPhotoTitleR2.Top = 402
        TTxtBox(1).Top = 402
        TxtBox(1).Top = 433
        RTxtBoxR2.Top = 433

        RTxtPhotoTitle2.Top = TxtBox(1).Top - 4 - RTxtPhotoTitle2.Height

        If PT_Change(1, Page) = False Then
            PctPhoto2.Left = 112
            PhotoLeft = 371
        Else
            PctPhoto2.Left = 388
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR2.Left = PhotoLeft
        TTxtBox(1).Left = PhotoLeft
        RTxtPhotoTitle2.Left = PhotoLeft + 1
        TxtBox(1).Left = PhotoLeft
        RTxtBoxR2.Left = PhotoLeft

        For i = 0 To 7
            Line2(i).Top = 459 + (21 * i)
            Line2(i).Left = PhotoLeft + 3
            RTxtLabel2(i).Top = 442 + (21 * i)
            RTxtLabel2(i).Left = PhotoLeft + 1
        Next

    End Sub

    ''' <summary>
    ''' Layout 2 has a landscape image 1 at top 92 and a portrait image 2 at top 380, with slot 3
    ''' hidden. Image 1 uses Layout1's horizontal positions and image 2 uses Layout2's.
    ''' </summary>
    Private Sub Layout3()

        Dim i As Short
        Dim PhotoLeft As Short

        Panel3.Visible = False
        PctPhoto3.Visible = False

        RTxtPhotoTitleR3.Visible = False

        RTxtPhotoTitle3.Visible = False

        For i = 0 To 7
            Line3(i).Visible = False
            RTxtLabel3(i).Visible = False
        Next

        TxtBox(2).Visible = False
        TTxtBox(2).Visible = False

        Panel1.Top = 92


        With PctPhoto1
            .Width = 276
            .Height = 208
            .Top = 92
        End With
        
        RTxtPhotoTitleR1.Top = 93
        TTxtBox(0).Top = 93
        TxtBox(0).Top = 124
        RTxtBoxR1.Top = 124
        RTxtPhotoTitle1.Top = TxtBox(0).Top - 4 - RTxtPhotoTitle1.Height

        If PT_Change(0, Page) = False Then
            PctPhoto1.Left = 84
            PhotoLeft = 371
        Else
            PctPhoto1.Left = 360
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR1.Left = PhotoLeft
        TTxtBox(0).Left = PhotoLeft
        RTxtPhotoTitle1.Left = PhotoLeft + 1
        TxtBox(0).Left = PhotoLeft
        RTxtBoxR1.Left = PhotoLeft

        For i = 0 To 7
            Line1(i).Top = 150 + (21 * i)
            Line1(i).Left = PhotoLeft + 3
            RTxtLabel1(i).Top = 133 + (21 * i)
            RTxtLabel1(i).Left = PhotoLeft + 1
        Next

        Panel2.Top = 380


        With PctPhoto2
            .Width = 208
            .Height = 276
            .Top = 380
        End With

        RTxtPhotoTitleR2.Top = 402
        TTxtBox(1).Top = 402
        TxtBox(1).Top = 433
        RTxtBoxR2.Top = 433

        RTxtPhotoTitle2.Top = TxtBox(1).Top - 4 - RTxtPhotoTitle2.Height

        If PT_Change(1, Page) = False Then
            PctPhoto2.Left = 112
            PhotoLeft = 371
        Else
            PctPhoto2.Left = 388
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR2.Left = PhotoLeft
        TTxtBox(1).Left = PhotoLeft
        RTxtPhotoTitle2.Left = PhotoLeft + 1
        TxtBox(1).Left = PhotoLeft
        RTxtBoxR2.Left = PhotoLeft


        For i = 0 To 7
            Line2(i).Top = 459 + (21 * i)
            Line2(i).Left = PhotoLeft + 3
            RTxtLabel2(i).Top = 442 + (21 * i)
            RTxtLabel2(i).Left = PhotoLeft + 1
        Next

    End Sub

    ''' <summary>
    ''' Layout 3 has a portrait image 1 at top 68 and a landscape image 2 at top 424, with slot 3
    ''' hidden.
    ''' </summary>
    Private Sub Layout4()

        Dim i As Short
        Dim PhotoLeft As Short

        Panel3.Visible = False
        PctPhoto3.Visible = False

        RTxtPhotoTitleR3.Visible = False

        RTxtPhotoTitle3.Visible = False

        For i = 0 To 7
            Line3(i).Visible = False
            RTxtLabel3(i).Visible = False
        Next

        TxtBox(2).Visible = False
        TTxtBox(2).Visible = False

        Panel1.Top = 68


        With PctPhoto1
            .Width = 208
            .Height = 276
            .Top = 68
        End With

        RTxtPhotoTitleR1.Top = 90
        TTxtBox(0).Top = 90
        TxtBox(0).Top = 121
        RTxtBoxR1.Top = 121
        RTxtPhotoTitle1.Top = TxtBox(0).Top - 4 - RTxtPhotoTitle1.Height

        If PT_Change(0, Page) = False Then
            PctPhoto1.Left = 112
            PhotoLeft = 371
        Else
            PctPhoto1.Left = 388
            PhotoLeft = 84
        End If

        RTxtPhotoTitleR1.Left = PhotoLeft
        TTxtBox(0).Left = PhotoLeft
        RTxtPhotoTitle1.Left = PhotoLeft + 1
        TxtBox(0).Left = PhotoLeft
        RTxtBoxR1.Left = PhotoLeft

        For i = 0 To 7
            Line1(i).Top = 147 + (21 * i)
            Line1(i).Left = PhotoLeft + 3
            RTxtLabel1(i).Top = 130 + (21 * i)
            RTxtLabel1(i).Left = PhotoLeft + 1
        Next

        Panel2.Top = 424


        With PctPhoto2
            .Width = 276
            .Height = 208
            ' The PT_Change branch just below replaces this Left.
            .Left = 84
            .Top = 424
        End With

        RTxtPhotoTitleR2.Top = 425
        TTxtBox(1).Top = 425
        TxtBox(1).Top = 456
        RTxtBoxR2.Top = 456
        RTxtPhotoTitle2.Top = TxtBox(1).Top - 4 - RTxtPhotoTitle2.Height

        If PT_Change(1, Page) = False Then

            PctPhoto2.Left = 84
            PhotoLeft = 371
        Else
            PctPhoto2.Left = 360
            PhotoLeft = 84
        End If


        RTxtPhotoTitleR2.Left = PhotoLeft
        TTxtBox(1).Left = PhotoLeft
        RTxtPhotoTitle2.Left = PhotoLeft + 1
        TxtBox(1).Left = PhotoLeft
        RTxtBoxR2.Left = PhotoLeft


        For i = 0 To 7
            Line2(i).Top = 482 + (21 * i)
            Line2(i).Left = PhotoLeft + 3
            RTxtLabel2(i).Top = 465 + (21 * i)
            RTxtLabel2(i).Left = PhotoLeft + 1
        Next

    End Sub


    ''' <summary>
    ''' Any selection enables the three load buttons, the preview button and the first five
    ''' context-menu items; CtxFilelist must hold at least five items or the loop throws.
    ''' </summary>
    Private Sub LstFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstFile.SelectedIndexChanged

        Dim i As Short

        BtnImage1.Enabled = True
        BtnImage2.Enabled = True
        BtnImage3.Enabled = True
        BtnPreview.Enabled = True

        For i = 0 To 5 - 1

            CtxFilelist.Items(i).Enabled = True

        Next

    End Sub

    Private Sub LstFile_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstFile.DoubleClick


        Call PhotoPreview1()

    End Sub

    Private Sub 拡大表示ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大表示ToolStripMenuItem.Click, BtnPreview.Click

        Call PhotoPreview1()

    End Sub

    ''' <summary>
    ''' PreviewBool2 is true only while the modal preview started here is open. LstFile.FocusedItem
    ''' must be set; with no focused item, building the path raises a NullReferenceException.
    ''' </summary>
    Private Sub PhotoPreview1()

        PreviewBool2 = True

        ' The folder text is joined to the focused item's text with "/", the same form in which
        ' PhotoOpen stores FilePath.
        PreviewPath = TxtFilePath.Text & "/" & LstFile.FocusedItem.Text

        Dim FormPreview As New FrmPreview

        FormPreview.ShowDialog()
        PreviewBool2 = False


    End Sub

    ''' <summary>
    ''' Loads the focused file into slot Btn_No of the current page. Reloading the same path skips
    ''' the overwrite prompt, while replacing a loaded slot with a different file needs a Yes.
    ''' </summary>
    Private Sub PhotoOpen()

        If FilePath(Btn_No, Page) <> "" And FilePath(Btn_No, Page) <> TxtFilePath.Text & "/" & LstFile.FocusedItem.Text Then

            Activate()

            If MsgBox("読み込み済みのイメージを上書きしてもよろしいですか？", vbYesNo + vbCritical + vbQuestion, "イメージ " & (Btn_No + 1) & " 上書き確認") = vbNo Then

                Exit Sub

            End If

        End If


        FilePath(Btn_No, Page) = TxtFilePath.Text & "/" & LstFile.FocusedItem.Text

        ' Crop, drawing and rotation belonged to the old photo, so they are reset; rotation 0
        ' means ImgRead applies no turn.
        PhotoCutSave(Btn_No, Page) = ""
        DrawPath(Btn_No, Page) = ""
        DrawSize(Btn_No, Page) = ""
        PhotoTurn(Btn_No, Page) = 0
        ' ImgRead empties FilePath again if the file cannot be read.
        Call ImgRead()

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"

        Call PageReflesh()

    End Sub

    ''' <summary>
    ''' Builds tmpImg(Btn_No), a copy of the slot's file scaled to fit a 276×208 box and rotated by
    ''' PhotoTurn. Any failure shows an error box and empties the slot's FilePath.
    ''' </summary>
    Private Sub ImgRead()

        Dim taFile As Image
        Try


            ' The test uses the last four characters in lower case, so both ".JPG" and ".jpeg"
            ' qualify.
            If Strings.Right(FilePath(Btn_No, Page), 4).ToLower = ".jpg" Or Strings.Right(FilePath(Btn_No, Page), 4).ToLower = "jpeg" Then

                ' JPEGs are read through a stream with embedded color management and full
                ' validation turned off; Using closes the stream once the scaled copy exists.
                Using ImgStream As FileStream = File.OpenRead(FilePath(Btn_No, Page))

                    taFile = Image.FromStream(ImgStream, False, False)

                    ' Width over height picks the bound: at 1.33 or wider the width is fixed at
                    ' 276, otherwise the height is fixed at 208. A 4000×3000 photo (1.333) becomes
                    ' 276×207; a 3000×4000 photo (0.75) becomes 156×208.
                    Dim newXY As Single = taFile.Width / taFile.Height

                        If newXY >= 1.33 Then

                        tmpImg(Btn_No) = New Bitmap(taFile, 276, CInt(276 / newXY))

                        Else

                        tmpImg(Btn_No) = New Bitmap(taFile, CInt(208 * newXY), 208)

                        End If
                    taFile.Dispose()

                End Using


            Else

                ' Other formats go through the Bitmap constructor, which keeps the file open until
                ' the bitmap is disposed just below.
                Dim shb As New Bitmap(FilePath(Btn_No, Page))

                Dim newXY As Single = shb.Width / shb.Height

                If newXY >= 1.33 Then

                    tmpImg(Btn_No) = New Bitmap(shb, 276, CInt(276 / newXY))

                Else

                    tmpImg(Btn_No) = New Bitmap(shb, CInt(208 * newXY), 208)

                End If
                shb.Dispose()

            End If

            ' Turns are clockwise quarter steps: 1 is 90°, 2 is 180° and 3 is 270°. 0, or any
            ' other value, leaves the image as scaled.
            Select Case PhotoTurn(Btn_No, Page)

                Case 0

                    tmpImg(Btn_No).RotateFlip(RotateFlipType.RotateNoneFlipNone)

                Case 1

                    tmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate90FlipNone)

                Case 2

                    tmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate180FlipNone)

                Case 3

                    tmpImg(Btn_No).RotateFlip(RotateFlipType.Rotate270FlipNone)

            End Select

        Catch ex As Exception

            ' This catches every error in opening, decoding or scaling; clearing FilePath leaves
            ' the slot empty, so it is not treated as loaded.
            Activate()
            MsgBox("未対応の形式です。", vbOKOnly + vbCritical + vbQuestion + vbMsgBoxSetForeground, "読み込みエラー")
            FilePath(Btn_No, Page) = ""


        End Try

    End Sub

End Class
