Public Class PdfTests

    ''' <summary>A cover and two photo pages, one with a Japanese caption, go out through the PDF
    ''' toolbar button; the page numbers start at the album's start page.</summary>
    <Fact>
    Public Sub ExportWritesCoverPagesAndCaption()
        Dim main As FrmMain = StartMain()
        Dim pdf As String = Path.Combine(EnvPath, "album.pdf")
        Run(Sub()
                main.TolNewFile.PerformClick()
                TypeOnPage(main, 60, main.RTxtPhotoTitleR1, "基礎工事")
                TypeOnPage(main, 130, main.RTxtBoxR1, "鉄筋の配置状況")
                FilePath(0, 1) = MakePhoto(Path.Combine(EnvPath, "p1.jpg"), 400, 300, Color.Red)
                FilePath(1, 2) = MakePhoto(Path.Combine(EnvPath, "p2.jpg"), 300, 400, Color.Blue)
                MaxPage = 2
                main.TxtTitle.Text = "市道改良工事"
                main.txtStartPage.Text = "5"
                Export(main, pdf)
                Assert.Equal(2, PrintImgQ)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        Dim text As String = PdfText(pdf)
        Assert.Equal(3, text.Count(Function(c) c = vbFormFeed))
        Assert.Contains("基礎工事" & vbLf & "鉄筋の配置状況", text)
        Assert.Contains("-6-", text)
    End Sub

    ''' <summary>A photo that can't be read is left out of its slot instead of repeating an
    ''' earlier page's photo, and after the export the page on screen still shows its own photos
    ''' where a dialog redraws them without reading the files again.</summary>
    <Fact>
    Public Sub AnUnreadablePhotoIsLeftOutAndTheScreenKeepsItsPhotos()
        Dim main As FrmMain = StartMain()
        Dim pdf As String = Path.Combine(EnvPath, "album.pdf")
        Run(Sub()
                main.TolNewFile.PerformClick()
                FilePath(0, 1) = MakePhoto(Path.Combine(EnvPath, "p1.jpg"), 400, 300, Color.Red)
                FilePath(1, 1) = MakePhoto(Path.Combine(EnvPath, "p2.jpg"), 400, 300, Color.Green)
                FilePath(0, 2) = Path.Combine(EnvPath, "bad.jpg")
                IO.File.WriteAllText(FilePath(0, 2), "not a photo")
                FilePath(1, 2) = MakePhoto(Path.Combine(EnvPath, "p3.jpg"), 400, 300, Color.Blue)
                MaxPage = 2
                main.TxtTitle.Text = "市道改良工事"
                Export(main, pdf)
                Answer(Of FrmAutoNum)(Sub(f) f.BtnCxl.PerformClick())
                main.TolAutoNo.PerformClick()
                Using b As New Bitmap(main.PctPhoto2.BackgroundImage)
                    Dim c As Color = b.GetPixel(b.Width \ 2, b.Height \ 2)
                    Assert.True(c.G > 100 AndAlso c.B < 60, c.ToString())
                End Using
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        ' Page 3 (album page 2) at 36 dpi, half a pixel per point: the top slot (39-372 by 15-265 pt
        ' from the top) stays empty, the middle one shows its photo.
        Dim png As String = Path.Combine(EnvPath, "page3")
        Process.Start(New ProcessStartInfo("pdftoppm", "-r 36 -f 3 -l 3 -singlefile -png """ & pdf & """ """ & png & """") With {.UseShellExecute = False}).WaitForExit()
        Using page As New Bitmap(png & ".png")
            Assert.False(PrintTests.Coloured(page, 0.5, 45, 20, 365, 260))
            Assert.True(PrintTests.Coloured(page, 0.5, 45, 280, 365, 515))
        End Using
    End Sub

    ''' <summary>Exports the album through the PDF toolbar button to pdf, answering its notice,
    ''' FrmPDFready, the file dialog and the closing message as a user does.</summary>
    Private Shared Sub Export(ByVal main As FrmMain, ByVal pdf As String)
        AnswerMsgBox(DialogResult.OK)
        Answer(Of FrmPDFready)(Sub(f) f.BtnOK.PerformClick())
        AnswerFileDialog(pdf)
        AnswerMsgBox(DialogResult.OK)
        main.TolPDFSave.PerformClick()
    End Sub

    Private Function PdfText(ByVal pdf As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ''' <summary>Cancel in FrmPDFready writes nothing and asks for no file.</summary>
    <Fact>
    Public Sub CancelWritesNothing()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TolNewFile.PerformClick()
                FilePath(0, 1) = MakePhoto(Path.Combine(EnvPath, "p1.jpg"), 400, 300, Color.Red)
                main.TxtTitle.Text = "市道改良工事"
                AnswerMsgBox(DialogResult.OK)
                Answer(Of FrmPDFready)(Sub(f) f.BtnCxl.PerformClick())
                main.Mnu_PDFSave.PerformClick()
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        Assert.Empty(Directory.GetFiles(EnvPath, "*.pdf", SearchOption.AllDirectories))
    End Sub

End Class
