''' <summary>
''' Drives the photo preview dialog FrmPreview from slot 1 of a new album and checks what it leaves
''' in the shared arrays FilePath, DrawPath and PhotoCutSave. PhotoInSlot1 places a generated photo
''' as a user would, and Drag feeds one mouse drag to the dialog's picture. Each test registers its
''' dialog answers with Answer before clicking the button that opens the dialog. The tests cover a
''' drawn overlay, a trim of a turned photo and its undo, and a new photo replacing an edited one.
''' </summary>
Public Class PreviewTests

    ''' <summary>Puts the photo into slot 1 of a new album as the user does: the file selected in
    ''' the folder list, then イメージ1へ.</summary>
    Private Shared Function PhotoInSlot1(ByVal photo As String) As FrmMain
        ' Each call starts a fresh main form. The folder and the bare file name go in separately,
        ' the way the folder list shows them.
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TxtFilePath.Text = Path.GetDirectoryName(photo)
                Dim item = main.LstFile.Items.Add(Path.GetFileName(photo))
                ' The item is both focused and selected, as a click in the list leaves it, before
                ' BtnImage1 is pressed.
                item.Focused = True
                item.Selected = True
                main.BtnImage1.PerformClick()
            End Sub)
        Return main
    End Function

    ''' <summary>A mouse drag on the control, as its MouseDown, MouseMove and MouseUp see it.</summary>
    Private Shared Sub Drag(ByVal c As Control, ByVal a As Point, ByVal b As Point)
        ' The drag is three events at only two points: MouseDown at a, then MouseMove and MouseUp
        ' both at b, so the handlers see one straight stroke from a to b.
        For Each s In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            Dim p = If(s = "OnMouseDown", a, b)
            Raise(c, s, New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Next
    End Sub

    <Fact>
    Public Sub DrawingOnASlotIsKeptAsItsOverlay()
        Dim main = PhotoInSlot1(MakePhoto(Path.Combine(ConfigHome, "photos", "a.jpg"), 400, 300, Color.Blue))
        Run(Sub()
                ' The dialog's answer is registered before the click on BtnView1 that opens it, so
                ' the drag and OK run inside the shown dialog.
                Answer(Of FrmPreview)(Sub(f)
                                          Drag(f.PicView, New Point(100, 100), New Point(300, 200))
                                          f.BtnOK.PerformClick()
                                      End Sub)
                main.BtnView1.PerformClick()
                ' DrawPath(0, 1) is slot index 0 on page 1, and its overlay file is drawP1-1.png
                ' under DrawTemp.
                Assert.Equal(EnvPath & "/DrawTemp/drawP1-1.png", DrawPath(0, 1))
                Using b As New Bitmap(DrawPath(0, 1))
                    ' 1584 by 1188 keeps the 400 by 300 photo's 4:3 shape at a larger size, while
                    ' the drag points were given in PicView's pixels.
                    Assert.Equal(New Size(1584, 1188), b.Size)
                    ' The line runs at twice PicView's scale: (200, 200) to (600, 400).
                    Assert.Equal(Color.Red.ToArgb(), b.GetPixel(400, 300).ToArgb())
                    ' At (100, 600), well away from the stroke, the overlay is fully transparent
                    ' (alpha 0), so only the line covers the photo.
                    Assert.Equal(0, b.GetPixel(100, 600).A)
                End Using
                Assert.NotNull(main.PctPhoto1.Image)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub TrimOfATurnedPhotoIsStoredUnturnedAndUndone()
        ' Left half red, right half blue: a quarter turn puts the red half on top.
        Dim photo = Path.Combine(ConfigHome, "photos", "b.jpg")
        ' The photo is drawn here rather than through MakePhoto, and Bitmap.Save fails when its
        ' folder is missing.
        Directory.CreateDirectory(Path.GetDirectoryName(photo))
        Using b As New Bitmap(400, 300), g = Graphics.FromImage(b)
            g.Clear(Color.Blue)
            g.FillRectangle(Brushes.Red, 0, 0, 200, 300)
            b.Save(photo, Imaging.ImageFormat.Jpeg)
        End Using
        Dim main = PhotoInSlot1(photo)
        Run(Sub()
                ' The turn comes before the dialog opens, so the trim rectangle is dragged on the
                ' turned picture.
                main.BtnTurn1.PerformClick()
                Answer(Of FrmPreview)(Sub(f)
                                          f.RdoTrim.Checked = True
                                          ' In trim mode the drag marks a band across the top of
                                          ' PicView, from (110, 10) to (390, 100), which after the
                                          ' turn holds the red half.
                                          Drag(f.PicView, New Point(110, 10), New Point(390, 100))
                                          f.BtnCut.PerformClick()
                                          f.BtnOK.PerformClick()
                                      End Sub)
                main.BtnView1.PerformClick()
                ' The trimmed photo becomes the slot's file under DrawTemp, while PhotoCutSave
                ' keeps the original path that Undo later restores.
                Assert.Equal(EnvPath & "/DrawTemp/CutImageP1-1.jpg", FilePath(0, 1))
                Assert.Equal(photo, PhotoCutSave(0, 1))
                Using cut As New Bitmap(FilePath(0, 1))
                    ' Cut from the top of the turned photo and turned back: tall, and all red.
                    Assert.True(cut.Width < cut.Height, cut.Size.ToString())
                    Assert.True(cut.GetPixel(cut.Width \ 2, cut.Height \ 2).R > 200)
                End Using
                Answer(Of FrmPreview)(Sub(f)
                                          ' Undo is used in a later session of the dialog, after
                                          ' OK has closed the session that made the trim.
                                          f.BtnUndo.PerformClick()
                                          f.BtnOK.PerformClick()
                                      End Sub)
                main.BtnView1.PerformClick()
                Assert.Equal(photo, FilePath(0, 1))
                Assert.Equal("", PhotoCutSave(0, 1))
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub APhotoThatReplacesADrawnAndTrimmedOneHasNeither()
        Dim other = MakePhoto(Path.Combine(ConfigHome, "photos", "d.jpg"), 400, 300, Color.Green)
        Dim main = PhotoInSlot1(MakePhoto(Path.Combine(ConfigHome, "photos", "c.jpg"), 400, 300, Color.Blue))
        Run(Sub()
                Answer(Of FrmPreview)(Sub(f)
                                          ' Drawing first and then trimming in the same session
                                          ' gives the slot both kinds of edit before it is
                                          ' replaced.
                                          Drag(f.PicView, New Point(100, 100), New Point(300, 200))
                                          f.RdoTrim.Checked = True
                                          Drag(f.PicView, New Point(110, 10), New Point(390, 200))
                                          f.BtnCut.PerformClick()
                                          f.BtnOK.PerformClick()
                                      End Sub)
                main.BtnView1.PerformClick()
                Dim item = main.LstFile.Items.Add(Path.GetFileName(other))
                item.Focused = True
                item.Selected = True
                ' Yes is registered for the message box that BtnImage1 raises when it replaces the
                ' slot's photo.
                AnswerMsgBox(DialogResult.Yes)
                main.BtnImage1.PerformClick()
                Assert.Equal(other, FilePath(0, 1))
                Assert.Equal("", DrawPath(0, 1))
                ' After the replacement, DrawPath and PhotoCutSave are both empty strings rather
                ' than the old edit files.
                Assert.Equal("", PhotoCutSave(0, 1))
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

End Class
