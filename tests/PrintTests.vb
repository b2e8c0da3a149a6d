Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

''' <summary>
''' Printing through the program's own menu to the cups-pdf printer (queue PDF, which writes each
''' job as a PDF into ~/PDF), and the three print previews.
''' </summary>
Public Class PrintTests
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>A two-page album with photos, titles, captions and a cover, put in as the photo
    ''' buttons, the caption editor and the cover fields would.</summary>
    Private Function StartAlbum() As FrmMain
        Dim main As FrmMain = StartMain()
        Run(Sub()
                main.TolNewFile.PerformClick()
                MaxPage = 2
                For p As Short = 1 To 2
                    For s As Short = 0 To 1
                        FilePath(s, p) = MakePhoto(Path.Combine(EnvPath, "photos", "p" & p & s & ".jpg"), 640, 480, If(s = 0, Color.Red, Color.Blue))
                        ' A title closed with Enter keeps the line break under Mono.
                        PhotoTitle(s, p) = Rtf("Title" & p & s & vbLf)
                        TextData(s, p) = Rtf("Caption" & p & s)
                        TextTmp(0, s, p) = TextData(s, p)
                    Next
                Next
                main.TxtTitle.Text = "Bridge"
                main.TxtCoName.Text = "SampleCo"
            End Sub)
        Return main
    End Function

    ''' <summary>RTF as a RichTextBox writes it, on Windows too: the text and a last \par.</summary>
    Private Function Rtf(ByVal text As String) As String
        Using box As New RichTextBox
            box.Text = text
            Return box.Rtf
        End Using
    End Function

    ''' <summary>The PDFs that cups-pdf writes after the queue has emptied.</summary>
    Private Function PdfFiles() As String()
        For i As Integer = 1 To 120
            If ShellOutput("lpstat -o PDF").Trim() = "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Return If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder, "*.pdf"), New String() {})
    End Function

    Private Function ShellOutput(ByVal command As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("sh", "-c """ & command & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output
    End Function

    <Fact>
    Public Sub PrintsCoverIndexAndPagesToThePdfPrinter()
        Dim main As FrmMain = StartAlbum()
        Dim before As String() = PdfFiles()
        Dim closePreview As Action(Of PrintPreviewDialog) = Sub(f)
                                                                 Application.DoEvents()
                                                                 f.Close()
                                                             End Sub
        Run(Sub()
                ' The pages are previewed first, as a user does before printing.
                Answer(closePreview)
                main.TolMainP.PerformClick()
                Answer(Of FrmPrint)(Sub(f)
                                        Assert.Equal("PDF", f.CmbPrinter.Text)
                                        f.NumCopy.Value = 1
                                        f.NumStart.Value = 1
                                        f.NumLast.Value = 2
                                        f.ChkCover.Checked = True
                                        f.RdbIndexWith.Checked = True
                                        f.BtnOK.PerformClick()
                                    End Sub)
                main.Mnu_Print.PerformClick()
                ' A preview after the print shows the pages again and sends nothing to the printer.
                Answer(closePreview)
                main.TolMainP.PerformClick()
            End Sub)
        ' The padded caption rows read back, as the page's caption boxes read them, as the caption
        ' and blanks.
        Using box As New RoundTripRichTextBox
            box.Rtf = TextTmp(0, 0, 1)
            Assert.StartsWith("Caption10　", box.Text)
        End Using
        Dim made As String() = PdfFiles().Except(before).ToArray()
        ' Cover, index and pages are three jobs: one sheet each for the cover and the index, then
        ' the two album pages.
        Dim jobs As String() = made.Select(Function(f) ShellOutput("pdftotext -bbox '" & f & "' -")).OrderBy(Function(w) Regex.Matches(w, "<page ").Count).ToArray()
        Assert.Equal({1, 1, 2}, jobs.Select(Function(w) Regex.Matches(w, "<page ").Count))
        Assert.Contains(">Bridge<", jobs(0) & jobs(1))
        ' On the pages a title keeps its letters together, and captions stand in the right-hand
        ' column, 138 to 198 mm from the left (391 to 561 pt).
        Assert.Contains(">Title20<", jobs(2))
        Dim x As Double = Regex.Match(jobs(2), "xMin=""([0-9.]+)""[^>]*>Caption21<").Groups(1).Value
        Assert.InRange(x, 390, 561)
        Run(Sub()
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelPrintsNothing()
        Dim main As FrmMain = StartAlbum()
        Dim before As String() = PdfFiles()
        Run(Sub()
                Answer(Of FrmPrint)(Sub(f) f.BtnCxl.PerformClick())
                main.TolPrint.PerformClick()
                Assert.True(Cxl)
            End Sub)
        Assert.Equal(before, PdfFiles())
        Run(Sub()
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub PreviewsShowCoverIndexAndPages()
        Dim main As FrmMain = StartAlbum()
        Dim pages As New List(Of Integer)
        Dim count As Action(Of PrintPreviewDialog) = Sub(f)
                                                          Dim sheets As Bitmap() = PreviewSheets(f)
                                                          pages.Add(sheets.Length)
                                                          ' The first page is drawn on, not blank.
                                                          Dim b As Bitmap = sheets(0)
                                                          Assert.Contains(Enumerable.Range(0, b.Width * b.Height \ 97), Function(i) b.GetPixel(i * 97 Mod b.Width, i * 97 \ b.Width).GetBrightness() < 0.5)
                                                      End Sub
        Run(Sub()
                Answer(count)
                main.TolCoverP.PerformClick()
                Answer(count)
                main.TolIndexP.PerformClick()
                Answer(count)
                main.TolMainP.PerformClick()
                ' On A3 with duplex two album pages share a sheet, so three pages take two sheets.
                MaxPage = 3
                FilePath(0, 3) = FilePath(0, 1)
                D_PrintSize = "A3"
                Ryomen = True
                Answer(count)
                main.TolMainP.PerformClick()
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        Assert.Equal({1, 1, 2, 2}, pages)
    End Sub

    ''' <summary>The sheets that a preview dialog's document draws; the dialog is then closed.</summary>
    Private Function PreviewSheets(ByVal f As PrintPreviewDialog) As Bitmap()
        Dim c As New PreviewPrintController
        f.Document.PrintController = c
        f.Document.Print()
        f.Close()
        Return c.GetPreviewPageInfo().Select(Function(i) New Bitmap(i.Image)).ToArray()
    End Function

    ''' <summary>Whether a pixel in the rectangle x0-x1 by y0-y1 (in units of perUnit pixels from
    ''' the top left) has a photo's strong colour, unlike the black, grey and white of frames and
    ''' text.</summary>
    Friend Shared Function Coloured(ByVal sheet As Bitmap, ByVal perUnit As Double, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer) As Boolean
        For x As Integer = CInt(x0 * perUnit) To CInt(x1 * perUnit) Step 2
            For y As Integer = CInt(y0 * perUnit) To CInt(y1 * perUnit) Step 2
                Dim c As Color = sheet.GetPixel(x, y)
                If c.GetSaturation() > 0.5 AndAlso c.GetBrightness() > 0.25 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>A photo or sketch that can't be read leaves its slot empty on the pages and in
    ''' the index, instead of showing another slot's or page's photo.</summary>
    <Fact>
    Public Sub AnUnreadablePhotoLeavesItsSlotEmptyInThePreviews()
        Dim main As FrmMain = StartAlbum()
        Dim sheets As New List(Of Bitmap)
        Dim keep As Action(Of PrintPreviewDialog) = Sub(f) sheets.AddRange(PreviewSheets(f))
        Run(Sub()
                ' Page 2 is not on screen, so nothing has read its files yet.
                FilePath(1, 2) = Path.Combine(EnvPath, "photos", "bad.jpg")
                IO.File.WriteAllText(FilePath(1, 2), "not a photo")
                Mamezu(0, 2) = 1
                MamePath(0, 2) = FilePath(1, 2)
                Answer(keep)
                main.TolMainP.PerformClick()
                Answer(keep)
                main.TolIndexP.PerformClick()
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        ' The sheets are A4 at 100 dpi. On page 2 the first photo shows; the second slot (15-135
        ' by 97-183 mm) and the sketch box (146-190 by 62-92 mm) stay empty, and so does page 2's
        ' second slot in the index (86-136 by 52-88 mm).
        Dim mm As Double = 100 / 25.4
        Assert.True(Coloured(sheets(1), mm, 16, 7, 134, 91))
        Assert.False(Coloured(sheets(1), mm, 16, 98, 134, 182))
        Assert.False(Coloured(sheets(1), mm, 147, 63, 189, 91))
        Assert.False(Coloured(sheets(2), mm, 86, 52, 136, 88))
    End Sub

End Class
