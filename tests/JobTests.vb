''' <summary>
''' Tests that drive the main window as a user would: listing a folder, putting photos into slots by
''' button, menu and drop, turning them, moving between pages, and the sketch inset. Put sets the
''' folder in TxtFilePath, then adds, focuses and selects the file's list item before pressing. Drop
''' wraps one file in a file-drop event for a control. The image sizes the tests assert are the
''' drawn images, and they show how each photo is scaled for its slot.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Every test here makes its photos under this one folder.
    ''' </summary>
    Private Shared ReadOnly Photos As String = Path.Combine(ConfigHome, "jobs")

    Private Shared Function Drop(ByVal file As String) As DragEventArgs
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    ''' <summary>Selects the file in the folder list, as a click on it does, and presses button.</summary>
    Private Shared Sub Put(ByVal main As FrmMain, ByVal file As String, ByVal button As Action)
        ' The item carries only the file name; the folder is set in TxtFilePath first.
        main.TxtFilePath.Text = Path.GetDirectoryName(file)
        Dim item = main.LstFile.Items.Add(Path.GetFileName(file))
        item.Focused = True
        item.Selected = True
        button()
    End Sub

    <Fact>
    Public Sub FolderListsItsPicturesInEachViewAndEscStopsTheListing()
        Dim dir = Path.Combine(Photos, "many")
        For i As Integer = 1 To 30
            MakePhoto(Path.Combine(dir, i & ".jpg"), 320, 240, Color.Green)
        Next
        ' Thirty pictures and one text file: only the 30 pictures are listed.
        File.WriteAllText(Path.Combine(dir, "note.txt"), "")
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TxtFilePath.Text = dir
                main.RdoImageS.PerformClick()
                Assert.Equal({30, 30}, {main.LstFile.Items.Count, main.ImgView.Images.Count})
                ' In the small view each 320x240 picture gets a 37x28 thumbnail.
                Assert.Equal(New Size(37, 28), main.ImgView.ImageSize)
                ' Another view lists anew with nothing selected, so no button or menu item puts a
                ' photo until one is chosen.
                main.LstFile.Items(0).Selected = True
                main.RdoImageN.PerformClick()
                Assert.False(main.BtnImage1.Enabled Or main.CtxFilelist.Items(0).Enabled)
                ' The normal view lists 30 names in List view with no thumbnails.
                Assert.Equal({30, 0}, {main.LstFile.Items.Count, main.ImgView.Images.Count})
                Assert.Equal(View.List, main.LstFile.View)
                main.RdoImageL.PerformClick()
                ' Esc is pressed as soon as the folder dialog's OK has started the listing. Mono's
                ' SendKeys needs a window manager, so the key goes in as KeyPreview hands it on;
                ' Mono hands on keys only while a control has the focus.
                Dim esc As New Timer With {.Interval = 1}, focused As Boolean
                AddHandler esc.Tick, Sub()
                                         esc.Stop()
                                         focused = main.ContainsFocus
                                         Raise(main, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Escape)))
                                     End Sub
                AnswerCommonDialog(Sub(f)
                                       AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                       esc.Start()
                                   End Sub)
                main.BtnFolder.PerformClick()
                ' The large view uses 200x150 thumbnails. The listing stopped between the first
                ' and last of the 30 pictures, and the group box is enabled again afterwards.
                Assert.Equal(New Size(200, 150), main.ImgView.ImageSize)
                Assert.True(focused)
                Assert.InRange(main.LstFile.Items.Count, 1, 29)
                Assert.True(main.GroupBox1.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub PhotosGoIntoSlotsByButtonMenuAndDropAndAFilledSlotAsksFirst()
        Dim a = MakePhoto(Path.Combine(Photos, "a.jpg"), 400, 300, Color.Red)
        Dim b = MakePhoto(Path.Combine(Photos, "b.jpg"), 300, 400, Color.Blue)
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' a.jpg goes in by button and b.jpg by the list's context menu.
                Put(main, a, AddressOf main.BtnImage1.PerformClick)
                Put(main, b, AddressOf main.イメージ２へToolStripMenuItem.PerformClick)
                Assert.Equal({a, b}, {FilePath(0, 1), FilePath(1, 1)})
                ' The portrait 300x400 photo is drawn at 156x208, a scale of 0.52.
                Assert.Equal(New Size(156, 208), main.PctPhoto2.BackgroundImage.Size)
                Assert.EndsWith("  *", main.Text)
                AnswerMsgBox(DialogResult.No)
                ' A drop on the filled slot 1 asks first: No keeps a, and Yes puts b in.
                Raise(main.PctPhoto1, "OnDragDrop", Drop(b))
                Assert.Equal(a, FilePath(0, 1))
                AnswerMsgBox(DialogResult.Yes)
                Raise(main.PctPhoto1, "OnDragDrop", Drop(b))
                Assert.Equal(b, FilePath(0, 1))
                ' Empty slot 3 takes the drop without asking, and 400x300 is drawn at 276x207, a
                ' scale of 0.69.
                Raise(main.PctPhoto3, "OnDragDrop", Drop(a))
                Assert.Equal(a, FilePath(2, 1))
                Assert.Equal(New Size(276, 207), main.PctPhoto3.BackgroundImage.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub TurnGoesThroughFourQuarterTurns()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                Put(main, MakePhoto(Path.Combine(Photos, "wide.jpg"), 400, 200, Color.Red), AddressOf main.BtnImage2.PerformClick)
                ' Each press adds a quarter turn, going 1, 2, 3 and back to 0. The 400x200 photo
                ' is drawn at 138x276 on odd turns and 276x138 on even ones, with its long side at
                ' 276 either way.
                For Each t In {(1S, 138, 276), (2S, 276, 138), (3S, 138, 276), (0S, 276, 138)}
                    main.BtnTurn2.PerformClick()
                    Assert.Equal(t.Item1, PhotoTurn(1, 1))
                    Assert.Equal(New Size(t.Item2, t.Item3), main.PctPhoto2.BackgroundImage.Size)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub PageButtonsToolbarAndTrackBarMoveBetweenPages()
        Dim p = MakePhoto(Path.Combine(Photos, "p.jpg"), 40, 30, Color.Red)
        Dim main As FrmMain = StartMain()
        Run(Sub()
                Put(main, p, AddressOf main.BtnImage1.PerformClick)
                main.BtnNext.PerformClick()
                Put(main, p, AddressOf main.BtnImage1.PerformClick)
                ' Pages 1 and 2 each hold a photo, and the page button reaches page 3, where
                ' BtnNext is off.
                main.BtnNextpage.PerformClick()
                Assert.Equal("Page 3/ 3", main.LblPage.Text)
                Assert.False(main.BtnNext.Enabled)
                ' Each press starts from the page before it: Back 3 to 2, Top 1, Last 3, BackPage
                ' 2, Toppage 1. Next10 from 1 stops at 3, and Back10 from 3 stops at 1.
                Dim moves As (Action, Short)() = {(AddressOf main.BtnBack.PerformClick, 2S), (AddressOf main.BtnTop.PerformClick, 1S),
                    (AddressOf main.BtnLast.PerformClick, 3S), (AddressOf main.BtnBackPage.PerformClick, 2S), (AddressOf main.BtnToppage.PerformClick, 1S),
                    (AddressOf main.BtnNext10.PerformClick, 3S), (AddressOf main.BtnBack10.PerformClick, 1S), (AddressOf main.BtnLastpage.PerformClick, 3S)}
                For Each m In moves
                    m.Item1()
                    Assert.Equal(m.Item2, Page)
                Next
                main.TrackBar.Value = 2
                ' The trackbar value takes effect on mouse up, which draws page 2 with its photo.
                Raise(main.TrackBar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                Assert.Equal("Page 2/ 3", main.LblPage.Text)
                Assert.Equal("p.jpg", main.lblPhotoName1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NoPageIsAddedPastTheHundredth()
        Dim p = MakePhoto(Path.Combine(Photos, "p.jpg"), 40, 30, Color.Red)
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' From page 99, a photo and BtnNext reach page 100, where all three forward
                ' buttons are off.
                MaxPage = 99
                main.BtnLast.PerformClick()
                Put(main, p, AddressOf main.BtnImage1.PerformClick)
                main.BtnNext.PerformClick()
                Put(main, p, AddressOf main.BtnImage1.PerformClick)
                Assert.Equal({100S, 100S}, {Page, MaxPage})
                Assert.False(main.BtnNext.Enabled Or main.BtnNextpage.Enabled Or main.BtnNext10.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SketchIsDroppedTurnedAndSwitchedFromTheCaptionMenu()
        Dim sketch = MakePhoto(Path.Combine(Photos, "sketch.png"), 200, 100, Color.Blue)
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' A click on slot 1's caption frame opens its editor, whose menu holds 豆図.
                ClickPage(main, 450, 150)
                Assert.True(main.RTxtBoxR1.Visible)
                main.MenuMameYes.PerformClick()
                Assert.True(main.PctMame1.Visible)
                Raise(main.PctMame1, "OnDragDrop", Drop(sketch))
                Assert.Equal(sketch, MamePath(0, 1))
                ' The 200x100 sketch is drawn 52 wide on quarter turns and 105 wide otherwise,
                ' while MameTurn goes 1, 2, 3, 0.
                For Each t In {(main.MenuM90R, 1S, 52), (main.MenuM180, 2S, 105), (main.MenuM90L, 3S, 52), (main.MenuM0, 0S, 105)}
                    t.Item1.PerformClick()
                    Assert.Equal(t.Item2, MameTurn(0, 1))
                    Assert.Equal(t.Item3, main.PctMame1.Image.Width)
                Next
                ' Choosing no sketch sets Mamezu to 0 and hides the inset.
                main.MenuMameNo.PerformClick()
                Assert.Equal(0S, Mamezu(0, 1))
                Assert.False(main.PctMame1.Visible)
                ' A sketch gone from its folder is reported when the page is redrawn as the editor
                ' closes, and the inset is emptied.
                File.Delete(sketch)
                AnswerMsgBox(DialogResult.OK)
                ' Moving the focus to the tab control closes the editor here.
                main.TabCon.Focus()
                Assert.Equal("", MamePath(0, 1))
                Assert.Null(main.PctMame1.Image)
            End Sub)
    End Sub

    <Fact>
    Public Sub SideButtonSwapsPhotoAndTextSides()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' Swapping sides on slot 3 sets PT_Change and moves the photo from left 84 to left
                ' 360, and the second press moves it back.
                main.btnPTChange3.PerformClick()
                Assert.True(PT_Change(2, 1))
                ' The photo goes right and slot 3's caption rows go left.
                Assert.Equal(360, main.PctPhoto3.Left)
                ' A visible label at left 87, lower than y 476, shows slot 3's caption rows on the
                ' left.
                Assert.Contains(main.Controls.OfType(Of Label)(), Function(l) l.Visible AndAlso l.Left = 87 AndAlso l.Top > 476)
                main.btnPTChange3.PerformClick()
                Assert.False(PT_Change(2, 1))
                Assert.Equal(84, main.PctPhoto3.Left)
            End Sub)
    End Sub

End Class
