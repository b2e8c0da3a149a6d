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
                AnswerMsgBox(DialogResult.OK)
                Answer(Of FrmPDFready)(Sub(f) f.BtnOK.PerformClick())
                AnswerFileDialog(pdf)
                AnswerMsgBox(DialogResult.OK)
                main.TolPDFSave.PerformClick()
                Assert.Equal(2, PrintImgQ)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
        Dim text As String = PdfText(pdf)
        Assert.Equal(3, text.Count(Function(c) c = vbFormFeed))
        Assert.Contains("基礎工事" & vbLf & "鉄筋の配置状況", text)
        Assert.Contains("-6-", text)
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
