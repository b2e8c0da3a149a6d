''' <summary>Titles and captions edited in place on the page.</summary>
Public Class TextTests

    ''' <summary>
    ''' Non-public instance members: the colour dialog form's private owner field, FrmMain's private
    ''' RTxtLabel1 array and Control's protected WndProc are reached through these flags.
    ''' </summary>
    Private Shared ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>A key typed into the focused control: its KeyDown, then its KeyPress.</summary>
    Private Shared Sub Press(ByVal c As Control, ByVal key As Keys)
        ' Only the events are raised, so the box's own key handling does not run (KeyIn does
        ' that). ChrW(key) turns the key code into its character, so Keys.Escape (27) gives
        ' ChrW(27) and Keys.Enter (13) a carriage return.
        Raise(c, "OnKeyDown", New KeyEventArgs(key))
        Raise(c, "OnKeyPress", New KeyPressEventArgs(ChrW(key)))
    End Sub

    ''' <summary>The plain text of an RTF value.</summary>
    Private Shared Function Plain(ByVal rtf As String) As String
        Using b As New RichTextBox
            ' A Nothing value is read as an empty string, so an unset slot gives "" instead of
            ' reaching the Rtf setter.
            b.Rtf = If(rtf, "")
            ' Trailing line feeds are dropped so that the result compares equal to the text that
            ' was typed.
            Return b.Text.TrimEnd(vbLf(0))
        End Using
    End Function

    ''' <summary>
    ''' Escape closes the caption box, and the stored rows must hold the text cut at 16 characters.
    ''' The 40-character sentence gives 16, 16 and 8 characters, and the fourth row stays empty.
    ''' </summary>
    <Fact>
    Public Sub CaptionTypedOnThePageIsSplitIntoRowsAtTheBoxWidth()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 130)
                Assert.True(main.RTxtBoxR1.Visible)
                main.RTxtBoxR1.SelectedText = "工事写真の説明文です。日本語の長いキャプションを入力します。三行目まで続きます。"
                Press(main.RTxtBoxR1, Keys.Escape)
                Assert.False(main.RTxtBoxR1.Visible)
                Assert.Equal({"工事写真の説明文です。日本語の長", "いキャプションを入力します。三行", "目まで続きます。", ""},
                             Enumerable.Range(0, 4).Select(Function(k) Plain(TextTmp(k, 0, 1))))
                ' Once a caption is stored, the window caption must carry the trailing "  *".
                Assert.Equal("galdatia - （無題）  *", main.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Unlike a caption, the title is stored whole when Enter closes it, with no split into rows.
    ''' </summary>
    <Fact>
    Public Sub TitleClosesOnEnterAndKeepsItsText()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 60)
                Assert.True(main.RTxtPhotoTitleR1.Visible)
                main.RTxtPhotoTitleR1.SelectedText = "写真番号１　基礎配筋状況"
                Press(main.RTxtPhotoTitleR1, Keys.Enter)
                Assert.False(main.RTxtPhotoTitleR1.Visible)
                Assert.Equal("写真番号１　基礎配筋状況", Plain(PhotoTitle(0, 1)))
            End Sub)
    End Sub

    <Fact>
    Public Sub NewAlbumAfterACaptionWasTypedStartsEmpty()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' Leaving the editor stores "capy", so the new-file command then meets an edited
                ' album.
                TypeOnPage(main, 130, main.RTxtBoxR1, "capy")
                ' The answer is queued before the click that opens the message box; Run fails if
                ' no message box opens.
                AnswerMsgBox(DialogResult.No)
                main.Mnu_NewFile.PerformClick()
                Assert.Equal("galdatia - （無題）", main.Text)
                Assert.Equal("", Plain(TextData(0, 1)))
            End Sub)
    End Sub

    ''' <summary>
    ''' Style index 2 must give bold. Each combo is focused before its value is set, as a user's
    ''' pick would focus it.
    ''' </summary>
    <Fact>
    Public Sub ToolbarStyleSizeAndColourChangeTheSelectedText()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 130)
                main.RTxtBoxR1.SelectedText = "基礎工事 abc"
                main.RTxtBoxR1.SelectAll()
                main.cmbStyle.ComboBox.Focus()
                main.cmbStyle.SelectedIndex = 2
                main.cmbSize.ComboBox.Focus()
                main.cmbSize.SelectedItem = "16"
                ' The colour dialog opens as a modal form. Its ColorDialog is read from the form's
                ' private owner field, set to red, and OK is pressed.
                AnswerCommonDialog(Sub(f)
                                       Dim dialog = DirectCast(f.GetType().GetField("owner", Flags).GetValue(f), ColorDialog)
                                       dialog.Color = Color.Red
                                       AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                   End Sub)
                main.ColorBox.PerformClick()
                Assert.True(main.RTxtBoxR1.Visible)
                ' One character inside the text is selected, so the checks read the formatting
                ' that was applied, not the caret's.
                main.RTxtBoxR1.Select(1, 1)
                Assert.Equal(Color.Red.ToArgb(), main.RTxtBoxR1.SelectionColor.ToArgb())
                Assert.True(main.RTxtBoxR1.SelectionFont.Bold)
                Assert.Equal(16.0F, main.RTxtBoxR1.SelectionFont.Size)
                main.TabCon.Focus()
                ' Leaving the box stores it, and the stored size for row 0 of slot 1 must be 16.
                Assert.Equal(16S, TextTmpF(0, 0, 1))
            End Sub)
    End Sub

    ''' <summary>Face, size and style of each character of an RTF value, as the page's boxes read it.</summary>
    Private Shared Function Formats(ByVal rtf As String) As String()
        ' Each character is selected in turn, so a value of n characters yields n entries.
        Using b As New RoundTripRichTextBox
            b.Rtf = rtf
            Return Enumerable.Range(0, b.TextLength).Select(Function(i)
                                                               b.Select(i, 1)
                                                               Return b.SelectionFont.Name & " " & b.SelectionFont.Size & " " & b.SelectionFont.Style.ToString()
                                                           End Function).ToArray()
        End Using
    End Function

    ''' <summary>A face other than the one the page's boxes start in.</summary>
    Private Shared Function OtherFace(ByVal main As FrmMain) As String
        ' First throws if the list holds no face other than the box's own.
        Return main.cmbFont.Items.Cast(Of String)().First(Function(f) f <> main.RTxtBoxR1.Font.Name)
    End Function

    ''' <summary>
    ''' In "Bold Title Two", Select(11, 3) is "Two" and Select(5, 5) is "Title". The expected
    ''' formats are 5 plain characters ("Bold "), 5 in the other face at 18 Bold, Italic, 1 plain
    ''' space, then 3 in the title face at 16.
    ''' </summary>
    <Fact>
    Public Sub FaceSizeAndStyleGoToTheSelectedWordOnly()
        Dim main As FrmMain = StartMain()
        Dim face As String = OtherFace(main)
        Dim title As String = main.RTxtPhotoTitleR1.Font.Name
        Dim plain As String = title & " 12 Regular"
        Run(Sub()
                ClickPage(main, 420, 60)
                Dim box As RichTextBox = main.RTxtPhotoTitleR1
                box.SelectedText = "Bold Title Two"
                box.Select(11, 3)
                main.cmbSize.ComboBox.Focus()
                main.cmbSize.SelectedItem = "16"
                box.Select(5, 5)
                main.cmbFont.ComboBox.Focus()
                main.cmbFont.SelectedItem = face
                main.cmbSize.ComboBox.Focus()
                main.cmbSize.SelectedItem = "18"
                main.cmbStyle.ComboBox.Focus()
                main.cmbStyle.SelectedIndex = 3
                main.TabCon.Focus()
            End Sub)
        ' This runs after Run returns, off the UI thread, on the stored title. The starting size
        ' is expected to be 12.
        Assert.Equal(Enumerable.Repeat(plain, 5).Concat(Enumerable.Repeat(face & " 18 Bold, Italic", 5)).Concat({plain}).Concat(Enumerable.Repeat(title & " 16 Regular", 3)),
                     Formats(PhotoTitle(0, 1)))
    End Sub

    ''' <summary>A key as the window system hands it to a box, which moves its caret or breaks
    ''' its line itself: msg &amp;H100 for a key pressed, &amp;H102 for a character typed.</summary>
    Private Shared Sub KeyIn(ByVal box As Control, ByVal key As Keys, Optional ByVal msg As Integer = &H100)
        ' Reading box.Handle creates the window handle if the box has none yet. The key code goes
        ' in wParam.
        Dim m As Message = Message.Create(box.Handle, msg, New IntPtr(key), IntPtr.Zero)
        ' Control.WndProc is protected, so it is called through reflection; the box then handles
        ' the key as if the window system sent it.
        GetType(Control).GetMethod("WndProc", Flags).Invoke(box, {m})
    End Sub

    ''' <summary>
    ''' Select(7, 3) is "hij". End puts the caret after it, and Enter typed as a character
    ''' (&amp;H102) must leave "abcdefghij" whole with an empty row after it.
    ''' </summary>
    <Fact>
    Public Sub EnterAfterASizeChangeOnTheLastWordMakesANewRow()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 130)
                Dim box As RichTextBox = main.RTxtBoxR1
                box.SelectedText = "abcdefghij"
                box.Select(7, 3)
                main.cmbSize.ComboBox.Focus()
                main.cmbSize.SelectedItem = "16"
                box.Focus()
                KeyIn(box, Keys.End)
                KeyIn(box, Keys.Enter, &H102)
                Assert.Equal({"abcdefghij", ""}, box.Lines.Take(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub GoingFromOneOpenCaptionToAnotherChangesNeither()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' At y 552 the page opens RTxtBoxR3; at y 340 it opens RTxtBoxR2.
                ClickPage(main, 420, 552)
                main.RTxtBoxR3.SelectedText = "formwork"
                main.RTxtBoxR3.SelectAll()
                main.cmbFont.ComboBox.Focus()
                main.cmbFont.SelectedItem = OtherFace(main)
                main.TabCon.Focus()
                ClickPage(main, 420, 340)
                main.RTxtBoxR2.SelectedText = "concrete and rebar"
                ' In "concrete and rebar", characters 13 to 17 are "rebar". This selection must
                ' not carry over when the other caption opens.
                main.RTxtBoxR2.Select(13, 5)
                ClickPage(main, 420, 552)
                Assert.True(main.RTxtBoxR3.Visible)
                ' Every character of this stored caption must have one face, size and style.
                Assert.Equal(1, Formats(TextData(1, 1)).Distinct().Count())
            End Sub)
    End Sub

    <Fact>
    Public Sub ContextMenuCutsCopiesPastesDeletesSelectsAllAndUndoes()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 130)
                Dim box As RichTextBox = main.RTxtBoxR1
                box.SelectedText = "掘削工事"
                box.Select(0, 2)
                main.MenuDel.PerformClick()
                Assert.Equal("工事", box.Text.TrimEnd(vbLf(0)))
                ' MenuUndo is only required to change the text back from "工事".
                main.MenuUndo.PerformClick()
                ' Mono's RichTextBox undoes the typing along with the delete.
                Assert.NotEqual("工事", box.Text.TrimEnd(vbLf(0)))
                ' The text is reset so that the copy, paste and cut steps start from a known
                ' value.
                box.Text = "掘削工事"
                box.Select(0, 2)
                main.MenuCopy.PerformClick()
                box.Select(box.TextLength, 0)
                main.MenuPaste.PerformClick()
                Assert.Equal("掘削工事掘削", box.Text.TrimEnd(vbLf(0)))
                ' Characters 4 and 5 are the pasted "掘削", so cutting them restores the original
                ' four characters.
                box.Select(4, 2)
                main.MenuCut.PerformClick()
                Assert.Equal("掘削工事", box.Text.TrimEnd(vbLf(0)))
                main.MenuAll.PerformClick()
                Assert.Equal(box.TextLength, box.SelectionLength)
                ' In a title, with the caption boxes closed, the clipboard keeps what was copied or cut.
                main.TabCon.Focus()
                ClickPage(main, 420, 60)
                main.RTxtPhotoTitleR1.SelectedText = "基礎配筋"
                main.RTxtPhotoTitleR1.Select(0, 2)
                main.MenuCopy.PerformClick()
                Assert.Equal("基礎", Clipboard.GetText())
                main.RTxtPhotoTitleR1.Select(2, 2)
                main.MenuCut.PerformClick()
                Assert.Equal("配筋", Clipboard.GetText())
            End Sub)
    End Sub

    <Fact>
    Public Sub StockPhrasesAndTextsGoIntoTheCaption()
        ' The first start, on an emptied folder, is what writes a fresh setup.ini for the edits
        ' below.
        StartMain()
        Dim ini As String = Path.Combine(EnvPath, "setup.ini")
        Dim lines As List(Of String) = File.ReadAllLines(ini).ToList()
        lines(lines.Count - 24) = "既設管撤去"
        lines(lines.IndexOf("コメント終了サイン") - 1) = "施工状況を示す。"
        File.WriteAllLines(ini, lines)
        ' keepFiles keeps the edited setup.ini, so this start reads it.
        Dim main As FrmMain = StartMain(keepFiles:=True)
        Run(Sub()
                Assert.Equal("既設管撤去", main.MenuTan1.Text)
                Assert.False(main.MenuTan2.Enabled)
                ClickPage(main, 420, 130)
                main.MenuTan1.PerformClick()
                main.MenuText1.PerformClick()
                ' The two inserts follow each other at the caret, so the caption holds both texts
                ' joined.
                Assert.Equal("既設管撤去施工状況を示す。", main.RTxtBoxR1.Text.TrimEnd(vbLf(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub FiveRowsLeaveTheLastThreeRowsOff()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ClickPage(main, 420, 130)
                main.MenuG5.PerformClick()
                main.TabCon.Focus()
                ' The five-row choice is stored for slot 1 once the box is left.
                Assert.Equal(5S, TextLine(0, 1))
                Assert.True(main.MenuG5.Checked)
                ' RTxtLabel1 is private, so it is read through reflection. Of its eight boxes, the
                ' first five must show and the last three must be hidden.
                Dim rows = DirectCast(GetType(FrmMain).GetField("RTxtLabel1", Flags).GetValue(main), RichTextBox())
                Assert.Equal({True, True, True, True, True, False, False, False}, rows.Select(Function(r) r.Visible))
            End Sub)
    End Sub

    <Fact>
    Public Sub FontStyleGoesToEveryCaptionOfTheAlbum()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                ' A caption on page 2 is stored first, so that the later change can be seen
                ' reaching a page other than the one being edited.
                main.BtnNext.PerformClick()
                TypeOnPage(main, 130, main.RTxtBoxR1, "二頁目の説明")
                main.BtnBack.PerformClick()
                ClickPage(main, 420, 130)
                main.cmbStyle.ComboBox.Focus()
                main.cmbStyle.SelectedIndex = 2
                main.cmbSize.ComboBox.Focus()
                main.cmbSize.SelectedItem = "14"
                ' A Yes answer is queued for the message box that MenuFontStyle opens.
                AnswerMsgBox(DialogResult.Yes)
                main.MenuFontStyle.PerformClick()
                main.TabCon.Focus()
                ' The page 2 caption must take size 14 and bold, while its text stays as typed.
                Assert.Equal(14S, TextTmpF(0, 0, 2))
                Using b As New RichTextBox
                    b.Rtf = TextData(0, 2)
                    b.Select(0, 1)
                    Assert.True(b.SelectionFont.Bold)
                    Assert.Equal("二頁目の説明", b.Text.TrimEnd(vbLf(0)))
                End Using
            End Sub)
    End Sub

End Class
