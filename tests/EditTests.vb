''' <summary>Slots and pages erased, deleted and inserted; the cover and ledger; the window width,
''' the status bar help and closing the window.</summary>
Public Class EditTests

    ''' <summary>
    ''' Binding flags for non-public instance members, used to reach each dialog's BtnOK and the
    ''' protected event raisers of controls.
    ''' </summary>
    Private Shared ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Photos a, b, c on page 1 and d, e, f on page 2 (made with BtnNext), shown on page
    ''' 1; slot 1 of page 1 has a title and a sketch.</summary>
    Private Shared Function TwoPages() As FrmMain
        Dim main As FrmMain = StartMain()
        Run(Sub()
                For p As Short = 1 To 2
                    For s As Short = 0 To 2
                        ' The name index is p * 3 + s - 3, so page 1 slot 0 takes "a" (index 0)
                        ' and page 2 slot 2 takes "f" (index 5); the paths go straight into
                        ' FilePath for page p.
                        FilePath(s, p) = MakePhoto(Path.Combine(EnvPath, "photos", "abcdef"(p * 3 + s - 3) & ".jpg"), 64, 48, Color.Red)
                    Next
                    ' BtnNext from page 1 opens page 2, and BtnBack after page 2 leaves the window
                    ' on page 1, where the tests start.
                    If p = 1 Then main.BtnNext.PerformClick() Else main.BtnBack.PerformClick()
                Next
                ' PhotoTitle holds RTF, so the title text goes through a RichTextBox to get its
                ' Rtf string.
                Using r As New RichTextBox With {.Text = "title a"}
                    PhotoTitle(0, 1) = r.Rtf
                End Using
                ' The sketch path and Mamezu are set as a pair, and the sketch clear later expects
                ' both back to "" and 0.
                MamePath(0, 1) = MakePhoto(Path.Combine(EnvPath, "photos", "sketch.jpg"), 32, 32, Color.Blue)
                Mamezu(0, 1) = 1
            End Sub)
        Return main
    End Function

    Private Shared Function Names(ByVal p As Short) As String()
        ' Concatenating with "" turns an unset Nothing path into "", so an empty slot compares as
        ' "".
        Return {0, 1, 2}.Select(Function(s) Path.GetFileName(FilePath(s, p) & "")).ToArray()
    End Function

    ''' <summary>Presses a slot's or the page's erase button and answers its dialog with one
    ''' choice, confirmed with Yes where the dialog asks.</summary>
    Private Shared Sub Choose(Of T As Form)(ByVal button As Button, ByVal choice As Func(Of T, RadioButton), Optional ByVal asks As Boolean = True)
        ' T is known only as a Form, so BtnOK is fetched by reflection as a non-public instance
        ' property; the answer is set up before the press that shows the dialog.
        Answer(Of T)(Sub(f)
                         choice(f).Checked = True
                         DirectCast(f.GetType().GetProperty("BtnOK", Flags).GetValue(f), Button).PerformClick()
                     End Sub)
        ' The confirmation is queued before the press as well; the insert choices pass
        ' asks:=False.
        If asks Then AnswerMsgBox(DialogResult.Yes)
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub SlotDialogDeletesInsertsAndClearsSketchTextAndImage()
        Dim main As FrmMain = TwoPages()
        Run(Sub()
                ' Deleting slot 2 pulls slot 1 of page 2 up into slot 3 of page 1.
                Choose(Of FrmImgDel)(main.BtnDel2, Function(f) f.RdbDel)
                Assert.Equal({"a.jpg", "c.jpg", "d.jpg"}, Names(1))
                Assert.Equal({"e.jpg", "f.jpg", ""}, Names(2))
                Assert.Equal("c.jpg", main.lblPhotoName2.Text)
                Assert.EndsWith("  *", main.Text)
                ' The last slot holds a sketch alone, which the insert pushes onto a new page.
                MamePath(2, 2) = MamePath(0, 1)
                Choose(Of FrmImgDel)(main.BtnDel1, Function(f) f.RdbIns, asks:=False)
                Assert.Equal({"", "a.jpg", "c.jpg"}, Names(1))
                Assert.Equal({"d.jpg", "e.jpg", "f.jpg"}, Names(2))
                ' Page 1 held a, c, d. Inserting at slot 1 gives "", a, c, and d moves on to page
                ' 2, so page 2 holds d, e, f. The sketch alone in page 2's last slot then needs a
                ' third page, and a's sketch flag moves with it into slot 2.
                Assert.Equal("Page 1/ 3", main.LblPage.Text)
                Assert.Equal(1S, Mamezu(1, 1))
                ' The three clear choices act on slot 2, which now holds a. Sketch clear resets
                ' the path and the flag, text clear keeps the photo, and image clear leaves c.jpg
                ' in slot 3.
                Choose(Of FrmImgDel)(main.BtnDel2, Function(f) f.RdbMameClear)
                Assert.Equal({"", 0S}, {MamePath(1, 1), Mamezu(1, 1)})
                Choose(Of FrmImgDel)(main.BtnDel2, Function(f) f.RdbTextClear)
                Assert.Equal("", PhotoTitle(1, 1))
                Assert.Equal("a.jpg", Names(1)(1))
                Choose(Of FrmImgDel)(main.BtnDel2, Function(f) f.RdbImgClear)
                Assert.Equal({"", "", "c.jpg"}, Names(1))
                ' No answers the question that Close raises for the changed album.
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub PageDialogInsertsDeletesAndClearsAPage()
        Dim main As FrmMain = TwoPages()
        Run(Sub()
                ' The page insert asks nothing and moves a, b, c to page 2. Deleting the new empty
                ' page brings the count from 3 back to 2. Clearing page 1 empties it without
                ' moving d, e, f.
                Choose(Of FrmPageDel)(main.BtnPageDel, Function(f) f.RdbIns, asks:=False)
                Assert.Equal({"", "", ""}, Names(1))
                Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, Names(2))
                Assert.Equal("Page 1/ 3", main.LblPage.Text)
                Choose(Of FrmPageDel)(main.BtnPageDel, Function(f) f.RdbDel)
                Assert.Equal({"a.jpg", "b.jpg", "c.jpg"}, Names(1))
                Assert.Equal("Page 1/ 2", main.LblPage.Text)
                Choose(Of FrmPageDel)(main.BtnPageDel, Function(f) f.RdbCrear)
                Assert.Equal({"", "", ""}, Names(1))
                Assert.Equal({"d.jpg", "e.jpg", "f.jpg"}, Names(2))
                Assert.EndsWith("  *", main.Text)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub CoverAndLedgerMarkTheAlbumAndFillTheCoverLabels()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TabCon.SelectedTab = main.TabPage2
                main.TxtNoYear.Focus()
                ' Typing in a cover field alone marks the album changed.
                main.TxtNoYear.Text = "20"
                Assert.EndsWith("  *", main.Text)
                ' Enter, character 13, is raised through the protected OnKeyPress and moves the
                ' focus on to TxtKou.
                GetType(Control).GetMethod("OnKeyPress", Flags).Invoke(main.TxtNoYear, {New KeyPressEventArgs(ChrW(13))})
                Assert.True(main.TxtKou.Focused)
                main.TabCon.SelectedTab = main.TabPage3
                main.txtKouNo.Text = "No.1"
                ' The cover labels take the ledger text when the tab control's protected OnClick
                ' is raised.
                GetType(Control).GetMethod("OnClick", Flags).Invoke(main.TabCon, {EventArgs.Empty})
                Assert.Equal("No.1", main.L_KouNo.Text)
                main.BtnReset.PerformClick()
                Assert.Equal("工事番号", main.txtKouNo.Text)
                ' Both "x" and "-3" are put back to "1".
                main.txtStartPage.Text = "x"
                Assert.Equal("1", main.txtStartPage.Text)
                main.txtStartPage.Text = "-3"
                Assert.Equal("1", main.txtStartPage.Text)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ScreenButtonNarrowsAndWidensAndHoverShowsHelp()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TolScreen.PerformClick()
                Assert.Equal(665, main.Width)
                main.TolScreen.PerformClick()
                Assert.Equal(1024, main.Width)
                For Each c As Control In {main.BtnNext, main.TrackBar, main.BtnLayout, main.BtnPageDel, main.btnDown1}
                    main.lblStatus.Text = ""
                    ' Each control's hover help starts with 【; the status text is cleared first so
                    ' an old text cannot pass.
                    GetType(Control).GetMethod("OnMouseEnter", Flags).Invoke(c, {EventArgs.Empty})
                    Assert.StartsWith("【", main.lblStatus.Text)
                Next
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAChangedAlbumAsksToSaveAndTheWindowComesBackInPlace()
        Dim main As FrmMain = StartMain()
        Dim album As String = Path.Combine(ConfigHome, "albums", "site.wpf")
        Directory.CreateDirectory(Path.GetDirectoryName(album))
        Run(Sub()
                main.Location = New Point(40, 30)
                main.Size = New Size(900, 700)
                main.TxtTitle.Text = "site"
                ' Cancel keeps the window open and undisposed.
                AnswerMsgBox(DialogResult.Cancel)
                main.Close()
                Assert.False(main.IsDisposed)
                D_SaveType = 1
                ' Yes takes the save path from the file dialog, and the close then completes.
                AnswerMsgBox(DialogResult.Yes)
                AnswerFileDialog(album)
                main.Close()
                Assert.True(main.IsDisposed)
            End Sub)
        Assert.Contains("site", File.ReadAllLines(album))
        ' keepFiles:=True starts a new window over the same files, and it opens at the bounds set
        ' before the close.
        main = StartMain(keepFiles:=True)
        Run(Sub()
                Assert.Equal(New Rectangle(40, 30, 900, 700), main.Bounds)
                main.Close()
            End Sub)
    End Sub

End Class
