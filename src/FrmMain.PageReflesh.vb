' Rebuilds the main form for the current page and fills a list from the chosen image files.
' PageReflesh reads the per-page arrays indexed by slot (0 to 2) and Page: it redraws the three
' photo slots and their drawing overlays, loads the titles and ruled text, and then calls one of
' the TextLayout routines to place the text rows for PageLayout(Page). After that it enables or
' disables the slot, navigation and delete buttons and syncs the track bar. The image button
' handlers only set Btn_No before calling PhotoOpen. ListDrop reads each selected file, takes its
' EXIF shooting date when it has one, and adds a row to DragList.
Imports System.IO
Imports System.Text

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
#Region "ページ再表示処理"
    ''' <summary>
    ''' Makes the form match the arrays for Page, so it is called again whenever Page or the data
    ''' behind it changes. Steps run in a fixed order: images first, then text, then row layout, and
    ''' buttons last, because the button rules read the Text of the RichTextBoxes loaded just before
    ''' them.
    ''' </summary>
    Private Sub PageReflesh()
        ' Screen is shown while controls are rebuilt and hidden again near the end; AutoScroll is
        ' off for the same stretch and turned back on as the last step.
        Screen.Visible = True
        Me.Refresh()
        AutoScroll = False
        ' The label font is one point smaller when MaxPage equals ConstMaxP.
        If MaxPage = ConstMaxP Then
            LblPage.Font = New Font("ＭＳ ゴシック", 13)
        Else
            LblPage.Font = New Font("ＭＳ ゴシック", 14)
        End If
        LblPage.Text = "Page " & CStr(Page) & "/ " & CStr(MaxPage)
        Dim i, j As Short
        ' The last refresh's photos and drawings are taken off the slots and released before new
        ' ones are made.
        For Each pct As PictureBox In New PictureBox() {PctPhoto1, PctPhoto2, PctPhoto3}
            ' References are taken before the boxes are cleared, so no PictureBox still points at
            ' an image when it is disposed.
            Dim oldBack As Image = pct.BackgroundImage, oldDraw As Image = pct.Image
            pct.BackgroundImage = Nothing
            pct.Image = Nothing
            If oldBack IsNot Nothing Then oldBack.Dispose()
            If oldDraw IsNot Nothing Then oldDraw.Dispose()
        Next
        '画像表示
        If FilePath(0, Page) <> "" Then
            ' A new Bitmap is built from tmpImg(0) so the box owns its own image, which the
            ' disposal loop frees on the next refresh. The size is formatted with thousands
            ' grouping, so a length of 1234567 is stored as "1,234,567".
            PctPhoto1.BackgroundImage = New Bitmap(tmpImg(0))
            FileSize(0, Page) = Format(FileLen(FilePath(0, Page)), "0,0")
            lblPhotoName1.Text = IO.Path.GetFileName(FilePath(0, Page))
            ' Slot 1 gets the higher name position (y 190) in layouts 0 and 2 and the lower one (y
            ' 257) in the others. Slot 2 below follows the same rule with layouts 0 and 3.
            If PageLayout(Page) = 0 Or PageLayout(Page) = 2 Then
                lblPhotoName1.Location = New Point(2, 190)
            Else
                lblPhotoName1.Location = New Point(2, 257)
            End If
        Else
            PctPhoto1.BackgroundImage = Nothing
            lblPhotoName1.Text = ""
        End If
        If FilePath(1, Page) <> "" Then
            PctPhoto2.BackgroundImage = New Bitmap(tmpImg(1))
            FileSize(1, Page) = Format(FileLen(FilePath(1, Page)), "0,0")
            lblPhotoName2.Text = IO.Path.GetFileName(FilePath(1, Page))
            If PageLayout(Page) = 0 Or PageLayout(Page) = 3 Then
                lblPhotoName2.Location = New Point(2, 190)
            Else
                lblPhotoName2.Location = New Point(2, 257)
            End If
        Else
            PctPhoto2.BackgroundImage = Nothing
            lblPhotoName2.Text = ""
        End If
        If FilePath(2, Page) <> "" Then
            PctPhoto3.BackgroundImage = New Bitmap(tmpImg(2))
            FileSize(2, Page) = Format(FileLen(FilePath(2, Page)), "0,0")
            lblPhotoName3.Text = IO.Path.GetFileName(FilePath(2, Page))
            ' Slot 3 gets a name only in layout 0; in any other layout its label is cleared even
            ' though its background is still set.
            If PageLayout(Page) = 0 Then
                lblPhotoName3.Location = New Point(2, 190)
            Else
                lblPhotoName3.Text = ""
            End If
        Else
            PctPhoto3.BackgroundImage = Nothing
            lblPhotoName3.Text = ""
        End If
        For j = 0 To 2
            ' An overlay is drawn only when the slot has both a drawing file and a photo;
            ' otherwise the Else branch clears the overlay.
            If DrawPath(j, Page) <> "" And FilePath(j, Page) <> "" Then
                Dim fs As System.IO.FileStream
                DrawSize(j, Page) = Format(FileLen(DrawPath(j, Page)), "0,0")
                fs = New System.IO.FileStream( _
                DrawPath(j, Page), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim bImg As Bitmap
                '画像の読み込み
                bImg = CType(Bitmap.FromStream(fs), Bitmap)
                ' The stream is closed as soon as the bitmap is read, so the drawing file is not
                ' held open between refreshes.
                fs.Close()
                Dim gh As Graphics
                Select Case j
                    Case 0
                        Dim r As New Rectangle()
                        ' In layouts 1 and 3 slot 1 is narrow and shows only the middle of the
                        ' drawing: the 892-wide window starts at x 346, and 346 + 892 + 346 =
                        ' 1584, so equal strips are cut from both sides of the full 1584-wide
                        ' drawing.
                        If PageLayout(Page) = 1 Or PageLayout(Page) = 3 Then
                            PctPhoto1.Image = New Bitmap(892, 1188)
                            gh = Graphics.FromImage(PctPhoto1.Image)
                            r = New Rectangle(346, 0, 892, 1188)
                        Else
                            PctPhoto1.Image = New Bitmap(1584, 1188)
                            gh = Graphics.FromImage(PctPhoto1.Image)
                            r = New Rectangle(0, 0, 1584, 1188)
                        End If
                        gh.DrawImage(bImg, 0, 0, r, GraphicsUnit.Pixel)
                        gh.Dispose()
                    Case 1
                        Dim r As New Rectangle()
                        If PageLayout(Page) = 1 Or PageLayout(Page) = 2 Then
                            PctPhoto2.Image = New Bitmap(892, 1188)
                            gh = Graphics.FromImage(PctPhoto2.Image)
                            r = New Rectangle(346, 0, 892, 1188)
                        Else
                            PctPhoto2.Image = New Bitmap(1584, 1188)
                            gh = Graphics.FromImage(PctPhoto2.Image)
                            r = New Rectangle(0, 0, 1584, 1188)
                        End If
                        gh.DrawImage(bImg, 0, 0, r, GraphicsUnit.Pixel)
                        gh.Dispose()
                    Case 2
                        ' Slot 3 takes an unscaled copy of the whole drawing, with no crop for any
                        ' layout.
                        PctPhoto3.Image = New Bitmap(bImg)
                End Select
                ' Once the drawing is copied into the box's own bitmap, the loaded one is no
                ' longer needed.
                bImg.Dispose()
            Else
                Select Case j
                    Case 0
                        PctPhoto1.Image = Nothing
                    Case 1
                        PctPhoto2.Image = Nothing
                    Case 2
                        PctPhoto3.Image = Nothing
                End Select
            End If
        Next j
        MameChange()
        ChangePage = False
        ' Index 8 of the first dimension of TextTmpF holds the title font size for each slot, and
        ' indices 0 to 7 hold the sizes for the eight text rows. Every size is applied one point
        ' larger.
        RTxtPhotoTitle1.Font = New Font(RTxtPhotoTitle1.Font.FontFamily, TextTmpF(8, 0, Page) + 1)
        RTxtPhotoTitle2.Font = New Font(RTxtPhotoTitle2.Font.FontFamily, TextTmpF(8, 1, Page) + 1)
        RTxtPhotoTitle3.Font = New Font(RTxtPhotoTitle3.Font.FontFamily, TextTmpF(8, 2, Page) + 1)
        RTxtPhotoTitle1.Rtf = PhotoTitle(0, Page)
        RTxtPhotoTitle2.Rtf = PhotoTitle(1, Page)
        RTxtPhotoTitle3.Rtf = PhotoTitle(2, Page)
        ' Each title sits just above its TxtBox: a 4-pixel gap, or 3 pixels when the stored size
        ' is over 13. For example, a box at top 300 and a title 20 high gives a top of 276, or 277
        ' with the larger font.
        RTxtPhotoTitle1.Top = TxtBox(0).Top - 4 - RTxtPhotoTitle1.Height
        If TextTmpF(8, 0, Page) > 13 Then
            RTxtPhotoTitle1.Top = TxtBox(0).Top - 3 - RTxtPhotoTitle1.Height
        End If
        RTxtPhotoTitle2.Top = TxtBox(1).Top - 4 - RTxtPhotoTitle2.Height
        If TextTmpF(8, 1, Page) > 13 Then
            RTxtPhotoTitle2.Top = TxtBox(1).Top - 3 - RTxtPhotoTitle2.Height
        End If
        RTxtPhotoTitle3.Top = TxtBox(2).Top - 4 - RTxtPhotoTitle3.Height
        If TextTmpF(8, 2, Page) > 13 Then
            RTxtPhotoTitle3.Top = TxtBox(2).Top - 3 - RTxtPhotoTitle3.Height
        End If
        ' All eight rows of every slot get their font and RTF here, whether or not the layout
        ' shows them.
        For i = 0 To 7
            RTxtLabel1(i).Font = New Font(RTxtLabel1(i).Font.FontFamily, TextTmpF(i, 0, Page) + 1)
            RTxtLabel1(i).Rtf = TextTmp(i, 0, Page)
            RTxtLabel2(i).Font = New Font(RTxtLabel2(i).Font.FontFamily, TextTmpF(i, 1, Page) + 1)
            RTxtLabel2(i).Rtf = TextTmp(i, 1, Page)
            RTxtLabel3(i).Font = New Font(RTxtLabel3(i).Font.FontFamily, TextTmpF(i, 2, Page) + 1)
            RTxtLabel3(i).Rtf = TextTmp(i, 2, Page)
        Next i
        RTxtBoxR1.Rtf = TextData(0, Page)
        RTxtBoxR2.Rtf = TextData(1, Page)
        RTxtBoxR3.Rtf = TextData(2, Page)
        '行設定
        For j = 5 To 7
            ' Rows 5 to 7 are hidden first and shown again only by a TextLayout routine whose loop
            ' reaches them. Rows 0 to 4 are never hidden here.
            Line1(j).Visible = False
            Line2(j).Visible = False
            Line3(j).Visible = False
            RTxtLabel1(j).Visible = False
            RTxtLabel2(j).Visible = False
            RTxtLabel3(j).Visible = False
        Next j
        ' A PageLayout outside 0 to 3 runs no layout, so the rows keep their previous positions.
        Select Case PageLayout(Page)
            Case 0
                TextLayout1()
            Case 1
                TextLayout2()
            Case 2
                TextLayout3()
            Case 3
                TextLayout4()
        End Select
        ' View and turn need a photo in the slot, so they follow FilePath alone.
        If FilePath(0, Page) = "" Then
            BtnView1.Enabled = False
            BtnTurn1.Enabled = False
        Else
            BtnView1.Enabled = True
            BtnTurn1.Enabled = True
        End If
        If FilePath(1, Page) = "" Then
            BtnView2.Enabled = False
            BtnTurn2.Enabled = False
        Else
            BtnView2.Enabled = True
            BtnTurn2.Enabled = True
        End If
        If FilePath(2, Page) = "" Then
            BtnView3.Enabled = False
            BtnTurn3.Enabled = False
        Else
            BtnView3.Enabled = True
            BtnTurn3.Enabled = True
        End If
        ' Up and down are enabled when the slot has a photo, body text or a title. Slot 1 cannot
        ' move up from page 1.
        If FilePath(0, Page) = "" And _
        RTxtBoxR1.Text = "" And _
        RTxtPhotoTitle1.Text = "" Then
            btnUP1.Enabled = False
            btnDown1.Enabled = False
        Else
            btnUP1.Enabled = True
            btnDown1.Enabled = True
            If Page = 1 Then
                btnUP1.Enabled = False
            End If
        End If
        If FilePath(1, Page) = "" And _
        RTxtBoxR2.Text = "" And _
        RTxtPhotoTitle2.Text = "" Then
            btnUP2.Enabled = False
            btnDown2.Enabled = False
        Else
            btnUP2.Enabled = True
            btnDown2.Enabled = True
            ' When the layout is not 0, slot 2 is the bottom slot of the page, so on the last page
            ' it cannot move down. In layout 0 that limit falls on slot 3 instead.
            If Page = MaxPage And Not PageLayout(Page) = 0 Then
                btnDown2.Enabled = False
            End If
        End If
        If FilePath(2, Page) = "" And _
        RTxtBoxR3.Text = "" And _
        RTxtPhotoTitle3.Text = "" Then
            btnUP3.Enabled = False
            btnDown3.Enabled = False
        Else
            btnUP3.Enabled = True
            btnDown3.Enabled = True
            If Page = MaxPage Then
                btnDown3.Enabled = False
            End If
        End If
        ' Pending messages are processed here so the rebuilt page paints before the navigation
        ' state is set.
        System.Windows.Forms.Application.DoEvents()
        ' On page 1 every backward and first-page control is off.
        If Page = 1 Then
            BtnBack.Enabled = False
            BtnTop.Enabled = False
            BtnBackPage.Enabled = False
            BtnToppage.Enabled = False
            BtnBack10.Enabled = False
        Else
            BtnBack.Enabled = True
            BtnTop.Enabled = True
            BtnBackPage.Enabled = True
            BtnToppage.Enabled = True
            BtnBack10.Enabled = True
        End If
        ' Forward navigation is blocked only when the last page is completely empty: no photos, no
        ' body text and no titles.
        If FilePath(0, Page) & FilePath(1, Page) & FilePath(2, Page) = "" _
        And RTxtBoxR1.Text & RTxtBoxR2.Text & RTxtBoxR3.Text = "" _
        And RTxtPhotoTitle1.Text & RTxtPhotoTitle2.Text & RTxtPhotoTitle3.Text = "" _
        And MaxPage = Page Then
            BtnNext.Enabled = False
            BtnLast.Enabled = False
            BtnNextpage.Enabled = False
            BtnNext10.Enabled = False
            BtnLastpage.Enabled = False
        Else
            BtnNext.Enabled = True
            BtnLast.Enabled = True
            BtnNextpage.Enabled = True
            BtnNext10.Enabled = True
            BtnLastpage.Enabled = True
        End If
        ' At ConstMaxP no further page can be reached, whatever the page holds.
        If Page = ConstMaxP Then
            BtnLast.Enabled = False
            BtnNext.Enabled = False
            BtnNextpage.Enabled = False
            BtnNext10.Enabled = False
            BtnLastpage.Enabled = False
        End If
        ' On a last page that has content, Next and Nextpage stay enabled, so the user can step
        ' one page past MaxPage. The jump controls (Last, Next10, Lastpage) are disabled.
        If Page = MaxPage Then
            BtnLast.Enabled = False
            BtnNext10.Enabled = False
            BtnLastpage.Enabled = False
        End If
        ' Delete uses the same test as forward navigation, so an empty last page cannot be
        ' deleted.
        If FilePath(0, Page) & FilePath(1, Page) & FilePath(2, Page) = "" _
        And RTxtBoxR1.Text & RTxtBoxR2.Text & RTxtBoxR3.Text = "" _
        And RTxtPhotoTitle1.Text & RTxtPhotoTitle2.Text & RTxtPhotoTitle3.Text = "" _
        And MaxPage = Page Then
            BtnPageDel.Enabled = False
        Else
            BtnPageDel.Enabled = True
        End If
        Screen.Visible = False
        ' Maximum is set before Value because a TrackBar rejects a Value outside its current
        ' range. Setting Value first after moving to a page beyond the old maximum would throw.
        TrackBar.Maximum = MaxPage
        TrackBar.Value = Page
        ' Above ten pages a tick is drawn every second page.
        If MaxPage > 10 Then
            TrackBar.TickFrequency = 2
        Else
            TrackBar.TickFrequency = 1
        End If
        AutoScroll = True
    End Sub
#End Region
#Region "テキスト行設定１"
    ''' <summary>
    ''' Places the ruled rows of all three slots for layout 0. Each block spans 148 pixels (109 to
    ''' 257, 321 to 469, 533 to 681). The start moves down 4 pixels for each row below 8, and the
    ''' step spreads the rest over TextLine minus 1 gaps. For 5 rows, x = 121 and w = 135 / 4 =
    ''' 33.75, which is stored in a Short as 34, giving rows at 121, 155, 189, 223 and 257. For 8
    ''' rows, w is 21 and the last row lands at 256.
    ''' </summary>
    Private Sub TextLayout1()
        Dim i, x, w As Short
        Dim tmp As Short
        '1段目
        i = 0
        tmp = TextLine(0, Page) - 1
        x = 109 + (8 - TextLine(0, Page)) * 4
        w = (147 - (8 - TextLine(0, Page)) * 4) / tmp
        ' The loop count follows from x and w, and i indexes Line1 and RTxtLabel1, so the number
        ' of rows shown comes from the loop rather than directly from TextLine.
        For j = x To 257 Step w
            Line1(i).Top = j
            Line1(i).Visible = True
            RTxtLabel1(i).Visible = True
            ' Each label's bottom sits on its line, overlapping it by 1 pixel, or by 2 when the
            ' row's font is over 13.
            If TextTmpF(i, 0, Page) > 13 Then
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 2
            Else
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 1
            End If
            i = i + 1
        Next
        '2段目
        i = 0
        tmp = TextLine(1, Page) - 1
        x = 321 + (8 - TextLine(1, Page)) * 4
        w = (147 - (8 - TextLine(1, Page)) * 4) / tmp
        For j = x To 469 Step w
            Line2(i).Top = j
            Line2(i).Visible = True
            RTxtLabel2(i).Visible = True
            If TextTmpF(i, 1, Page) > 13 Then
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 2
            Else
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 1
            End If

            i = i + 1
        Next
        '3段目
        i = 0
        tmp = TextLine(2, Page) - 1
        x = 533 + (8 - TextLine(2, Page)) * 4
        w = (147 - (8 - TextLine(2, Page)) * 4) / tmp
        For j = x To 681 Step w
            Line3(i).Top = j
            Line3(i).Visible = True
            RTxtLabel3(i).Visible = True
            If TextTmpF(i, 2, Page) > 13 Then
                RTxtLabel3(i).Top = j - RTxtLabel3(i).Height + 2
            Else
                RTxtLabel3(i).Top = j - RTxtLabel3(i).Height + 1
            End If
            i = i + 1
        Next
    End Sub
#End Region
#Region "テキスト行設定２"
    ''' <summary>
    ''' Layout 1 has two text blocks, 147 to 295 and 459 to 607. They use the same 148-pixel span
    ''' and step rule as TextLayout1, so equal TextLine values give the same row spacing.
    ''' </summary>
    Private Sub TextLayout2()
        Dim i, x, w As Short
        Dim tmp As Short
        i = 0
        tmp = TextLine(0, Page) - 1
        x = 147 + (8 - TextLine(0, Page)) * 4
        w = (147 - (8 - TextLine(0, Page)) * 4) / tmp
        For j = x To 295 Step w
            Line1(i).Top = j
            Line1(i).Visible = True
            If TextTmpF(i, 0, Page) > 13 Then
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 2
            Else
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 1
            End If
            RTxtLabel1(i).Visible = True
            i = i + 1
        Next

        i = 0
        tmp = TextLine(1, Page) - 1
        x = 459 + (8 - TextLine(1, Page)) * 4
        w = (147 - (8 - TextLine(1, Page)) * 4) / tmp
        For j = x To 607 Step w
            Line2(i).Top = j
            Line2(i).Visible = True
            If TextTmpF(i, 1, Page) > 13 Then
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 2
            Else
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 1
            End If
            RTxtLabel2(i).Visible = True
            i = i + 1
        Next
    End Sub
#End Region
#Region "テキスト行設定３"
    ''' <summary>
    ''' Same as TextLayout2, except that the first block starts 3 pixels lower (150 to 298).
    ''' </summary>
    Private Sub TextLayout3()
        Dim i, x, w As Short
        Dim tmp As Short
        i = 0
        tmp = TextLine(0, Page) - 1
        x = 150 + (8 - TextLine(0, Page)) * 4
        w = (147 - (8 - TextLine(0, Page)) * 4) / tmp
        For j = x To 298 Step w
            Line1(i).Top = j
            Line1(i).Visible = True
            If TextTmpF(i, 0, Page) > 13 Then
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 2
            Else
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 1
            End If
            RTxtLabel1(i).Visible = True
            i = i + 1
        Next

        i = 0
        tmp = TextLine(1, Page) - 1
        x = 459 + (8 - TextLine(1, Page)) * 4
        w = (147 - (8 - TextLine(1, Page)) * 4) / tmp
        For j = x To 607 Step w
            Line2(i).Top = j
            Line2(i).Visible = True
            If TextTmpF(i, 1, Page) > 13 Then
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 2
            Else
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 1
            End If
            RTxtLabel2(i).Visible = True
            i = i + 1
        Next
    End Sub
#End Region
#Region "テキスト行設定４"
    ''' <summary>
    ''' Same as TextLayout2, except that the second block moves down to 482 to 630.
    ''' </summary>
    Private Sub TextLayout4()
        Dim i, x, w As Short
        Dim tmp As Short
        i = 0
        tmp = TextLine(0, Page) - 1
        x = 147 + (8 - TextLine(0, Page)) * 4
        w = (147 - (8 - TextLine(0, Page)) * 4) / tmp
        For j = x To 295 Step w
            Line1(i).Top = j
            Line1(i).Visible = True
            If TextTmpF(i, 0, Page) > 13 Then
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 2
            Else
                RTxtLabel1(i).Top = j - RTxtLabel1(i).Height + 1
            End If
            RTxtLabel1(i).Visible = True
            i = i + 1
        Next

        i = 0
        tmp = TextLine(1, Page) - 1
        x = 482 + (8 - TextLine(1, Page)) * 4
        w = (147 - (8 - TextLine(1, Page)) * 4) / tmp
        For j = x To 630 Step w
            Line2(i).Top = j
            Line2(i).Visible = True
            If TextTmpF(i, 1, Page) > 13 Then
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 2
            Else
                RTxtLabel2(i).Top = j - RTxtLabel2(i).Height + 1
            End If
            RTxtLabel2(i).Visible = True
            i = i + 1
        Next
    End Sub
#End Region
#Region " 写真１追加"
    ''' <summary>
    ''' Btn_No carries the slot index (0 to 2) into PhotoOpen, so it must be set before the call.
    ''' Each button shares its handler with the matching menu item.
    ''' </summary>
    Private Sub BtnImage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImage1.Click, イメージ１へToolStripMenuItem.Click
        Btn_No = 0
        PhotoOpen()
    End Sub
#End Region
#Region " 写真２追加"
    Private Sub BtnImage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImage2.Click, イメージ２へToolStripMenuItem.Click
        Btn_No = 1
        PhotoOpen()
    End Sub
#End Region
#Region " 写真３追加"
    Private Sub BtnImage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImage3.Click, イメージ３へToolStripMenuItem.Click
        Btn_No = 2
        PhotoOpen()
    End Sub
#End Region
#Region "リストデータをドロップ"
    ''' <summary>
    ''' For each selected file, opens it as a bitmap, skips files that fail to load, and adds a
    ''' three-column row (full path, file name, date text) to DragList. A FrmAccess window shows
    ''' progress while this runs.
    ''' </summary>
    Private Sub ListDrop()
        Dragpath = ""
        Dim tmpPath As String
        Dim bImg As Bitmap
        Dim nFmt As String
        Dim i As Short
        Dim prpItem As System.Drawing.Imaging.PropertyItem
        Dim wkary As String()
        Dim imageDate As String
        Dim imageDateTime As DateTime
        Dim f2 As New FrmAccess
        tmpPath = ""
        f2.Show()
        f2.Text = "写真データ確認中"
        For i = 0 To LstFile.SelectedItems.Count - 1
            System.Windows.Forms.Application.DoEvents()
            ' The percentage is taken before the item is handled, so with 3 items the bar shows 0,
            ' 33 and 66, and the window closes before it reaches 100.
            f2.P_Bar.Value = Int(i / LstFile.SelectedItems.Count * 100)
            f2.Refresh()
            ' The folder in TxtFilePath and the item text are joined with "/".
            tmpPath = TxtFilePath.Text & "/" & LstFile.SelectedItems(i).Text
            Try
                bImg = New Bitmap(tmpPath)
            Catch ex As Exception
                ' A file that is no image is left out of the drop.
                Continue For
            End Try
            ' Files without a usable shooting date keep "99" followed by the file name as their
            ' third column.
            nFmt = "99" & IO.Path.GetFileName(tmpPath)

            For Each prpItem In bImg.PropertyItems

                ' Only ASCII-typed (type 2) items with this id are read. If several match, the
                ' last one decides nFmt.
                If prpItem.Id = 36867 And prpItem.Type = 2 Then
                    'id=36867(撮影日付)取得

                    'prpItem.value は byte型の配列なんでASCII変換で文字列に変換する
                    imageDate = System.Text.Encoding.ASCII.GetString(prpItem.Value)

                    ' The EXIF string ends with a NUL byte, which the parse would reject.
                    imageDate = imageDate.Trim(vbNullChar)

                    ' A year of 0000 marks an unset date, and the default text is kept; so does a
                    ' value not in this exact pattern, such as a blank date. The invariant culture
                    ' reads ":" as a colon whatever the current culture's time separator.
                    If Strings.Left(imageDate, 4) = "0000" Then
                    ElseIf DateTime.TryParseExact(imageDate, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, imageDateTime) Then
                        ' The date part comes from converting the Date to a string, so it follows
                        ' the current culture's short date format. The time is always zero-padded
                        ' HH:mm:ss.
                        nFmt = imageDateTime.Date & " " & imageDateTime.Hour.ToString("00") & ":" & _
                               imageDateTime.Minute.ToString("00") & ":" & imageDateTime.Second.ToString("00")

                    End If

                End If
            Next

            ' Disposing the bitmap here releases the image file before the next one is opened.
            bImg.Dispose()

            ' The row's columns are, in order, the full path, the bare file name and the date or
            ' fallback text.
            wkary = New String() {tmpPath, IO.Path.GetFileName(tmpPath), nFmt}
            DragList.Items.Add(New ListViewItem(wkary))
        Next

        ' The progress window is closed only after every selected item has been handled.
        f2.Close()
    End Sub
#End Region
End Class
