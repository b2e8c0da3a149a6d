' Exports the album pages to an A4 PDF through the iText classes under J#: first an optional cover
' sheet built from the form's site fields, then photo pages from startPrtPage to LastPrtPage.
' PDF_Save first settles what there is to print and asks for a save path only when a cover or
' photo pages remain. It then opens the writer on a file stream. On a photo page, rules and frames
' go into a Graphic that is added after the page's content, and text goes into the writer's direct
' content between beginText and endText. Photos are resized, turned, written to a temporary JPEG
' and placed by absolute position.
Option Strict Off
Option Explicit On

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads form-level state indexed by slot and page (FilePath, DrawPath, MamePath, PhotoTurn,
    ''' MameTurn, Mamezu, PT_Change, TextLine, TextTmp and PageLayout) and draws from it. It calls
    ''' PrePrint before each photo page and ImgCash at the end. It also changes form state:
    ''' CoverPrint and LastPrtPage are cleared when their data is empty, D_PagePrint and
    ''' D_CountStart are taken from form controls, and tmpImg slots are overwritten with scaled
    ''' copies. All drawing coordinates are PDF points from the bottom-left corner of the 595 by 842
    ''' A4 page, so a larger y is higher up.
    ''' </summary>
    Private Sub PDF_Save()
        'Visual J#2.0パッケージ必要
        'iText.dll必要

        Dim i As Short                                                  '汎用
        ' Horizontal shift in points added to x coordinates. It is not assigned before the cover,
        ' so the cover is drawn with 0. On photo pages it becomes 189 for a slot's photo items and
        ' -354 for its text items when PT_Change is True for that slot. The landscape frame at
        ' 39..372 then moves to 228..561 and the text column at 393..561 moves to 39..207, so
        ' photo and text trade sides.
        Dim CovSpaceAdd As Short
        Dim worddoc As com.lowagie.text.Document                           '文書オブジェクト
        Dim wordpage As com.lowagie.text.pdf.PdfWriter
        Dim pdfOut As java.io.FileOutputStream
        Dim cb As com.lowagie.text.pdf.PdfContentByte
        Dim bf As com.lowagie.text.pdf.BaseFont
        Dim jt As com.lowagie.text.pdf.BaseFont
        Dim cnt As com.lowagie.text.pdf.PdfContentByte
        Dim gp As com.lowagie.text.Graphic
        Dim pcb As com.lowagie.text.Graphic
        Dim sImg As com.lowagie.text.Image
        Dim jb As Short
        Dim SavePath As String
        Dim OpenPath As String
        Dim FontPath As String
        Dim frmReady As FrmPDFready
        ' Holds one character per element for the cover fields that are spread across a fixed
        ' width; indices 0 to 10 leave room for eleven characters per field.
        Dim MojiArray(10) As String
        Dim MojiSize As Short
        ' MojiScale1 is a photo's width-to-height ratio after it has been turned; MojiWidth and
        ' MojiHeight are the size in points that the image is scaled to on the page.
        Dim MojiScale1 As Single
        Dim MojiWidth As Single
        Dim MojiHeight As Single
        Dim MojiStr As String
        ' kpos is the y of a text rule, ppos the slot index (0, 1 or 2) and ypos the bottom y of a
        ' slot. Because they are Short, every For limit and Step that uses them becomes a whole
        ' number: fractional values are rounded on conversion, with halves going to the even
        ' value.
        Dim kpos As Short
        Dim ppos As Short
        Dim ypos As Short
        ' FontX is the running x at which the next character is placed. FontY is not a y
        ' coordinate: on photo pages it collects the summed LblText widths of a line's characters,
        ' and that sum sets how far each character advances.
        Dim FontX As Single
        Dim FontY As Single
        ' Each photo or small drawing is first loaded into one of these bitmaps, copied into
        ' tmpImg at print size and then disposed, so the source file is released before the page
        ' goes on.
        Dim tmpImg1, tmpImg2, tmpImg3, tmpImg4, tmpImg5 As Bitmap
        Dim tmpImg6 As Bitmap
        Dim tmpImg7 As Bitmap

        ' Fonts come from the Windows fonts folder. In each createFont call below, the ",0" suffix
        ' picks the first face in the .ttc collection, Identity-H is the horizontal CID encoding
        ' that lets any character in the font be written, and False keeps the font from being
        ' embedded in the PDF.
        FontPath = System.Environment.GetEnvironmentVariable("windir") & "/fonts/"
        ' RdbPrintNo turns page numbers off. D_CountStart takes txtStartPage's text and becomes
        ' the number printed for PrtPage 1, with each later page adding one.
        If RdbPrintNo.Checked Then
            D_PagePrint = False
        Else
            D_PagePrint = True
        End If
        D_CountStart = txtStartPage.Text
        MsgBox("テキスト出力において任意のフォント名、字飾りは反映されません。" & vbCrLf & vbCrLf & "※初期設定でフォント名を選択することが可能です。", MsgBoxStyle.Information, "PDF形式で出力")
        ' The ready dialog is modal, so the code below waits for it to close, and the Cxl test
        ' before the save dialog reads the flag only after that.
        frmReady = New FrmPDFready
        frmReady.ShowDialog()

        ' The twelve site fields are joined only to test whether all of them are empty. If they
        ' are and a cover was asked for, the cover is dropped with a notice, and CoverPrint stays
        ' False on the form afterwards. The cover also draws other fields, such as txtTitle2 and
        ' txtSekou, that this test does not look at.
        Dim CovSPath(11) As String
        CovSPath(0) = TxtAddress.Text
        CovSPath(1) = TxtCoName.Text
        CovSPath(2) = TxtDate1.Text
        CovSPath(3) = TxtDate2.Text
        CovSPath(4) = TxtMonth1.Text
        CovSPath(5) = TxtMonth2.Text
        CovSPath(6) = TxtPlace.Text
        CovSPath(7) = TxtTitle.Text
        CovSPath(8) = TxtYear1.Text
        CovSPath(9) = TxtYear2.Text
        CovSPath(10) = TxtNoYear.Text
        CovSPath(11) = TxtKou.Text
        MojiStr = CovSPath(0) & CovSPath(1) & CovSPath(2) & CovSPath(3) & CovSPath(4) & CovSPath(5) & CovSPath(6) & CovSPath(7) & CovSPath(8) & CovSPath(9) & CovSPath(10) & CovSPath(11)
        If MojiStr = "" And CoverPrint = True Then
            MsgBox("現場情報が未入力の為、表紙は出力されません。", MsgBoxStyle.Information, "印刷データ確認")
            CoverPrint = False
        End If
        ' Page 1 counts as empty when its three FilePath entries and the plain text of its three
        ' TextData and PhotoTitle entries are all empty. RTF is turned into plain text by loading
        ' it into RTxtWord.Rtf and reading back Text. This test cancels the photo pages only when
        ' page 1 is the only page to print, that is, when LastPrtPage is 1; LastPrtPage then stays
        ' 0 on the form.
        OpenPath = FilePath(1, 1) & FilePath(2, 1) & FilePath(0, 1)
        jb = 0
        Do
            RTxtWord.Rtf = TextData(jb, 1)
            OpenPath = OpenPath & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(jb, 1)
            OpenPath = OpenPath & RTxtWord.Text
            jb = jb + 1
        Loop Until jb > 2
        If OpenPath = "" And LastPrtPage = 1 Then
            MsgBox("写真ページに印刷データがない為、写真ページは出力されません。", MsgBoxStyle.Information, "印刷データ確認")
            LastPrtPage = 0
        End If

        ' The export stops here when Cxl is True or when both the cover and the photo pages have
        ' been dropped, so no save dialog appears and no file is created.
        If Cxl = True Or (CoverPrint = False And LastPrtPage = 0) Then Exit Sub

        ' The dialog suggests PathName's file name without its extension. Cancelling returns
        ' before any PDF object or file exists.
        With SaveFileDialog1
            .FileName = System.IO.Path.GetFileNameWithoutExtension(PathName)
            .Filter = "PDFファイル(*.pdf)|*.pdf"
            .Title = "PDF形式で出力"
            If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            SavePath = .FileName
        End With
        lblStatus.Text = "PDF出力準備中．．．"
        Me.Refresh()
        ' The A4 document is created before the error handler is set. From the next line on, a
        ' failure while opening the output file, creating the writer, drawing the cover or drawing
        ' a page before the first On Error GoTo Erl goes to jump. That handler shows one of two
        ' messages, depending on Err.LastDllError.
        worddoc = New com.lowagie.text.Document(com.lowagie.text.PageSize.A4) 'サイズ
        On Error GoTo jump
        pdfOut = New java.io.FileOutputStream(SavePath)
        ' getInstance binds the writer to the document and the stream. open must come before
        ' anything is added, and close near the end writes out the finished file. The writer's
        ' direct content, used for all text, belongs to this writer.
        wordpage = com.lowagie.text.pdf.PdfWriter.getInstance(worddoc, pdfOut)
        worddoc.open()

        ' The cover sheet starts with a framing rectangle and rules drawn into gp. rectangle takes
        ' x, y, width and height, so the frame runs from x 59 to 537 and from y 83 to 777. Each
        ' text row later sits 6 points above a rule: the title at 650 over 644; rows at 559, 497,
        ' 435, 373, 311 and 261 over 553, 491, 429, 367, 305 and 255; and the bottom row at 160
        ' over 154.
        If CoverPrint = True Then

            gp = New com.lowagie.text.Graphic
            With gp
                ' The frame uses 2.1-point lines, the title rule and the bottom rule 1.6 points,
                ' and the middle rules 0.4. Each stroke paints the path built since the previous
                ' stroke at the line width current at that moment, so the order of setLineWidth
                ' and stroke decides which rule gets which width.
                .setLineWidth(2.1)
                .rectangle(59 + CovSpaceAdd, 83, 478 + CovSpaceAdd, 694)
                .stroke()
                .setLineWidth(1.6)
                .moveTo(180 + CovSpaceAdd, 644)
                .lineTo(439 + CovSpaceAdd, 644)
                .moveTo(180 + CovSpaceAdd, 154)
                .lineTo(510 + CovSpaceAdd, 154)
                .stroke()
                .setLineWidth(0.4)
                .moveTo(180 + CovSpaceAdd, 553)
                .lineTo(510 + CovSpaceAdd, 553)
                .moveTo(180 + CovSpaceAdd, 491)
                .lineTo(510 + CovSpaceAdd, 491)
                .moveTo(180 + CovSpaceAdd, 429)
                .lineTo(510 + CovSpaceAdd, 429)
                .moveTo(180 + CovSpaceAdd, 367)
                .lineTo(510 + CovSpaceAdd, 367)
                .moveTo(269 + CovSpaceAdd, 305)
                .lineTo(510 + CovSpaceAdd, 305)
                .moveTo(269 + CovSpaceAdd, 255)
                .lineTo(510 + CovSpaceAdd, 255)
                .stroke()
            End With
            worddoc.add(gp)

            ' Cover text goes into the writer's direct content. The headings use Mincho when
            ' D_PDF_CoverF is 1 and Gothic otherwise; the field values further down switch to the
            ' face chosen by D_PDF_CoverText.
            cb = wordpage.getDirectContent
            With cb
                cb.beginText()
                .setColorFill(Color.Black)
                If D_PDF_CoverF = 1 Then
                    bf = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                Else
                    bf = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                End If
                .setFontAndSize(bf, 24)
                ' The 24-point title is spread letter by letter across x 184 to 420. The first
                ' loop splits the text into MojiArray and consumes MojiStr, so the text is read
                ' again for the placing loop. A one-character title gets a trailing space, so Len
                ' - 1 is 1 and the step has no zero divisor. The step 230 / (Len - 1) is rounded
                ' to Short: four letters give 76.67, rounded to 77, placing them at 184, 261, 338
                ' and 415. An empty title makes both loops run zero times, because the step is
                ' then -230 and 184 is already below 420.
                MojiStr = txtTitle2.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtTitle2.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 184 + CovSpaceAdd To 420 + CovSpaceAdd Step 230 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 650)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                ' The row headings use 14 points and are spread across x 94 to 161 with step 60 /
                ' (Len - 1). Three letters give step 30 and x 94, 124 and 154; two letters give 94
                ' and 154. This first heading sits on the bottom row at y 160.
                .setFontAndSize(bf, 14)
                MojiStr = txtSekou.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtSekou.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 160)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                ' The next five headings repeat the same split-and-spread routine with only y
                ' changing: 559, 497, 435, 373 and 311, each 6 points above its rule.
                MojiStr = txtKouNo.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtKouNo.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 559)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                MojiStr = txtKouName.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtKouName.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 497)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                MojiStr = txtKouKasyo.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtKouKasyo.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 435)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                MojiStr = txtKouAdd.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtKouAdd.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 373)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                MojiStr = txtKouki.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtKouki.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 94 + CovSpaceAdd To 161 + CovSpaceAdd Step 60 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 311)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                ' The date headings drop to 12 points and are spread across x 200 to 247 with step
                ' 45 / (Len - 1). Two letters give 200 and 245. Three letters give 22.5, which
                ' rounds to the even 22 when converted to Short, so they land at 200, 222 and 244.
                .setFontAndSize(bf, 12)
                MojiStr = txtChaku.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtChaku.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 200 + CovSpaceAdd To 247 + CovSpaceAdd Step 45 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 311)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                ' The era text and the fixed year, month and day marks sit at x 300, 370, 430 and
                ' 490 on the row at 311. The numbers are filled in before each mark further down,
                ' once the font is 16 points.
                .setTextMatrix(300 + CovSpaceAdd, 311)
                .showText(txtNengo.Text)
                .setTextMatrix(370 + CovSpaceAdd, 311)
                .showText("年")
                .setTextMatrix(430 + CovSpaceAdd, 311)
                .showText("月")
                .setTextMatrix(490 + CovSpaceAdd, 311)
                .showText("日")
                ' The second date row at y 261 repeats the heading, era text and marks of the
                ' first row.
                MojiStr = txtShun.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 0 To Len(MojiStr) - 1
                    MojiArray(i) = Microsoft.VisualBasic.Left(MojiStr, 1)
                    MojiStr = Microsoft.VisualBasic.Right(MojiStr, Len(MojiStr) - 1)
                Next i
                jb = 0
                MojiStr = txtShun.Text
                If Len(MojiStr) = 1 Then MojiStr = MojiStr & " "
                For i = 200 + CovSpaceAdd To 247 + CovSpaceAdd Step 45 / (Len(MojiStr) - 1)
                    .setTextMatrix(i, 261)
                    .showText(MojiArray(jb))
                    jb = jb + 1
                Next i
                .setTextMatrix(300 + CovSpaceAdd, 261)
                .showText(txtNengo.Text)
                .setTextMatrix(370 + CovSpaceAdd, 261)
                .showText("年")
                .setTextMatrix(430 + CovSpaceAdd, 261)
                .showText("月")
                .setTextMatrix(490 + CovSpaceAdd, 261)
                .showText("日")
                ' The top row at 559 holds txtNengo at x 194 and txtNendo at 270; TxtKou and
                ' TxtNoYear are added to the same row below.
                .setTextMatrix(194 + CovSpaceAdd, 559)
                .showText(txtNengo.Text)
                .setTextMatrix(270 + CovSpaceAdd, 559)
                .showText(txtNendo.Text)
                ' Field values are written with the face chosen by D_PDF_CoverText, which replaces
                ' bf for the rest of the cover.
                If D_PDF_CoverText = 1 Then
                    bf = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                Else
                    bf = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                End If
                ' LblText measures each value: after its Text is set, its Width is taken as the
                ' text's width and picks the font size. The four values are written at x 182 on
                ' the rows at 160, 497, 435 and 373.
                LblText.Text = TxtCoName.Text
                If LblText.Width < 330 Then
                    MojiSize = 16
                Else
                    ' The font shrinks by one point for every 33 label-width units beyond 330,
                    ' down to 1 point. Example: a width of 396 gives 16 - 66/33 = 14 points.
                    ' MojiSize is a Short, so fractional sizes are rounded.
                    MojiSize = Math.Max(1, 16 - (LblText.Width - 330) / 33)
                End If
                .setFontAndSize(bf, MojiSize)
                .setTextMatrix(182 + CovSpaceAdd, 160)
                .showText(TxtCoName.Text)
                LblText.Text = TxtTitle.Text
                If LblText.Width < 330 Then
                    MojiSize = 16
                Else
                    MojiSize = Math.Max(1, 16 - (LblText.Width - 330) / 33)
                End If
                .setFontAndSize(bf, MojiSize)
                .setTextMatrix(182 + CovSpaceAdd, 497)
                .showText(TxtTitle.Text)
                LblText.Text = TxtPlace.Text
                If LblText.Width < 330 Then
                    MojiSize = 16
                Else
                    MojiSize = Math.Max(1, 16 - (LblText.Width - 330) / 33)
                End If
                .setFontAndSize(bf, MojiSize)
                .setTextMatrix(182 + CovSpaceAdd, 435)
                .showText(TxtPlace.Text)
                LblText.Text = TxtAddress.Text
                If LblText.Width < 330 Then
                    MojiSize = 16
                Else
                    MojiSize = Math.Max(1, 16 - (LblText.Width - 330) / 33)
                End If
                .setFontAndSize(bf, MojiSize)
                .setTextMatrix(182 + CovSpaceAdd, 373)
                .showText(TxtAddress.Text)
                LblText.Text = TxtKou.Text
                If LblText.Width < 200 Then
                    MojiSize = 16
                Else
                    ' TxtKou has a threshold of 200 and shrinks one point per 20 units, down to 1
                    ' point. Example: a width of 260 gives 13 points.
                    MojiSize = Math.Max(1, 16 - (LblText.Width - 200) / 20)
                End If
                .setFontAndSize(bf, MojiSize)
                ' TxtKou goes on the top row at x 310, after the era and year headings.
                .setTextMatrix(310 + CovSpaceAdd, 559)
                .showText(TxtKou.Text)
                ' LblText is emptied once the measurements are done, and the remaining numbers are
                ' drawn at 16 points.
                LblText.Text = ""
                .setFontAndSize(bf, 16)
                ' Each number is placed by stepping left from a base 5 points before its mark. The
                ' loop runs Len + 1 times and takes off 7 points each time. For TxtYear1 = 12 that
                ' is three steps, so FontX = 365 - 21 = 344; one digit gives 351 and an empty
                ' value gives 358. Longer values therefore start further left. CovSpaceAdd is
                ' added again when the position is set, which adds 0 on the cover.
                FontX = 365 + CovSpaceAdd
                For i = 0 To Len(TxtYear1.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 311)
                .showText(TxtYear1.Text)
                FontX = 365 + CovSpaceAdd
                For i = 0 To Len(TxtYear2.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 261)
                .showText(TxtYear2.Text)
                ' Months use base 425, 5 points before the month mark at 430, and days use base
                ' 485, before the mark at 490. Both date rows use the same bases.
                FontX = 425 + CovSpaceAdd
                For i = 0 To Len(TxtMonth1.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 311)
                .showText(TxtMonth1.Text)
                FontX = 425 + CovSpaceAdd
                For i = 0 To Len(TxtMonth2.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 261)
                .showText(TxtMonth2.Text)
                FontX = 485 + CovSpaceAdd
                For i = 0 To Len(TxtDate1.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 311)
                .showText(TxtDate1.Text)
                FontX = 485 + CovSpaceAdd
                For i = 0 To Len(TxtDate2.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 261)
                .showText(TxtDate2.Text)
                ' TxtNoYear uses base 265 on the top row, just before txtNendo at 270.
                FontX = 265 + CovSpaceAdd
                For i = 0 To Len(TxtNoYear.Text)
                    FontX = FontX - 7
                Next i
                .setTextMatrix(FontX + CovSpaceAdd, 559)
                .showText(TxtNoYear.Text)
                ' endText closes the cover's text block. The cover's lines are already in the
                ' document from worddoc.add(gp), and the first newPage in the loop starts the
                ' following page.
                .endText()
            End With
        End If

        ' Photo pages are written only while LastPrtPage is not 0; it may have been set to 0 above
        ' when the single page had no data.
        If LastPrtPage <> 0 Then
            ProBar.Visible = True
            lblStatus.Text = "ページ出力中．．．"
            Me.Refresh()
            ' Styles 1 and 4 both call setLineDash with one argument, which gives an empty dash
            ' array and so a solid line; the notice tells the user that style 4 comes out solid.
            If D_TextStyle = 4 Or D_PhotoStyle = 4 Then
                MsgBox("罫線に一点鎖線が設定されています。PDF出力は一点鎖線をサポートしていない為、実線に変更いたします。", MsgBoxStyle.Information, "PDF出力")
            End If

            ' The progress bar shows PrtPage as a share of LastPrtPage, so page 2 of 8 gives 25.
            ' When startPrtPage is above 1, the bar starts part-way.
            For PrtPage = startPrtPage To LastPrtPage
                ProBar.Value = (PrtPage / LastPrtPage) * 100
                lblStatus.Text = "ページ出力中．．．" & Int((PrtPage / LastPrtPage) * 100) & "% 完了"
                Me.Refresh()
                ' The same emptiness test as for page 1 runs for every page, but an empty page
                ' ends the loop only when it is the last one. Empty pages in between are still
                ' drawn.
                OpenPath = FilePath(1, PrtPage) & FilePath(2, PrtPage) & FilePath(0, PrtPage)
                jb = 0
                Do
                    RTxtWord.Rtf = TextData(jb, PrtPage)
                    OpenPath = OpenPath & RTxtWord.Text
                    RTxtWord.Rtf = PhotoTitle(jb, PrtPage)
                    OpenPath = OpenPath & RTxtWord.Text
                    jb = jb + 1
                Loop Until jb > 2
                If OpenPath = "" And PrtPage = LastPrtPage Then Exit For

                PrePrint() '余白設定

                ' newPage opens the PDF page for this PrtPage before anything of it is drawn, so
                ' the cover or the previous page is finished first.
                worddoc.newPage()

                ' A new Graphic collects this page's rules and frames. pcb is set to this same
                ' object in each layout, and gp is added to the document only after endText. Text
                ' goes to cnt, the writer's direct content, inside one beginText/endText block for
                ' the whole page.
                gp = New com.lowagie.text.Graphic
                cnt = wordpage.getDirectContent
                With cnt
                    cnt.beginText()
                    .setColorFill(Color.Black)

                    ' PageLayout picks the arrangement, as the frame sizes show: 0 has three
                    ' landscape slots of 333 by 250, 1 has two portrait slots of 250 by 333, 2
                    ' puts a landscape slot above a portrait one, and 3 puts a portrait slot above
                    ' a landscape one. Any other value draws no slots, only the page number.
                    Select Case PageLayout(PrtPage)
                        Case 0
                            pcb = gp
                            With pcb
                                ' Rule width is 0.4 points per unit of D_TextLine, so 2 gives 0.8
                                ' points. When D_TextLine is 0, no rule is added to the path at
                                ' all.
                                .setLineWidth(0.4 * D_TextLine)
                                ' With three arguments, setLineDash takes on length, off length
                                ' and phase, so (4, 4, 5) gives 4-point dashes and (1, 1, 0) gives
                                ' dots. With one argument the dash array is empty and the line is
                                ' solid. Any other style value keeps whatever pattern pcb has at
                                ' that point.
                                Select Case D_TextStyle
                                    Case 1
                                        .setLineDash(1)
                                    Case 2
                                        .setLineDash(4, 4, 5)
                                    Case 3
                                        .setLineDash(1, 1, 0)
                                    Case 4
                                        .setLineDash(1)
                                End Select

                                'タイトルと名目事項の罫線描画

                                ppos = 2
                                ' The three slots have bottoms at y 63, 320 and 577, 257 points
                                ' apart. ppos counts down from 2, so slot 2 is at the bottom of
                                ' the page and slot 0 is at the top.
                                For ypos = 63 To 577 Step 257
                                    CovSpaceAdd = 0
                                    If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354
                                    If D_TextLine <> 0 Then
                                        ' The title rule lies 217 points above the slot bottom,
                                        ' and the title text is drawn 3 points above the rule at
                                        ' ypos + 220.
                                        .moveTo(393 + CovSpaceAdd, ypos + 217)
                                        .lineTo(561 + CovSpaceAdd, ypos + 217)
                                    End If

                                    ' The title face is chosen from D_PDF_TitleF and reloaded on
                                    ' every slot pass; the text face replaces it before the body
                                    ' lines.
                                    If D_PDF_TitleF = 1 Then
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                    Else
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                    End If

                                    '名目事項書き込み
                                    FontX = 394
                                    FontY = 0
                                    ' TextTmp index 8 holds the title's RTF. A line is drawn
                                    ' character by character in two passes. The first pass selects
                                    ' each character, gives LblText its text and font, and sums
                                    ' the widths into FontY. The second pass draws each character
                                    ' with the jt face, at its RTF size less one point and in its
                                    ' RTF colour, then advances FontX by its width times 168 /
                                    ' FontY, so the line fills the 168-point column from x 394.
                                    ' Widths summing to 84 double every advance. Both passes also
                                    ' visit index TextLength, where the selection is empty.
                                    RTxtWord.Rtf = TextTmp(8, ppos, PrtPage)
                                    If Not RTxtWord.Text = "" Then
                                        For i = 0 To RTxtWord.TextLength
                                            RTxtWord.SelectionStart = i
                                            RTxtWord.SelectionLength = 1
                                            LblText.Text = RTxtWord.SelectedText
                                            LblText.Font = RTxtWord.SelectionFont
                                            FontY = FontY + LblText.Width
                                        Next i
                                        For i = 0 To RTxtWord.TextLength
                                            RTxtWord.SelectionStart = i
                                            RTxtWord.SelectionLength = 1
                                            LblText.Text = RTxtWord.SelectedText
                                            LblText.Font = RTxtWord.SelectionFont
                                            cnt.setColorFill(RTxtWord.SelectionColor)
                                            cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                            cnt.setTextMatrix(FontX + CovSpaceAdd, ypos + 220)
                                            cnt.showText(LblText.Text)
                                            ' Inside the nested With, this stroke acts on pcb and
                                            ' paints any rules built so far; it does not touch the
                                            ' text in cnt.
                                            .stroke()
                                            FontX = FontX + LblText.Width * (168 / FontY)
                                        Next i
                                    End If

                                    If D_PDF_TextF = 1 Then
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                    Else
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                    End If
                                    jb = TextLine(ppos, PrtPage) - 1
                                    ' The rules run from ypos + 23 up to ypos + 185, spaced (161 -
                                    ' 60 × Mamezu - 2.95 × (8 - TextLine)) / (TextLine - 1). With
                                    ' 8 lines and no small box the step is 161 / 7 = 23, so for
                                    ' ypos 63 the rules sit at 86, 109, ..., 247. With Mamezu = 1
                                    ' the first rule moves up 74 and the step becomes 101 / 7,
                                    ' rounded to 14, giving 160 to 258. Five lines shorten the
                                    ' span by 3 × 2.95 and give step 38, from 86 to 238.
                                    For kpos = ypos + 23 + Mamezu(ppos, PrtPage) * 74 To ypos + 185 + Mamezu(ppos, PrtPage) * 14 - ((10 - 2) - TextLine(ppos, PrtPage)) * 2.95 Step (161 - Mamezu(ppos, PrtPage) * 60 - ((10 - 2) - TextLine(ppos, PrtPage)) * 2.95) / (TextLine(ppos, PrtPage) - 1)

                                        If D_TextLine <> 0 Then
                                            .moveTo(393 + CovSpaceAdd, kpos)
                                            .lineTo(561 + CovSpaceAdd, kpos)
                                        End If
                                        'テキスト書き込み
                                        FontX = 394
                                        FontY = 0
                                        ' Each body line is written 2 points above its rule with
                                        ' the same two-pass fitting as the title.
                                        RTxtWord.Rtf = TextTmp(jb, ppos, PrtPage)
                                        If Not RTxtWord.Text = "" Then
                                            For i = 0 To RTxtWord.TextLength
                                                RTxtWord.SelectionStart = i
                                                RTxtWord.SelectionLength = 1
                                                LblText.Text = RTxtWord.SelectedText
                                                LblText.Font = RTxtWord.SelectionFont
                                                FontY = FontY + LblText.Width
                                            Next i
                                            For i = 0 To RTxtWord.TextLength
                                                RTxtWord.SelectionStart = i
                                                RTxtWord.SelectionLength = 1
                                                LblText.Text = RTxtWord.SelectedText
                                                LblText.Font = RTxtWord.SelectionFont
                                                cnt.setColorFill(RTxtWord.SelectionColor)
                                                cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                                cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                                cnt.showText(LblText.Text)
                                                .stroke()
                                                FontX = FontX + LblText.Width * (168 / FontY)
                                            Next i
                                        End If
                                        jb = jb - 1
                                    Next kpos
                                    ppos = ppos - 1
                                Next ypos
                                .stroke()

                                '写真と写真目事の罫線描画

                                ppos = 2
                                ' The second pass over the same three slots draws frames, photos
                                ' and small boxes, again from slot 2 at the bottom to slot 0 at
                                ' the top.
                                For ypos = 63 To 577 Step 257
                                    CovSpaceAdd = 0
                                    If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = 189
                                    '写真題目描画
                                    If D_PDF_TextF = 1 Then
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                    Else
                                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                    End If
                                    ' Frame width is 0.4 points per unit of D_PhotoLine, and
                                    ' frames are skipped when it is 0. The dash calls name pcb,
                                    ' which is the same object as the With target.
                                    .setLineWidth(0.4 * D_PhotoLine)
                                    Select Case D_PhotoStyle
                                        Case 1
                                            pcb.setLineDash(1)
                                        Case 2
                                            pcb.setLineDash(4, 4, 5)
                                        Case 3
                                            pcb.setLineDash(1, 1, 0)
                                        Case 4
                                            pcb.setLineDash(1)
                                    End Select
                                    ' The frame spans x 39 to 372 and ypos to ypos + 250. Its path
                                    ' is painted by the stroke at the end of the slot, together
                                    ' with any small-box frame.
                                    If D_PhotoLine <> 0 Then .rectangle(39 + CovSpaceAdd, ypos, 333, 250)
                                    ' From here on, errors go to Erl, and this stays in force for
                                    ' the rest of the export, including later pages, their text
                                    ' and the page numbers. A failing statement is skipped and
                                    ' drawing carries on instead of reaching jump.
                                    On Error GoTo Erl

                                    '写真書き込み
                                    If FilePath(ppos, PrtPage) <> "" Then
                                        ' The photo is scaled to PrintImgQ pixels wide and keeps
                                        ' its shape, so a 4000 by 3000 source with PrintImgQ 1200
                                        ' becomes 1200 by 900. The copy replaces the slot's tmpImg
                                        ' entry, and the loaded source is disposed straight away.
                                        tmpImg1 = New Bitmap(FilePath(ppos, PrtPage))
                                        tmpImg(ppos) = New Bitmap(tmpImg1, PrintImgQ, PrintImgQ / (tmpImg1.Width / tmpImg1.Height))
                                        tmpImg1.Dispose()
                                        ' PhotoTurn gives the number of clockwise quarter turns,
                                        ' and any value other than 0 to 3 leaves the copy as
                                        ' loaded. Turning comes before the ratio is measured, so a
                                        ' quarter turn swaps width and height for the fitting
                                        ' below.
                                        Select Case PhotoTurn(ppos, PrtPage)
                                            Case 0
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                            Case 1
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                            Case 2
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                            Case 3
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                        End Select
                                        ' The photo is fitted into a 328 by 245 area. A ratio of
                                        ' at least 1.33 fixes the width at 328: 4:3 gives 328 by
                                        ' 246, and 16:9 gives 328 by 184.5. Narrower photos are
                                        ' fixed at 245 high, so 3:4 gives 183.75 by 245.
                                        MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                        If MojiScale1 >= 1.33 Then
                                            MojiWidth = 328
                                            MojiHeight = MojiWidth / MojiScale1
                                        Else
                                            MojiWidth = 245 * MojiScale1
                                            MojiHeight = 245
                                        End If
                                        'PRINTIMGパスから一旦画像を書き出し
                                        tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                        sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                        sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                        ' The image is centred on the frame: x 205.5 is 39 + 333 /
                                        ' 2, and ypos + 125 is half of the 250-point height. A
                                        ' 183.75-wide photo therefore starts at x 113.6.
                                        sImg.setAbsolutePosition(205.5 - MojiWidth / 2 + CovSpaceAdd, (ypos + 125) - MojiHeight / 2)
                                        worddoc.add(sImg)

                                        ' A DrawPath image is laid over the photo at 329 by 246, 2
                                        ' points inside the frame's left and bottom edges. It is
                                        ' loaded straight from its own path, not through temp.jpg.
                                        If DrawPath(ppos, PrtPage) <> "" Then
                                            sImg = com.lowagie.text.Image.getInstance(DrawPath(ppos, PrtPage))
                                            sImg.scaleAbsolute(329, 246)
                                            sImg.setAbsolutePosition(41 + CovSpaceAdd, ypos + 2)
                                        End If
                                        worddoc.add(sImg)
                                    ElseIf D_Blank = True Then
                                        cnt.setColorFill(Color.Gray)
                                        If D_Yohaku <> "" Then
                                            cnt.setFontAndSize(jt, 12)
                                            cnt.setTextMatrix(195 + CovSpaceAdd, ypos + 115)
                                            cnt.showText(D_Yohaku)
                                        End If
                                    End If
                                    ' The small box belongs to the text column, so a swapped slot
                                    ' moves it left by 354 points like the text.
                                    CovSpaceAdd = 0
                                    If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354
                                    ' With Mamezu = 1, a 124 by 94 box is framed at x 416 to 540,
                                    ' starting at the slot bottom; the body rules above were
                                    ' started 74 points higher so they sit above it.
                                    If Mamezu(ppos, PrtPage) = 1 Then
                                        If D_PhotoLine <> 0 Then
                                            .rectangle(416 + CovSpaceAdd, ypos, 124, 94)
                                        End If
                                    End If

                                    ' The small drawing is scaled to half of PrintImgQ wide,
                                    ' turned by MameTurn and fitted into 121 by 90: 4:3 gives 121
                                    ' by 90.75, and 3:4 gives 67.5 by 90. It is centred on the box
                                    ' at x 478 (416 + 62) and ypos + 47.
                                    If MamePath(ppos, PrtPage) <> "" And Mamezu(ppos, PrtPage) = 1 Then
                                        tmpImg2 = New Bitmap(MamePath(ppos, PrtPage))
                                        tmpImg(ppos) = New Bitmap(tmpImg2, PrintImgQ / 2, PrintImgQ / 2 / (tmpImg2.Width / tmpImg2.Height))
                                        tmpImg2.Dispose()
                                        Select Case MameTurn(ppos, PrtPage)
                                            Case 0
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                            Case 1
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                            Case 2
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                            Case 3
                                                tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                        End Select
                                        MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                        If MojiScale1 >= 1.33 Then
                                            MojiWidth = 121
                                            MojiHeight = MojiWidth / MojiScale1
                                        Else
                                            MojiWidth = 90 * MojiScale1
                                            MojiHeight = 90
                                        End If
                                        'PRINTIMGパスから一旦画像を書き出し
                                        tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                        sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                        sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                        sImg.setAbsolutePosition(478 - MojiWidth / 2 + CovSpaceAdd, (ypos + 47) - MojiHeight / 2)
                                        worddoc.add(sImg)
                                    End If

                                    ' This stroke paints the slot's frame and small box with the
                                    ' photo line settings before the next slot starts.
                                    .stroke()
                                    ppos = ppos - 1
                                Next ypos

                            End With
                            CovSpaceAdd = 0
                        ' Layout 1 has two portrait slots with bottoms at y 86 (slot 1) and 449
                        ' (slot 0), 363 apart. Here photos and frames come first, and rules and
                        ' text follow in a second pass.
                        Case 1
                            pcb = gp
                            ppos = 1
                            For ypos = 86 To 449 Step 363
                                CovSpaceAdd = 0
                                If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = 189
                                '写真書き込み
                                If D_PDF_TextF = 1 Then
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                Else
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                End If
                                ' Errors go to Erl from this point, as in layout 0. The text face
                                ' loaded just above is the one the placeholder below uses.
                                On Error GoTo Erl
                                If FilePath(ppos, PrtPage) <> "" Then
                                    tmpImg4 = New Bitmap(FilePath(ppos, PrtPage))
                                    tmpImg(ppos) = New Bitmap(tmpImg4, PrintImgQ, PrintImgQ / (tmpImg4.Width / tmpImg4.Height))
                                    tmpImg4.Dispose()
                                    Select Case PhotoTurn(ppos, PrtPage)
                                        Case 0
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                        Case 1
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                        Case 2
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                        Case 3
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                    End Select
                                    MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                    ' The portrait area is 246 by 329. A ratio of at least 0.75
                                    ' fixes the width at 246: 3:4 gives 246 by 328, and 1:1 gives
                                    ' 246 by 246. Narrower photos are fixed at 329 high, so 9:16
                                    ' gives about 185 by 329. The image is centred at x 207 (82 +
                                    ' 125) and ypos + 167.
                                    If MojiScale1 >= 0.75 Then
                                        MojiWidth = 246
                                        MojiHeight = MojiWidth / MojiScale1
                                    Else
                                        MojiWidth = 329 * MojiScale1
                                        MojiHeight = 329
                                    End If
                                    'PRINTIMGパスから一旦画像を書き出し
                                    tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                    sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                    sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                    sImg.setAbsolutePosition(207 - MojiWidth / 2 + CovSpaceAdd, (ypos + 167) - MojiHeight / 2)
                                    worddoc.add(sImg)
                                    ' The drawing overlay is scaled to 438 by 329 from x -11,
                                    ' which is wider than the 250-point frame. The two rectangles,
                                    ' at x -11 to 84 and 330 to 430 and 333 high, are filled and
                                    ' outlined in white with a solid line on the strips where the
                                    ' overlay reaches past the frame. Only x 84 to 330 is left
                                    ' between them.
                                    If DrawPath(ppos, PrtPage) <> "" Then '表の描画
                                        pcb.setLineDash(1)
                                        pcb.setColorStroke(Color.White)
                                        sImg = com.lowagie.text.Image.getInstance(DrawPath(ppos, PrtPage))
                                        sImg.scaleAbsolute(438, 329)
                                        sImg.setAbsolutePosition(-11 + CovSpaceAdd, ypos + 2)
                                        pcb.rectangle(330 + CovSpaceAdd, ypos, 100, 333)
                                        pcb.rectangle(-11 + CovSpaceAdd, ypos, 95, 333)
                                        pcb.setColorFill(Color.White)
                                        pcb.closePathFillStroke()
                                        worddoc.add(sImg)
                                        pcb.stroke()
                                    End If
                                ElseIf D_Blank = True Then
                                    cnt.setColorFill(Color.Gray)
                                    If D_Yohaku <> "" Then
                                        cnt.setFontAndSize(jt, 12)
                                        cnt.setTextMatrix(195 + CovSpaceAdd, ypos + 173)
                                        cnt.showText(D_Yohaku)
                                    End If
                                End If
                                '写真罫線描画
                                pcb.setLineWidth(0.4 * D_PhotoLine)
                                ' Stroke colour goes back to black because a drawing overlay above
                                ' may have left it white. The portrait frame covers x 82 to 332
                                ' and ypos to ypos + 333 and is stroked at once.
                                pcb.setColorStroke(Color.Black)
                                Select Case D_PhotoStyle
                                    Case 1
                                        pcb.setLineDash(1)
                                    Case 2
                                        pcb.setLineDash(4, 4, 5)
                                    Case 3
                                        pcb.setLineDash(1, 1, 0)
                                    Case 4
                                        pcb.setLineDash(1)
                                End Select
                                If D_PhotoLine <> 0 Then
                                    pcb.rectangle(82 + CovSpaceAdd, ypos, 250, 333)
                                    pcb.stroke()
                                End If

                                CovSpaceAdd = 0
                                If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354
                                ' In this layout the small box sits higher, from ypos + 53 to ypos
                                ' + 147, and the drawing inside it is centred at ypos + 100.
                                If Mamezu(ppos, PrtPage) = 1 Then
                                    If D_PhotoLine <> 0 Then
                                        pcb.rectangle(416 + CovSpaceAdd, ypos + 53, 124, 94)
                                    End If
                                End If

                                If MamePath(ppos, PrtPage) <> "" And Mamezu(ppos, PrtPage) = 1 Then
                                    tmpImg7 = New Bitmap(MamePath(ppos, PrtPage))
                                    tmpImg(ppos) = New Bitmap(tmpImg7, PrintImgQ / 2, PrintImgQ / 2 / (tmpImg7.Width / tmpImg7.Height))
                                    tmpImg7.Dispose()
                                    Select Case MameTurn(ppos, PrtPage)
                                        Case 0
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                        Case 1
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                        Case 2
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                        Case 3
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                    End Select
                                    MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                    If MojiScale1 >= 1.33 Then
                                        MojiWidth = 121
                                        MojiHeight = MojiWidth / MojiScale1
                                    Else
                                        MojiWidth = 90 * MojiScale1
                                        MojiHeight = 90
                                    End If
                                    'PRINTIMGパスから一旦画像を書き出し
                                    tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                    sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                    sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                    sImg.setAbsolutePosition(478 - MojiWidth / 2 + CovSpaceAdd, (ypos + 100) - MojiHeight / 2)
                                    worddoc.add(sImg)
                                End If

                                pcb.stroke()
                                ppos = ppos - 1
                            Next ypos

                            '罫線描画

                            pcb.setLineWidth(0.4 * D_TextLine)
                            ' The second pass of layout 1 switches pcb to the text rule settings
                            ' before drawing both slots' title rules and body lines.
                            Select Case D_TextStyle
                                Case 1
                                    pcb.setLineDash(1)
                                Case 2
                                    pcb.setLineDash(4, 4, 5)
                                Case 3
                                    pcb.setLineDash(1, 1, 0)
                                Case 4
                                    pcb.setLineDash(1)
                            End Select
                            ppos = 1
                            For ypos = 86 To 449 Step 363
                                CovSpaceAdd = 0
                                If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354
                                If D_TextLine <> 0 Then
                                    ' The title rule lies at ypos + 267 and the title text at ypos
                                    ' + 270, 3 points above it.
                                    pcb.moveTo(393 + CovSpaceAdd, ypos + 267)
                                    pcb.lineTo(561 + CovSpaceAdd, ypos + 267)
                                End If
                                If D_PDF_TitleF = 1 Then
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                Else
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                End If
                                '名目事項書き込み
                                FontX = 394
                                FontY = 0
                                RTxtWord.Rtf = TextTmp(8, ppos, PrtPage)
                                If Not RTxtWord.Text = "" Then
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        FontY = FontY + LblText.Width
                                    Next i
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        cnt.setColorFill(RTxtWord.SelectionColor)
                                        cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                        cnt.setTextMatrix(FontX + CovSpaceAdd, ypos + 270)
                                        cnt.showText(LblText.Text)
                                        pcb.stroke()
                                        FontX = FontX + LblText.Width * (168 / FontY)
                                    Next i
                                End If
                                If D_PDF_TextF = 1 Then
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                                Else
                                    jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                                End If

                                jb = TextLine(ppos, PrtPage) - 1
                                ' Body rules run from ypos + 76 to ypos + 238, which is the layout
                                ' 0 spacing moved up 53 points. With Mamezu = 1 they start at ypos
                                ' + 150, just above the box top at ypos + 147.
                                For kpos = ypos + 76 + Mamezu(ppos, PrtPage) * 74 To ypos + 238 + Mamezu(ppos, PrtPage) * 14 - ((10 - 2) - TextLine(ppos, PrtPage)) * 2.95 Step (161 - Mamezu(ppos, PrtPage) * 60 - ((10 - 2) - TextLine(ppos, PrtPage)) * 2.95) / (TextLine(ppos, PrtPage) - 1)
                                    If D_TextLine <> 0 Then
                                        pcb.moveTo(393 + CovSpaceAdd, kpos)
                                        pcb.lineTo(561 + CovSpaceAdd, kpos)
                                    End If

                                    'テキスト書き込み

                                    FontX = 394
                                    FontY = 0
                                    RTxtWord.Rtf = TextTmp(jb, ppos, PrtPage)
                                    If Not RTxtWord.Text = "" Then
                                        For i = 0 To RTxtWord.TextLength
                                            RTxtWord.SelectionStart = i
                                            RTxtWord.SelectionLength = 1
                                            LblText.Text = RTxtWord.SelectedText
                                            LblText.Font = RTxtWord.SelectionFont
                                            FontY = FontY + LblText.Width
                                        Next i
                                        For i = 0 To RTxtWord.TextLength
                                            RTxtWord.SelectionStart = i
                                            RTxtWord.SelectionLength = 1
                                            LblText.Text = RTxtWord.SelectedText
                                            LblText.Font = RTxtWord.SelectionFont
                                            cnt.setColorFill(RTxtWord.SelectionColor)
                                            cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                            cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                            cnt.showText(LblText.Text)
                                            pcb.stroke()
                                            FontX = FontX + LblText.Width * (168 / FontY)
                                        Next i
                                    End If
                                    jb = jb - 1
                                Next kpos
                                ppos = ppos - 1
                            Next ypos
                            pcb.stroke()
                        ' Layout 2 has a landscape frame for slot 0 at x 39, y 547 to 797, and a
                        ' portrait frame for slot 1 at x 82, y 86 to 419. Each part is written out
                        ' per slot with fixed coordinates instead of a loop.
                        Case 2
                            pcb = gp

                            ' In this layout the title face is loaded first, and it is the face
                            ' the placeholders below use.
                            If D_PDF_TitleF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            '写真書き込み
                            On Error GoTo Erl
                            CovSpaceAdd = 0
                            ' Slot 0's photo is centred at 205.5 and 672 (547 + 125). Its overlay
                            ' sits at 41, 549, 2 points inside the frame, and the placeholder sits
                            ' at y 662.
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = 189
                            If FilePath(0, PrtPage) <> "" Then
                                tmpImg3 = New Bitmap(FilePath(0, PrtPage))
                                tmpImg(0) = New Bitmap(tmpImg3, PrintImgQ, PrintImgQ / (tmpImg3.Width / tmpImg3.Height))
                                tmpImg3.Dispose()
                                Select Case PhotoTurn(0, PrtPage)
                                    Case 0
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                    Case 1
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                    Case 2
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                    Case 3
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                End Select
                                MojiScale1 = tmpImg(0).Width / tmpImg(0).Height
                                If MojiScale1 >= 1.33 Then
                                    MojiWidth = 328
                                    MojiHeight = MojiWidth / MojiScale1
                                Else
                                    MojiWidth = 245 * MojiScale1
                                    MojiHeight = 245
                                End If
                                'PRINTIMGパスから一旦画像を書き出し
                                tmpImg(0).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                sImg.setAbsolutePosition(205.5 - MojiWidth / 2 + CovSpaceAdd, 672 - MojiHeight / 2)
                                worddoc.add(sImg)
                                If DrawPath(0, PrtPage) <> "" Then
                                    sImg = com.lowagie.text.Image.getInstance(DrawPath(0, PrtPage))
                                    sImg.scaleAbsolute(329, 246)
                                    sImg.setAbsolutePosition(41 + CovSpaceAdd, 549)
                                    worddoc.add(sImg)
                                End If
                            ElseIf D_Blank = True Then
                                cnt.setColorFill(Color.Gray)
                                If D_Yohaku <> "" Then
                                    cnt.setFontAndSize(jt, 12)
                                    cnt.setTextMatrix(195 + CovSpaceAdd, 662)
                                    cnt.showText(D_Yohaku)
                                End If
                            End If

                            CovSpaceAdd = 0
                            ' Slot 1's portrait photo is centred at 207 and 252, about 86 + 167.
                            ' Its overlay starts at y 88 and the white strips at 86, and the
                            ' placeholder sits at y 255.
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = 189
                            If FilePath(1, PrtPage) <> "" Then
                                tmpImg6 = New Bitmap(FilePath(1, PrtPage))
                                tmpImg(1) = New Bitmap(tmpImg6, PrintImgQ, PrintImgQ / (tmpImg6.Width / tmpImg6.Height))
                                tmpImg6.Dispose()
                                Select Case PhotoTurn(1, PrtPage)
                                    Case 0
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                    Case 1
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                    Case 2
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                    Case 3
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                End Select
                                MojiScale1 = tmpImg(1).Width / tmpImg(1).Height
                                If MojiScale1 >= 0.75 Then
                                    MojiWidth = 246
                                    MojiHeight = MojiWidth / MojiScale1
                                Else
                                    MojiWidth = 329 * MojiScale1
                                    MojiHeight = 329
                                End If
                                'PRINTIMGパスから一旦画像を書き出し
                                tmpImg(1).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                sImg.setAbsolutePosition(207 - MojiWidth / 2 + CovSpaceAdd, 252 - MojiHeight / 2)
                                worddoc.add(sImg)
                                If DrawPath(1, PrtPage) <> "" Then
                                    pcb.setLineDash(1)
                                    pcb.setColorStroke(Color.White)
                                    sImg = com.lowagie.text.Image.getInstance(DrawPath(1, PrtPage))
                                    sImg.scaleAbsolute(438, 329)
                                    sImg.setAbsolutePosition(-11 + CovSpaceAdd, 88)
                                    pcb.rectangle(330 + CovSpaceAdd, 86, 100, 333)
                                    pcb.rectangle(-11 + CovSpaceAdd, 86, 95, 333)
                                    pcb.setColorFill(Color.White)
                                    pcb.closePathFillStroke()
                                    worddoc.add(sImg)
                                End If
                            ElseIf D_Blank = True Then
                                cnt.setColorFill(Color.Gray)
                                If D_Yohaku <> "" Then
                                    cnt.setFontAndSize(jt, 12)
                                    cnt.setTextMatrix(195 + CovSpaceAdd, 255)
                                    cnt.showText(D_Yohaku)
                                End If
                            End If

                            ' Frames are drawn after both photos, in black and solid or dashed by
                            ' D_PhotoStyle, and each is shifted by 189 points when its slot is
                            ' swapped.
                            pcb.setColorStroke(Color.Black)
                            pcb.setLineWidth(0.4 * D_PhotoLine)
                            Select Case D_PhotoStyle
                                Case 1
                                    pcb.setLineDash(1)
                                Case 2
                                    pcb.setLineDash(4, 4, 5)
                                Case 3
                                    pcb.setLineDash(1, 1, 0)
                                Case 4
                                    pcb.setLineDash(1)
                            End Select
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = 189
                            If D_PhotoLine <> 0 Then pcb.rectangle(39 + CovSpaceAdd, 547, 333, 250)
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = 189
                            If D_PhotoLine <> 0 Then pcb.rectangle(82 + CovSpaceAdd, 86, 250, 333)

                            ' The small boxes sit at y 547 for slot 0, level with the bottom of
                            ' its landscape frame, and at 139 (86 + 53) for slot 1.
                            If Mamezu(0, PrtPage) = 1 Then
                                CovSpaceAdd = 0
                                If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                                If D_PhotoLine <> 0 Then pcb.rectangle(416 + CovSpaceAdd, 547, 124, 94)
                            End If
                            If Mamezu(1, PrtPage) = 1 Then
                                CovSpaceAdd = 0
                                If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                                If D_PhotoLine <> 0 Then pcb.rectangle(416 + CovSpaceAdd, 139, 124, 94)
                            End If

                            ppos = 1
                            ' The loop places the two small drawings: ypos 139 with slot 1, then
                            ' 547 with slot 0. Each is centred 47 points above ypos, in the middle
                            ' of its box.
                            For ypos = 139 To 547 Step 408
                                CovSpaceAdd = 0
                                If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354

                                If MamePath(ppos, PrtPage) <> "" And Mamezu(ppos, PrtPage) = 1 Then
                                    tmpImg5 = New Bitmap(MamePath(ppos, PrtPage))
                                    tmpImg(ppos) = New Bitmap(tmpImg5, PrintImgQ / 2, PrintImgQ / 2 / (tmpImg5.Width / tmpImg5.Height))
                                    tmpImg5.Dispose()
                                    Select Case MameTurn(ppos, PrtPage)
                                        Case 0
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                        Case 1
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                        Case 2
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                        Case 3
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                    End Select
                                    MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                    If MojiScale1 >= 1.33 Then
                                        MojiWidth = 121
                                        MojiHeight = MojiWidth / MojiScale1
                                    Else
                                        MojiWidth = 90 * MojiScale1
                                        MojiHeight = 90
                                    End If
                                    'PRINTIMGパスから一旦画像を書き出し
                                    tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                    sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                    sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                    sImg.setAbsolutePosition(478 - MojiWidth / 2 + CovSpaceAdd, (ypos + 47) - MojiHeight / 2)
                                    worddoc.add(sImg)
                                End If

                                pcb.stroke()
                                ppos = ppos - 1
                            Next ypos

                            pcb.setLineWidth(0.4 * D_TextLine)
                            Select Case D_TextStyle
                                Case 1
                                    pcb.setLineDash(1)
                                Case 2
                                    pcb.setLineDash(4, 4, 5)
                                Case 3
                                    pcb.setLineDash(1, 1, 0)
                                Case 4
                                    pcb.setLineDash(1)
                            End Select
                            ' The title rules lie at 764 for slot 0 (547 + 217) and at 353 for
                            ' slot 1 (86 + 267), and each title is drawn 3 points above its rule.
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            If D_TextLine <> 0 Then
                                pcb.moveTo(393 + CovSpaceAdd, 764)
                                pcb.lineTo(561 + CovSpaceAdd, 764)
                            End If
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            If D_TextLine <> 0 Then
                                pcb.moveTo(393 + CovSpaceAdd, 353)
                                pcb.lineTo(561 + CovSpaceAdd, 353)
                            End If
                            If D_PDF_TitleF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            '名目事項書き込み
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            FontX = 394
                            FontY = 0
                            RTxtWord.Rtf = TextTmp(8, 0, PrtPage)
                            If Not RTxtWord.Text = "" Then
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    FontY = FontY + LblText.Width
                                Next i
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    cnt.setColorFill(RTxtWord.SelectionColor)
                                    cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                    cnt.setTextMatrix(FontX + CovSpaceAdd, 767)
                                    cnt.showText(LblText.Text)
                                    pcb.stroke()
                                    FontX = FontX + LblText.Width * (168 / FontY)
                                Next i
                            End If
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            FontX = 394
                            FontY = 0
                            RTxtWord.Rtf = TextTmp(8, 1, PrtPage)
                            If Not RTxtWord.Text = "" Then
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    FontY = FontY + LblText.Width
                                Next i
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    cnt.setColorFill(RTxtWord.SelectionColor)
                                    cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                    cnt.setTextMatrix(FontX + CovSpaceAdd, 356)
                                    cnt.showText(LblText.Text)
                                    pcb.stroke()
                                    FontX = FontX + LblText.Width * (168 / FontY)
                                Next i
                            End If
                            If D_PDF_TextF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            'テキスト書き込み

                            jb = TextLine(0, PrtPage) - 1
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            ' Slot 0's body rules run from 573 to 735, 3 points higher than layout
                            ' 0 would place them for a slot at 547. With 8 lines the step is 23,
                            ' so the rules fall at 573 to 734.
                            For kpos = 573 + Mamezu(0, PrtPage) * 74 To 735 + Mamezu(0, PrtPage) * 14 - ((10 - 2) - TextLine(0, PrtPage)) * 2.95 Step (161 - Mamezu(0, PrtPage) * 60 - ((10 - 2) - TextLine(0, PrtPage)) * 2.95) / (TextLine(0, PrtPage) - 1)
                                If D_TextLine <> 0 Then
                                    pcb.moveTo(393 + CovSpaceAdd, kpos)
                                    pcb.lineTo(561 + CovSpaceAdd, kpos)
                                End If
                                FontX = 394
                                FontY = 0
                                RTxtWord.Rtf = TextTmp(jb, 0, PrtPage)
                                If Not RTxtWord.Text = "" Then
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        FontY = FontY + LblText.Width
                                    Next i
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        cnt.setColorFill(RTxtWord.SelectionColor)
                                        cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                        cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                        cnt.showText(LblText.Text)
                                        pcb.stroke()
                                        FontX = FontX + LblText.Width * (168 / FontY)
                                    Next i
                                End If
                                jb = jb - 1
                            Next kpos

                            jb = TextLine(1, PrtPage) - 1
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            ' Slot 1's body rules run from 162 to 324, using the same offsets, 76
                            ' and 238, as the portrait slots of layout 1.
                            For kpos = 162 + Mamezu(1, PrtPage) * 74 To 324 + Mamezu(1, PrtPage) * 14 - ((10 - 2) - TextLine(1, PrtPage)) * 2.95 Step (161 - Mamezu(1, PrtPage) * 60 - ((10 - 2) - TextLine(1, PrtPage)) * 2.95) / (TextLine(1, PrtPage) - 1)
                                If D_TextLine <> 0 Then
                                    pcb.moveTo(393 + CovSpaceAdd, kpos)
                                    pcb.lineTo(561 + CovSpaceAdd, kpos)
                                End If
                                FontX = 394
                                FontY = 0
                                RTxtWord.Rtf = TextTmp(jb, 1, PrtPage)
                                If Not RTxtWord.Text = "" Then
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        FontY = FontY + LblText.Width
                                    Next i
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        cnt.setColorFill(RTxtWord.SelectionColor)
                                        cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                        cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                        cnt.showText(LblText.Text)
                                        pcb.stroke()
                                        FontX = FontX + LblText.Width * (168 / FontY)
                                    Next i
                                End If
                                jb = jb - 1
                            Next kpos
                            pcb.stroke()
                        ' Layout 3 turns layout 2 upside down: slot 0 is a portrait frame at x 82,
                        ' y 449 to 782, and slot 1 is a landscape frame at x 39, y 78 to 328.
                        Case 3
                            pcb = gp
                            If D_PDF_TitleF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            On Error GoTo Erl

                            '写真書き込み
                            CovSpaceAdd = 0
                            ' Slot 1's photo is centred at 205.5 and 203 (78 + 125), with its
                            ' overlay at 41, 80 and the placeholder at y 193.
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = 189
                            If FilePath(1, PrtPage) <> "" Then
                                tmpImg4 = New Bitmap(FilePath(1, PrtPage))
                                tmpImg(1) = New Bitmap(tmpImg4, PrintImgQ, PrintImgQ / (tmpImg4.Width / tmpImg4.Height))
                                tmpImg4.Dispose()
                                Select Case PhotoTurn(1, PrtPage)
                                    Case 0
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                    Case 1
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                    Case 2
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                    Case 3
                                        tmpImg(1).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                End Select
                                MojiScale1 = tmpImg(1).Width / tmpImg(1).Height
                                If MojiScale1 >= 1.33 Then
                                    MojiWidth = 328
                                    MojiHeight = MojiWidth / MojiScale1
                                Else
                                    MojiWidth = 245 * MojiScale1
                                    MojiHeight = 245
                                End If
                                'PRINTIMGパスから一旦画像を書き出し
                                tmpImg(1).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                sImg.setAbsolutePosition(205.5 - MojiWidth / 2 + CovSpaceAdd, 203 - MojiHeight / 2)
                                worddoc.add(sImg)
                                If DrawPath(1, PrtPage) <> "" Then
                                    sImg = com.lowagie.text.Image.getInstance(DrawPath(1, PrtPage))
                                    sImg.scaleAbsolute(329, 246)
                                    sImg.setAbsolutePosition(41 + CovSpaceAdd, 80)
                                    worddoc.add(sImg)
                                End If
                            ElseIf D_Blank = True Then
                                cnt.setColorFill(Color.Gray)
                                If D_Yohaku <> "" Then
                                    cnt.setFontAndSize(jt, 12)
                                    cnt.setTextMatrix(195 + CovSpaceAdd, 130 + 63)
                                    cnt.showText(D_Yohaku)
                                End If
                            End If

                            CovSpaceAdd = 0
                            ' Slot 0's portrait photo is centred at 207 and 616. Its overlay
                            ' starts at 451 and the white strips at 449, and the placeholder sits
                            ' at 619.
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = 189
                            If FilePath(0, PrtPage) <> "" Then
                                tmpImg7 = New Bitmap(FilePath(0, PrtPage))
                                tmpImg(0) = New Bitmap(tmpImg7, PrintImgQ, PrintImgQ / (tmpImg7.Width / tmpImg7.Height))
                                tmpImg7.Dispose()
                                Select Case PhotoTurn(0, PrtPage)
                                    Case 0
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                    Case 1
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                    Case 2
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                    Case 3
                                        tmpImg(0).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                End Select
                                MojiScale1 = tmpImg(0).Width / tmpImg(0).Height
                                If MojiScale1 >= 0.75 Then
                                    MojiWidth = 246
                                    MojiHeight = MojiWidth / MojiScale1
                                Else
                                    MojiWidth = 329 * MojiScale1
                                    MojiHeight = 329
                                End If
                                'PRINTIMGパスから一旦画像を書き出し
                                tmpImg(0).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                sImg.setAbsolutePosition(207 - MojiWidth / 2 + CovSpaceAdd, 616 - MojiHeight / 2)
                                worddoc.add(sImg)
                                If DrawPath(0, PrtPage) <> "" Then
                                    pcb.setLineDash(1)
                                    pcb.setColorStroke(Color.White)
                                    sImg = com.lowagie.text.Image.getInstance(DrawPath(0, PrtPage))
                                    sImg.scaleAbsolute(438, 329)
                                    sImg.setAbsolutePosition(-11 + CovSpaceAdd, 451)
                                    pcb.rectangle(330 + CovSpaceAdd, 449, 100, 333)
                                    pcb.rectangle(-11 + CovSpaceAdd, 449, 95, 333)
                                    pcb.setColorFill(Color.White)
                                    pcb.closePathFillStroke()
                                    worddoc.add(sImg)
                                End If
                            ElseIf D_Blank = True Then
                                cnt.setColorFill(Color.Gray)
                                If D_Yohaku <> "" Then
                                    cnt.setFontAndSize(jt, 12)
                                    cnt.setTextMatrix(195 + CovSpaceAdd, 445 + 174)
                                    cnt.showText(D_Yohaku)
                                End If
                            End If

                            '罫線描画

                            pcb.setColorStroke(Color.Black)
                            pcb.setLineWidth(0.4 * D_PhotoLine)
                            Select Case D_PhotoStyle
                                Case 1
                                    pcb.setLineDash(1)
                                Case 2
                                    pcb.setLineDash(4, 4, 5)
                                Case 3
                                    pcb.setLineDash(1, 1, 0)
                                Case 4
                                    pcb.setLineDash(1)
                            End Select
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = 189
                            If D_PhotoLine <> 0 Then pcb.rectangle(82 + CovSpaceAdd, 449, 250, 333)
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = 189
                            If D_PhotoLine <> 0 Then pcb.rectangle(39 + CovSpaceAdd, 78, 333, 250)
                            ' The small boxes sit at 502 (449 + 53) for slot 0 and at 78 for slot
                            ' 1, level with its frame bottom.
                            If Mamezu(0, PrtPage) = 1 Then
                                CovSpaceAdd = 0
                                If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                                If D_PhotoLine <> 0 Then pcb.rectangle(416 + CovSpaceAdd, 502, 124, 94)
                            End If
                            If Mamezu(1, PrtPage) = 1 Then
                                CovSpaceAdd = 0
                                If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                                If D_PhotoLine <> 0 Then pcb.rectangle(416 + CovSpaceAdd, 78, 124, 94)
                            End If
                            ppos = 1
                            ' ypos 78 goes with slot 1 and 502 with slot 0, one step of 424 apart.
                            For ypos = 78 To 502 Step 424
                                CovSpaceAdd = 0
                                If PT_Change(ppos, PrtPage) = True Then CovSpaceAdd = -354
                                '図入れ
                                If MamePath(ppos, PrtPage) <> "" And Mamezu(ppos, PrtPage) = 1 Then
                                    tmpImg7 = New Bitmap(MamePath(ppos, PrtPage))
                                    tmpImg(ppos) = New Bitmap(tmpImg7, PrintImgQ / 2, PrintImgQ / 2 / (tmpImg7.Width / tmpImg7.Height))
                                    tmpImg7.Dispose()
                                    Select Case MameTurn(ppos, PrtPage)
                                        Case 0
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.RotateNoneFlipNone)
                                        Case 1
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                                        Case 2
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate180FlipNone)
                                        Case 3
                                            tmpImg(ppos).RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
                                    End Select
                                    MojiScale1 = tmpImg(ppos).Width / tmpImg(ppos).Height
                                    If MojiScale1 >= 1.33 Then
                                        MojiWidth = 121
                                        MojiHeight = MojiWidth / MojiScale1
                                    Else
                                        MojiWidth = 90 * MojiScale1
                                        MojiHeight = 90
                                    End If
                                    'PRINTIMGパスから一旦画像を書き出し
                                    tmpImg(ppos).Save(EnvPath & "/temp.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                    sImg = com.lowagie.text.Image.getInstance(EnvPath & "/temp.jpg")
                                    sImg.scaleAbsolute(MojiWidth, MojiHeight)
                                    sImg.setAbsolutePosition(478 - MojiWidth / 2 + CovSpaceAdd, (ypos + 47) - MojiHeight / 2)
                                    worddoc.add(sImg)
                                End If
                                pcb.stroke()
                                ppos = ppos - 1
                            Next ypos

                            pcb.setLineWidth(0.4 * D_TextLine) '罫線描画
                            Select Case D_TextStyle
                                Case 1
                                    pcb.setLineDash(1)
                                Case 2
                                    pcb.setLineDash(4, 4, 5)
                                Case 3
                                    pcb.setLineDash(1, 1, 0)
                                Case 4
                                    pcb.setLineDash(1)
                            End Select
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            ' The title rules lie at 716 (449 + 267) for slot 0 and at 295 (78 +
                            ' 217) for slot 1, and the titles are drawn at 719 and 298.
                            If D_TextLine <> 0 Then
                                pcb.moveTo(393 + CovSpaceAdd, 716)
                                pcb.lineTo(561 + CovSpaceAdd, 716)
                            End If
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            If D_TextLine <> 0 Then
                                pcb.moveTo(393 + CovSpaceAdd, 295)
                                pcb.lineTo(561 + CovSpaceAdd, 295)
                            End If
                            If D_PDF_TitleF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            FontX = 394
                            FontY = 0
                            RTxtWord.Rtf = TextTmp(8, 0, PrtPage)
                            If Not RTxtWord.Text = "" Then
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    FontY = FontY + LblText.Width
                                Next i
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    cnt.setColorFill(RTxtWord.SelectionColor)
                                    cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                    cnt.setTextMatrix(FontX + CovSpaceAdd, 719)
                                    cnt.showText(LblText.Text)
                                    pcb.stroke()
                                    FontX = FontX + LblText.Width * (168 / FontY)
                                Next i
                            End If
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            FontX = 394
                            FontY = 0
                            RTxtWord.Rtf = TextTmp(8, 1, PrtPage)
                            If Not RTxtWord.Text = "" Then
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    FontY = FontY + LblText.Width
                                Next i
                                For i = 0 To RTxtWord.TextLength
                                    RTxtWord.SelectionStart = i
                                    RTxtWord.SelectionLength = 1
                                    LblText.Text = RTxtWord.SelectedText
                                    LblText.Font = RTxtWord.SelectionFont
                                    cnt.setColorFill(RTxtWord.SelectionColor)
                                    cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                    cnt.setTextMatrix(FontX + CovSpaceAdd, 298)
                                    cnt.showText(LblText.Text)
                                    pcb.stroke()
                                    FontX = FontX + LblText.Width * (168 / FontY)
                                Next i
                            End If
                            If D_PDF_TextF = 1 Then
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                            Else
                                jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                            End If
                            'テキスト書き込み
                            CovSpaceAdd = 0
                            If PT_Change(0, PrtPage) = True Then CovSpaceAdd = -354
                            jb = TextLine(0, PrtPage) - 1
                            ' Slot 0's rules span 525 to 687 (449 + 76 to 449 + 238), the portrait
                            ' offsets.
                            For kpos = 525 + Mamezu(0, PrtPage) * 74 To 687 + Mamezu(0, PrtPage) * 14 - ((10 - 2) - TextLine(0, PrtPage)) * 2.95 Step (161 - Mamezu(0, PrtPage) * 60 - ((10 - 2) - TextLine(0, PrtPage)) * 2.95) / (TextLine(0, PrtPage) - 1)
                                If D_TextLine <> 0 Then
                                    pcb.moveTo(393 + CovSpaceAdd, kpos)
                                    pcb.lineTo(561 + CovSpaceAdd, kpos)
                                End If
                                FontX = 394
                                FontY = 0
                                RTxtWord.Rtf = TextTmp(jb, 0, PrtPage)
                                If Not RTxtWord.Text = "" Then
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        FontY = FontY + LblText.Width
                                    Next i
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        cnt.setColorFill(RTxtWord.SelectionColor)
                                        cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                        cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                        cnt.showText(LblText.Text)
                                        pcb.stroke()
                                        FontX = FontX + LblText.Width * (168 / FontY)
                                    Next i
                                End If
                                jb = jb - 1
                            Next kpos
                            CovSpaceAdd = 0
                            If PT_Change(1, PrtPage) = True Then CovSpaceAdd = -354
                            jb = TextLine(1, PrtPage) - 1
                            ' Slot 1's rules span 101 to 263 (78 + 23 to 78 + 185), the landscape
                            ' offsets of layout 0.
                            For kpos = 101 + Mamezu(1, PrtPage) * 74 To 263 + Mamezu(1, PrtPage) * 14 - ((10 - 2) - TextLine(1, PrtPage)) * 2.95 Step (161 - Mamezu(1, PrtPage) * 60 - ((10 - 2) - TextLine(1, PrtPage)) * 2.95) / (TextLine(1, PrtPage) - 1)
                                If D_TextLine <> 0 Then
                                    pcb.moveTo(393 + CovSpaceAdd, kpos)
                                    pcb.lineTo(561 + CovSpaceAdd, kpos)
                                End If
                                FontX = 394
                                FontY = 0
                                RTxtWord.Rtf = TextTmp(jb, 1, PrtPage)
                                If Not RTxtWord.Text = "" Then
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        FontY = FontY + LblText.Width
                                    Next i
                                    For i = 0 To RTxtWord.TextLength
                                        RTxtWord.SelectionStart = i
                                        RTxtWord.SelectionLength = 1
                                        LblText.Text = RTxtWord.SelectedText
                                        LblText.Font = RTxtWord.SelectionFont
                                        cnt.setColorFill(RTxtWord.SelectionColor)
                                        cnt.setFontAndSize(jt, LblText.Font.Size - 1)
                                        cnt.setTextMatrix(FontX + CovSpaceAdd, kpos + 2)
                                        cnt.showText(LblText.Text)
                                        pcb.stroke()
                                        FontX = FontX + LblText.Width * (168 / FontY)
                                    Next i
                                End If
                                jb = jb - 1

                            Next kpos
                            pcb.stroke()
                    End Select

                    ' Page numbers use the text face at 10 points, in black, at x 522, y 45 near
                    ' the bottom right. The number is computed before the & joins, since + binds
                    ' tighter: D_CountStart 5 on PrtPage 3 prints "- 7 -".
                    If D_PDF_TextF = 1 Then
                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msmincho.ttc,0", "Identity-H", False)
                    Else
                        jt = com.lowagie.text.pdf.BaseFont.createFont(FontPath & "msgothic.ttc,0", "Identity-H", False)
                    End If
                    cnt.setColorFill(Color.Black)
                    If D_PagePrint = True Then
                        cnt.setFontAndSize(jt, 10)
                        cnt.setTextMatrix(522, 45)
                        cnt.showText("- " & D_CountStart + PrtPage - 1 & " -")
                    End If
                    ' endText closes the block opened at the start of the page. Only then is gp,
                    ' which holds the page's rules and frames, added to the document.
                    .endText()
                End With
                worddoc.add(gp)

            Next PrtPage
        End If
        ' close finishes and writes out the PDF, and the temporary JPEG is removed afterwards.
        worddoc.close()
        System.IO.File.Delete(EnvPath & "/temp.jpg")
        ' The pages above scaled their photos into tmpImg, which holds the photos shown on screen:
        ' the page on screen reads its own again, as after printing.
        ImgCash()
        ' The measuring label, status text and progress bar are reset before the success message.
        LblText.Text = ""
        lblStatus.Text = ""
        ProBar.Value = 0
        ProBar.Visible = False
        MsgBox("正常に出力されました。", MsgBoxStyle.Information, "PDF出力")
        ' Exit Sub keeps the normal path from running into the two error handlers below.
        Exit Sub
Erl:
        ' Resume Next continues with the statement after the one that failed. The page is still
        ' finished, without the image or call that raised the error. The scaled photos, the
        ' temporary JPEG and the last image are dropped first, so the statements after an image
        ' that could not be read find none of an earlier slot or page to add, and its slot stays
        ' empty.
        Array.Clear(tmpImg, 0, tmpImg.Length)
        System.IO.File.Delete(EnvPath & "/temp.jpg")
        sImg = Nothing
        Resume Next
' This handler is reached for failures between the handler set after the document was created and
' the first On Error GoTo Erl. The progress display is cleared first.
jump:
        lblStatus.Text = ""
        ProBar.Value = 0
        ProBar.Visible = False
        ' The file-in-use message is shown only when Err.LastDllError equals &H20; any other value
        ' gives the message about the J# package.
        If Err.LastDllError <> &H20 Then
            MsgBox("【Visual J#2.0パッケージ】が正しくインストールされていない可能性があります。" & vbCr & "ヘルプファイルを参照の上、パッケージをインストールしてください。", MsgBoxStyle.Exclamation, "この機能を使用するには【Visual J#2.0パッケージ】が必要です。")
        Else
            MsgBox("ファイルが使用中です。PDFファイルを開いている場合は閉じてください。", MsgBoxStyle.Exclamation, "ファイルオープンエラー")
        End If
        ' The document was never closed, so the unfinished PDF's file is released here.
        If pdfOut IsNot Nothing Then pdfOut.Close()
    End Sub
End Class
