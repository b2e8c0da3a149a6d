''' <summary>
''' Tests that the down buttons exchange two slots along with everything attached to them. TwoPages
''' fills a two-page album straight through the shared arrays, then goes to page 2 and back so that
''' page 1 is drawn from them. Within a page, the photo, title, caption, title size and side flag
''' trade places. Across pages, the drawing and trimmed-image files are renamed after their new page
''' and slot.
''' </summary>
Public Class ExchangeTests

    Private Shared Function Rtf(ByVal text As String) As String
        Using r As New RichTextBox With {.Text = text}
            Return r.Rtf
        End Using
    End Function

    ''' <summary>A two-page album shown on page 1: photos a, b, c with titles on page 1, a drawing
    ''' on slot 3, and on page 2 slot 1 a trimmed photo d.</summary>
    Private Shared Function TwoPages() As FrmMain
        Dim main As FrmMain = StartMain()
        Dim draw As String = Path.Combine(EnvPath, "DrawTemp")
        Run(Sub()
                MaxPage = 2
                For s As Short = 0 To 2
                    PhotoTitle(s, 2) = Rtf("")
                    TextData(s, 2) = Rtf("")
                    FilePath(s, 1) = MakePhoto(Path.Combine(EnvPath, "photos", "abc"(s) & ".jpg"), 64, 48, Color.Red)
                    PhotoTitle(s, 1) = Rtf("title " & "abc"(s))
                    TextData(s, 1) = Rtf("caption " & "abc"(s))
                    ' The title sizes 10, 11 and 12 differ per slot, so a swap shows in TextTmpF.
                    TextTmpF(8, s, 1) = 10 + s
                Next
                PT_Change(0, 1) = True
                ' The file names carry page and slot, P1-3 and P2-1, which a cross-page move
                ' rewrites.
                DrawPath(2, 1) = MakePhoto(Path.Combine(draw, "drawP1-3.png"), 40, 30, Color.Blue)
                FilePath(0, 2) = MakePhoto(Path.Combine(draw, "CutImageP2-1.jpg"), 20, 20, Color.Green)
                PhotoCutSave(0, 2) = MakePhoto(Path.Combine(EnvPath, "photos", "d.jpg"), 64, 48, Color.Green)
                ' Next then Back redraws page 1 from the arrays just set.
                main.BtnNext.PerformClick()
                main.BtnBack.PerformClick()
            End Sub)
        Return main
    End Function

    <Fact>
    Public Sub DownExchangesSlotsOneAndTwo()
        Dim main As FrmMain = TwoPages()
        Run(Sub()
                Dim a As String = FilePath(0, 1), b As String = FilePath(1, 1)
                Dim ta As String = PhotoTitle(0, 1), ca As String = TextData(0, 1)
                main.btnDown1.PerformClick()
                Assert.Equal({b, a}, {FilePath(0, 1), FilePath(1, 1)})
                Assert.Equal(ta, PhotoTitle(1, 1))
                Assert.Equal(ca, TextData(1, 1))
                Assert.Equal({11S, 10S}, {TextTmpF(8, 0, 1), TextTmpF(8, 1, 1)})
                Assert.Equal({False, True}, {PT_Change(0, 1), PT_Change(1, 1)})
                Assert.Equal("b.jpg", main.lblPhotoName1.Text)
                Assert.EndsWith("  *", main.Text)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub DownAcrossPagesRenamesDrawingAndTrim()
        Dim main As FrmMain = TwoPages()
        Dim draw As String = Path.Combine(EnvPath, "DrawTemp")
        Run(Sub()
                Dim drawing As Byte() = File.ReadAllBytes(DrawPath(2, 1))
                Dim cut As Byte() = File.ReadAllBytes(FilePath(0, 2))
                Dim original As String = PhotoCutSave(0, 2)
                ' Slot 3 of page 1 and slot 1 of page 2 trade places. drawP1-3.png becomes
                ' drawP2-1.png with the same bytes, and the old name is gone. CutImageP2-1.jpg
                ' becomes CutImageP1-3.jpg, and its source in PhotoCutSave moves with it.
                main.btnDown3.PerformClick()
                ' GetFullPath puts the stored path in the same form as the combined one.
                Assert.Equal(Path.Combine(draw, "drawP2-1.png"), Path.GetFullPath(DrawPath(0, 2)))
                Assert.Equal(drawing, File.ReadAllBytes(DrawPath(0, 2)))
                Assert.True(DrawPath(2, 1) = "")
                Assert.False(File.Exists(Path.Combine(draw, "drawP1-3.png")))
                Assert.Equal(Path.Combine(draw, "CutImageP1-3.jpg"), Path.GetFullPath(FilePath(2, 1)))
                Assert.Equal(cut, File.ReadAllBytes(FilePath(2, 1)))
                Assert.Equal(original, PhotoCutSave(2, 1))
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

End Class
