''' <summary>
''' The page and text dialogs as the main window opens them: FrmLayout, FrmTextEdit, FrmAutoNum,
''' and FrmAccess with FrmPhotoADD for a bulk import.
''' </summary>
Public Class DialogTests

    ''' <summary>Drops files on a control as a file manager does.</summary>
    Private Sub Drop(ByVal target As Control, ByVal ParamArray files As String())
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>A control of the page that the main window keeps private (titles, caption rows).</summary>
    Private Function Field(ByVal main As FrmMain, ByVal name As String) As Object
        Return main.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main)
    End Function

    ''' <summary>Writes a JPEG taken at the given EXIF time ("yyyy:MM:dd HH:mm:ss"). libgdiplus
    ''' reads tag 36867 but cannot write it, so its APP1 segment is put in by hand.</summary>
    Private Function ExifPhoto(ByVal file As String, ByVal taken As String) As String
        Dim jpg As Byte() = IO.File.ReadAllBytes(MakePhoto(file, 400, 300, Color.Gray))
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        w.Write(Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar & "II*" & vbNullChar))
        ' IFD0 at 8 points to the EXIF IFD at 26, whose one entry is the 20-byte date at 44.
        w.Write(8I) : w.Write(1US) : w.Write(&H8769US) : w.Write(4US) : w.Write(1I) : w.Write(26I) : w.Write(0I)
        w.Write(1US) : w.Write(&H9003US) : w.Write(2US) : w.Write(20I) : w.Write(44I) : w.Write(0I)
        w.Write(Text.Encoding.ASCII.GetBytes(taken & vbNullChar))
        Dim app1 As Byte() = ms.ToArray()
        Dim head As Byte() = {&HFF, &HE1, (app1.Length + 2) \ 256, (app1.Length + 2) Mod 256}
        IO.File.WriteAllBytes(file, jpg.Take(2).Concat(head).Concat(app1).Concat(jpg.Skip(2)).ToArray())
        Return file
    End Function

    <Fact>
    Public Sub LayoutChangesAndAsksWhereSlot3Goes()
        Dim main As FrmMain = StartMain()
        Dim photo As String = MakePhoto(Path.Combine(ConfigHome, "layout", "c.jpg"), 400, 300, Color.Blue)
        Run(Sub()
                Answer(Of FrmLayout)(Sub(f) f.BtnCxl.PerformClick())
                main.BtnLayout.PerformClick()
                Assert.Equal(0S, PageLayout(1))
                Answer(Of FrmLayout)(Sub(f)
                                         f.RdbLayout1.Checked = True
                                         f.BtnOK.PerformClick()
                                     End Sub)
                main.BtnLayout.PerformClick()
                Assert.Equal(1S, PageLayout(1))
                Assert.False(main.Panel3.Visible)
                Answer(Of FrmLayout)(Sub(f)
                                         Assert.True(f.RdbLayout1.Checked)
                                         f.RdbLayout0.Checked = True
                                         f.BtnOK.PerformClick()
                                     End Sub)
                main.BtnLayout.PerformClick()
                Assert.Equal(0S, PageLayout(1))
                Assert.True(main.Panel3.Visible)
                ' Leaving layout 0 with slot 3 filled asks where it goes: Yes moves it to page 2.
                Drop(main.PctPhoto3, photo)
                Answer(Of FrmLayout)(Sub(f)
                                         f.RdbLayout2.Checked = True
                                         f.BtnOK.PerformClick()
                                     End Sub)
                AnswerMsgBox(DialogResult.Yes)
                main.BtnLayout.PerformClick()
                Assert.Contains("次ページのイメージ１へ挿入しますか", Messages.Last())
                Assert.Equal(2S, PageLayout(1))
                Assert.Equal("", FilePath(2, 1))
                Assert.Equal(photo, FilePath(0, 2))
                Assert.Equal(2S, MaxPage)
                ' Moving slot 3 on asks first when page 100 is two-slot and its second slot has a title.
                MaxPage = 100
                PageLayout(100) = 1
                Using r As New RichTextBox With {.Text = "last"}
                    PhotoTitle(1, 100) = r.Rtf
                End Using
                Answer(Of FrmLayout)(Sub(f)
                                         f.RdbLayout0.Checked = True
                                         f.BtnOK.PerformClick()
                                     End Sub)
                main.BtnLayout.PerformClick()
                Drop(main.PctPhoto3, photo)
                Answer(Of FrmLayout)(Sub(f)
                                         f.RdbLayout1.Checked = True
                                         f.BtnOK.PerformClick()
                                     End Sub)
                AnswerMsgBox(DialogResult.Yes)
                AnswerMsgBox(DialogResult.OK)
                main.BtnLayout.PerformClick()
                Assert.Contains("100ページ目最後のイメージにデータが存在する", Messages.Last())
                Assert.Equal(100S, MaxPage)
            End Sub)
    End Sub

    <Fact>
    Public Sub TextEditShowsTitleAndCaptionInRows()
        Dim main As FrmMain = StartMain()
        Dim caption As String = StrDup(30, "写") & vbLf & "二段目"
        Run(Sub()
                Answer(Of FrmTextEdit)(Sub(f) f.BtnCxl.PerformClick())
                main.BtnText2.PerformClick()
                Assert.Equal("", ChangeTag & "")
                Answer(Of FrmTextEdit)(Sub(f)
                                           f.RTxtPhotoTitle.Text = "基礎工事"
                                           f.RTxtWord.Text = caption
                                           ' The title is set in 16 point, as choosing 16 in the size box does.
                                           f.RTxtPhotoTitle.Focus()
                                           f.RTxtPhotoTitle.SelectAll()
                                           f.cmbSize.SelectedItem = "16"
                                           GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.cmbSize, {EventArgs.Empty})
                                           f.BtnOK.PerformClick()
                                       End Sub)
                main.BtnText2.PerformClick()
                Assert.Equal("変更", ChangeTag)
                Assert.Equal("基礎工事", Field(main, "RTxtPhotoTitle2").Text.TrimEnd())
                Assert.Equal(16S, TextTmpF(8, 1, 1))
                ' The 30 characters wrap at the caption's width, so they fill more than one row
                ' before the second paragraph starts its own.
                Dim shown As String() = DirectCast(Field(main, "RTxtLabel2"), RichTextBox()).Select(Function(r) r.Text.TrimEnd()).ToArray()
                Dim last As Integer = Array.IndexOf(shown, "二段目")
                Assert.True(last >= 2, String.Join("|", shown))
                Assert.Equal(StrDup(30, "写"), String.Concat(shown.Take(last)))
                Assert.Equal(caption, New RoundTripRichTextBox With {.Rtf = TextData(1, 1)}.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoNumberTitlesThePhotos()
        Dim main As FrmMain = StartMain()
        Dim photo As String = MakePhoto(Path.Combine(ConfigHome, "autonum", "a.jpg"), 400, 300, Color.Red)
        Run(Sub()
                Drop(main.PctPhoto1, photo)
                Drop(main.PctPhoto2, photo)
                Drop(main.PctPhoto3, photo)
                Answer(Of FrmAutoNum)(Sub(f)
                                          f.txtMae.Text = "写真-"
                                          Assert.Equal("写真-１", f.lblRei.Text)
                                          f.BtnOK.PerformClick()
                                      End Sub)
                main.Mnu_AutoNo.PerformClick()
                Assert.Equal({"写真-１", "写真-２", "写真-３"}, {"1", "2", "3"}.Select(Function(n) Field(main, "RTxtPhotoTitle" & n).Text.TrimEnd()))
                Assert.Equal(12S, TextTmpF(8, 2, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub BulkImportLandsInDateOrder()
        Dim main As FrmMain = StartMain()
        ' a to e are taken on the 9th down to the 5th, so their date order is the reverse of their
        ' name order.
        Dim files As String() = Enumerable.Range(0, 5).Select(Function(i) ExifPhoto(Path.Combine(ConfigHome, "bulk", ChrW(97 + i) & ".jpg"), "2021:05:0" & (9 - i) & " 10:00:00")).ToArray()
        ' f's camera left its date blank, as EXIF allows, so f sorts after the dated photos;
        ' g.jpg is no image and is left out.
        Dim blank As String = ExifPhoto(Path.Combine(ConfigHome, "bulk", "f.jpg"), "    :  :     :  :  ")
        Dim broken As String = Path.Combine(ConfigHome, "bulk", "g.jpg")
        IO.File.WriteAllText(broken, "no image")
        Run(Sub()
                Answer(Of FrmPhotoADD)(Sub(f)
                                           f.rbDate.Checked = True
                                           f.BtnOK.PerformClick()
                                       End Sub)
                Drop(main.PctPhoto1, files.Concat({blank, broken}).ToArray())
                Assert.Equal({files(4), files(3), files(2), files(1), files(0), blank}, {FilePath(0, 1), FilePath(1, 1), FilePath(2, 1), FilePath(0, 2), FilePath(1, 2), FilePath(2, 2)})
                Assert.True(main.Enabled)
                Assert.False(main.TopMost)
                ' g, f and c dragged together from the folder list (which sets Dragpath) go over
                ' page 2 in name order, g left out.
                main.TxtFilePath.Text = Path.GetDirectoryName(blank)
                For Each file As String In {broken, blank, files(2)}
                    main.LstFile.Items.Add(Path.GetFileName(file)).Selected = True
                Next
                Dragpath = blank
                Answer(Of FrmPhotoADD)(Sub(f)
                                           f.rbOver.Checked = True
                                           f.BtnOK.PerformClick()
                                       End Sub)
                Drop(main.PctPhoto1)
                Assert.Equal({files(2), blank}, {FilePath(0, 2), FilePath(1, 2)})
                Assert.True(main.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub BulkImportFillsEachPageByItsLayoutAndStopsOnlyPastTheLimit()
        Dim main As FrmMain = StartMain()
        Dim files As String() = Enumerable.Range(1, 5).Select(Function(i) MakePhoto(Path.Combine(ConfigHome, "limit", i & ".jpg"), 40, 30, Color.Red)).ToArray()
        Run(Sub()
                ' Overwriting fills the two slots of page 1's layout, then page 2 up to its third
                ' slot, and leaves page 3 as it was.
                MaxPage = 3
                PageLayout(1) = 1
                PageLayout(2) = 1
                PageLayout(3) = 1
                Answer(Of FrmPhotoADD)(Sub(f)
                                           f.rbOver.Checked = True
                                           f.BtnOK.PerformClick()
                                       End Sub)
                Drop(main.PctPhoto1, files)
                Assert.Equal({"", files(2), files(4)}, {FilePath(2, 1) & "", FilePath(0, 2), FilePath(2, 2)})
                Assert.Equal({2S, 3S, 0S, 1S}, {Page, MaxPage, PageLayout(2), PageLayout(3)})
                ' Inserted at page 99, three photos fill page 99 and reach page 100 with no message.
                MaxPage = 99
                main.BtnLast.PerformClick()
                ChangeTag = ""
                Answer(Of FrmPhotoADD)(Sub(f) f.BtnOK.PerformClick())
                Drop(main.PctPhoto1, files.Take(3).ToArray())
                Assert.Equal({99S, 100S}, {Page, MaxPage})
                Assert.Equal("変更", ChangeTag)
                Assert.EndsWith("  *", main.Text)
                ' A fourth photo would need page 101: what was imported is kept as a change.
                MaxPage = 99
                ChangeTag = ""
                Answer(Of FrmPhotoADD)(Sub(f) f.BtnOK.PerformClick())
                AnswerMsgBox(DialogResult.OK)
                Drop(main.PctPhoto1, files.Take(4).ToArray())
                Assert.Contains("最後までデータを取り込むことができませんでした", Messages.Last())
                Assert.Equal("変更", ChangeTag)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewPhotoInTurnedSlotAndSideSwapRedraw()
        Dim main As FrmMain = StartMain()
        Dim photo As String = MakePhoto(Path.Combine(ConfigHome, "slips", "w.jpg"), 400, 300, Color.Green)
        Run(Sub()
                ' A photo put from the list into a turned slot is shown unturned.
                Drop(main.PctPhoto1, photo)
                main.BtnTurn1.PerformClick()
                Assert.Equal(276, main.PctPhoto1.BackgroundImage.Height)
                main.TxtFilePath.Text = Path.GetDirectoryName(photo)
                Dim item As ListViewItem = main.LstFile.Items.Add(Path.GetFileName(photo))
                item.Selected = True
                item.Focused = True
                main.BtnImage1.PerformClick()
                Assert.Equal(276, main.PctPhoto1.BackgroundImage.Width)
                ' Swapping the sides of slot 3, which has five rows, leaves rows 6 to 8 hidden.
                TextLine(2, 1) = 5
                main.btnPTChange3.PerformClick()
                Assert.False(DirectCast(Field(main, "RTxtLabel3"), RichTextBox())(5).Visible)
            End Sub)
    End Sub

End Class
