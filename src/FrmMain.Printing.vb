' Drives printing and print preview of the cover, index and content pages, plus the trackbar that
' picks the shown page. FilePrint, Indexpreview and Printpreview first check that page 1 has
' content. They then run PrePrint to pad titles and text lines to one full line in TextTmp, pick
' the paper, and call Print or open a preview dialog on the PrintDocument objects. Those objects'
' BeginPrint handler resets PrtPage and RyoumenH. The methods share form state such as PrtPage,
' startPrtPage, LastPrtPage and CoverPrint, and each ends by showing Screen again and redrawing
' the page.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.IO.File
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to 0 before each page or index job, both in FilePrint and in the BeginPrint handler.
    ''' </summary>
    Private RyoumenH As Short
    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class attach the trackbar and print-document
    ''' events.
    ''' </summary>
    Friend WithEvents LblPage As System.Windows.Forms.Label
    Friend WithEvents TrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents PrtCoverPage As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrtDocPage As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrtPreviewCover As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrtPreviewDoc As System.Windows.Forms.PrintPreviewDialog

    ''' <summary>
    ''' The label follows every value change, including dragging and the Escape reset below, while
    ''' the page itself moves only on mouse release or Enter.
    ''' </summary>
    Private Sub TrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar.ValueChanged
        LblPage.Text = "Page " & TrackBar.Value & "/ " & MaxPage
    End Sub

    Private Sub TrackBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBar.MouseUp
        ' Releasing on the page already shown does nothing, so a click without movement doesn't
        ' reload it.
        If TrackBar.Value = Page Then Exit Sub
        TrackbarMove()
    End Sub

    Private Sub TrackBar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TrackBar.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            TrackbarMove()
        End If
        ' Escape drops the pending choice by putting the trackbar back on the current Page, which
        ' also resets the label through ValueChanged.
        If e.KeyChar = Chr(27) Then
            e.Handled = True
            TrackBar.Value = Page
        End If
    End Sub

    ''' <summary>
    ''' Prints the whole job PrtPage_bu times over. Each pass prints the cover when CoverPrint is
    ''' set, the index when IndexPrint is nonzero, and the content pages unless LastPrtPage is 0 or
    ''' IndexPrint is 2.
    ''' </summary>
    Private Sub FilePrint()
        Dim prtword As String
        Dim I As Short
        ' The joined cover fields are empty only when every field is empty; the cover is then
        ' skipped and CoverPrint is left False afterwards.
        prtword = TxtAddress.Text & _
                    TxtCoName.Text & _
                    TxtDate1.Text & TxtDate2.Text & _
                    TxtMonth1.Text & TxtMonth2.Text & _
                    TxtPlace.Text & _
                    TxtTitle.Text & _
                    TxtYear1.Text & TxtYear2.Text & _
                    TxtNoYear.Text & TxtKou.Text

        If prtword = "" And CoverPrint = True Then
            Call MsgBox("現場情報が未入力の為、表紙は出力されません。", MsgBoxStyle.Information, "印刷データ確認")
            CoverPrint = False
        End If

        ' Page 1 (second index 1) counts as empty when its three file paths and the plain text of
        ' each text and title RTF, read through RTxtWord, are all empty. Content printing is
        ' turned off only when, in addition, the range ends at page 1.
        prtword = FilePath(1, 1) & FilePath(2, 1) & FilePath(0, 1)
        For I = 0 To 2
            RTxtWord.Rtf = TextData(I, 1)
            prtword = prtword & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(I, 1)
            prtword = prtword & RTxtWord.Text
        Next
        If prtword = "" And LastPrtPage = 1 Then
            Call MsgBox("メインページに印刷データがありません。", MsgBoxStyle.Information, "印刷データ確認")
            LastPrtPage = 0
        End If

        lblStatus.Text = "ページ印刷実行中．．．"
        Refresh()

        ' Must run before any Print call so that TextTmp holds the padded text.
        Call PrePrint()

        PrtCoverPage.PrinterSettings.PrinterName = PrinterN
        PrtDocPage.PrinterSettings.PrinterName = PrinterN
        PrtIndexPage.PrinterSettings.PrinterName = PrinterN
        ' A preview under Mono leaves its own controller on the document it showed, which would
        ' print into the preview again; these are the default controllers of Windows Forms. A
        ' preview in turn keeps a status-dialog controller that it finds, which would send its
        ' pages to the printer, so they are cleared after the print below.
        PrtCoverPage.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
        PrtIndexPage.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
        PrtDocPage.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
        PrtDocPage.DefaultPageSettings.Color = PageColor
        ' Each job starts simplex; it is switched to vertical below only when Ryomen is set and
        ' the printer can duplex.
        If PrtDocPage.PrinterSettings.CanDuplex Then PrtDocPage.PrinterSettings.Duplex = Printing.Duplex.Simplex

        Dim pp As Short
        For pp = 1 To PrtPage_bu
            Dim ps As System.Drawing.Printing.PaperKind
            If CoverPrint Then
                If D_PrintSizeC = "A4" Then
                    Dim ps0 As System.Drawing.Printing.PaperSize
                    ps = Printing.PaperKind.A4
                    ' Takes the printer's paper entry whose Kind is A4. If several match, the last
                    ' one wins; if none does, the paper size stays as it was.
                    For Each ps0 In PrtCoverPage.PrinterSettings.PaperSizes
                        If ps0.Kind = ps Then PrtCoverPage.DefaultPageSettings.PaperSize = ps0
                    Next
                    PrtCoverPage.DefaultPageSettings.Landscape = False
                Else
                    Dim ps0 As System.Drawing.Printing.PaperSize
                    ps = Printing.PaperKind.A3
                    For Each ps0 In PrtCoverPage.PrinterSettings.PaperSizes
                        If ps0.Kind = ps Then PrtCoverPage.DefaultPageSettings.PaperSize = ps0
                    Next
                    ' A3 prints landscape and A4 portrait; any D_PrintSizeC other than A4 is
                    ' treated as A3.
                    PrtCoverPage.DefaultPageSettings.Landscape = True
                End If
                PrtCoverPage.Print()
            End If

            If PrtDocPage.PrinterSettings.CanDuplex = True AndAlso Ryomen = True Then
                PrtDocPage.PrinterSettings.Duplex = Printing.Duplex.Vertical
            End If

            RyoumenH = 0
            PrtPage = startPrtPage

            ' A nonzero IndexPrint prints the index; the value 2 also suppresses the content pages
            ' below.
            If IndexPrint <> 0 Then
                Dim ps0 As System.Drawing.Printing.PaperSize
                ps = Printing.PaperKind.A4
                For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
                    If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
                Next
                PrtDocPage.DefaultPageSettings.Landscape = False
                PrtIndexPage.Print()
            End If

            PrtPage = startPrtPage
            ' The Then branch is empty, so content pages print only when LastPrtPage isn't 0 and
            ' IndexPrint isn't 2; for example, IndexPrint = 2 yields the index alone.
            If LastPrtPage = 0 Or IndexPrint = 2 Then
            Else
                If D_PrintSize = "A4" Then
                    Dim ps0 As System.Drawing.Printing.PaperSize
                    ps = Printing.PaperKind.A4
                    For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
                        If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
                    Next
                    PrtDocPage.DefaultPageSettings.Landscape = False
                Else
                    Dim ps0 As System.Drawing.Printing.PaperSize
                    ps = Printing.PaperKind.A3
                    For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
                        If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
                    Next
                    PrtDocPage.DefaultPageSettings.Landscape = True
                End If
                PrtDocPage.Print()
            End If

        Next
        PrtCoverPage.PrintController = Nothing
        PrtIndexPage.PrintController = Nothing
        PrtDocPage.PrintController = Nothing

        ' Restores the on-screen page after the job, as each preview does.
        Screen.Visible = True
        ImgCash()
        PageReflesh()
        lblStatus.Text = ""
    End Sub

    Private Sub Coverpreview()
        Dim prtword As String
        prtword = TxtAddress.Text & _
                    TxtCoName.Text & _
                    TxtDate1.Text & TxtDate2.Text & _
                    TxtMonth1.Text & TxtMonth2.Text & _
                    TxtPlace.Text & _
                    TxtTitle.Text & _
                    TxtYear1.Text & TxtYear2.Text & _
                    TxtNoYear.Text & TxtKou.Text

        ' Unlike FilePrint, empty cover fields cancel the preview instead of switching the cover
        ' off.
        If prtword = "" Then
            Call MsgBox("現場情報が入力されていません。", MsgBoxStyle.Information, "プレビューデータ確認")
            Exit Sub
        End If

        Dim ps0 As System.Drawing.Printing.PaperSize
        Dim ps As System.Drawing.Printing.PaperKind

        If D_PrintSizeC = "A4" Then
            ps = Printing.PaperKind.A4
            For Each ps0 In PrtCoverPage.PrinterSettings.PaperSizes
                If ps0.Kind = ps Then PrtCoverPage.DefaultPageSettings.PaperSize = ps0
            Next
            PrtCoverPage.DefaultPageSettings.Landscape = False
        Else
            ps = Printing.PaperKind.A3
            For Each ps0 In PrtCoverPage.PrinterSettings.PaperSizes
                If ps0.Kind = ps Then PrtCoverPage.DefaultPageSettings.PaperSize = ps0
            Next
            PrtCoverPage.DefaultPageSettings.Landscape = True
        End If

        PrtPreviewCover.Icon = Me.Icon
        PrtPreviewCover.WindowState = FormWindowState.Maximized
        PrtPreviewCover.Text = "メインページの印刷プレビュー"
        PrtPreviewCover.ShowDialog()
        Screen.Visible = True
        ImgCash()
        PageReflesh()
    End Sub

    Private Sub Indexpreview()
        Dim ps0 As System.Drawing.Printing.PaperSize
        Dim ps As System.Drawing.Printing.PaperKind

        Dim prtword As String
        Dim I As Short
        ' Previews always span pages 1 to MaxPage, overwriting any range a print job set, so the
        ' empty check below stops the preview only when MaxPage is 1.
        LastPrtPage = MaxPage
        startPrtPage = 1
        PrtPage = 1

        prtword = FilePath(1, 1) & FilePath(2, 1) & FilePath(0, 1)
        For I = 0 To 2
            RTxtWord.Rtf = TextData(I, 1)
            prtword = prtword & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(I, 1)
            prtword = prtword & RTxtWord.Text
        Next
        If prtword = "" And LastPrtPage = 1 Then
            Call MsgBox("メインページに印刷データがありません。", MsgBoxStyle.Information, "印刷データ確認")
            Exit Sub
        End If

        Refresh()

        Call PrePrint()
        ' D_PagePrint is the inverse of RdbPrintNo. CShort throws if txtStartPage isn't numeric or
        ' lies outside Short range.
        If RdbPrintNo.Checked = True Then D_PagePrint = False Else D_PagePrint = True
        D_CountStart = CShort(txtStartPage.Text)

        PrtDocPage.DefaultPageSettings.Landscape = False
        ps = Printing.PaperKind.A4
        For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
            If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
        Next
        PrtPreviewIndex.Text = "インデックスページプレビュー"
        PrtPreviewIndex.Icon = Me.Icon
        PrtPreviewIndex.WindowState = FormWindowState.Maximized
        PrtPreviewIndex.ShowDialog()

        Screen.Visible = True
        ImgCash()
        PageReflesh()
    End Sub

    Private Sub Printpreview()
        Dim ps0 As System.Drawing.Printing.PaperSize
        Dim ps As System.Drawing.Printing.PaperKind

        Dim prtword As String
        Dim I As Short
        LastPrtPage = MaxPage
        startPrtPage = 1
        PrtPage = 1

        prtword = FilePath(1, 1) & FilePath(2, 1) & FilePath(0, 1)
        For I = 0 To 2
            RTxtWord.Rtf = TextData(I, 1)
            prtword = prtword & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(I, 1)
            prtword = prtword & RTxtWord.Text
        Next
        If prtword = "" And LastPrtPage = 1 Then
            Call MsgBox("メインページに印刷データがありません。", MsgBoxStyle.Information, "印刷データ確認")
            Exit Sub
        End If

        Refresh()

        Call PrePrint()
        If RdbPrintNo.Checked = True Then D_PagePrint = False Else D_PagePrint = True
        D_CountStart = CShort(txtStartPage.Text)

        ' Same paper choice as FilePrint: A4 portrait, anything else A3 landscape.
        If D_PrintSize = "A4" Then
            PrtDocPage.DefaultPageSettings.Landscape = False
            ps = Printing.PaperKind.A4
            For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
                If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
            Next
        Else
            ps = Printing.PaperKind.A3
            For Each ps0 In PrtDocPage.PrinterSettings.PaperSizes
                If ps0.Kind = ps Then PrtDocPage.DefaultPageSettings.PaperSize = ps0
            Next
            PrtDocPage.DefaultPageSettings.Landscape = True
        End If

        PrtPreviewDoc.Text = "印刷プレビュー"
        PrtPreviewDoc.Icon = Me.Icon
        PrtPreviewDoc.WindowState = FormWindowState.Maximized
        PrtPreviewDoc.ShowDialog()


        Screen.Visible = True
        ImgCash()
        PageReflesh()
    End Sub


    ''' <summary>
    ''' For every page K and slot I, pads the photo title and the eight text lines in TextTmp slots
    ''' 0 to 7 with full-width spaces until each exactly fills one line of RTxtWord. The padded
    ''' title goes into slot 8. The result depends on RTxtWord's current width and fonts.
    ''' </summary>
    Private Sub PrePrint()
        Dim I, J, K As Short
        For K = 1 To MaxPage
            For I = 0 To 2
                RTxtWord.Rtf = PhotoTitle(I, K)
                Do
                    RTxtWord.Select(RTxtWord.TextLength, 0)
                    RTxtWord.SelectedText = "　"
                    RTxtWord.SelectionStart = 0
                    RTxtWord.SelectionLength = RTxtWord.TextLength
                Loop While RTxtWord.GetLineFromCharIndex(RTxtWord.SelectionLength) = 0
                ' Drops the last space added, which is the one that wrapped, keeping the text one
                ' line long.
                ' Mono empties a selection that ends where the line wraps: it is made unwrapped.
                RTxtWord.WordWrap = False
                RTxtWord.SelectionLength = RTxtWord.TextLength - 1
                TextTmp(8, I, K) = RTxtWord.SelectedRtf
                RTxtWord.WordWrap = True

                ' Text padded by an earlier run already fills the line, so it gains one space that
                ' wraps at once and loses it again; repeated previews don't grow it.
                For J = 0 To 7
                    RTxtWord.Rtf = TextTmp(J, I, K)
                    Do
                        RTxtWord.Select(RTxtWord.TextLength, 0)
                        RTxtWord.SelectedText = "　"
                        RTxtWord.SelectionStart = 0
                        RTxtWord.SelectionLength = RTxtWord.TextLength
                    Loop While RTxtWord.GetLineFromCharIndex(RTxtWord.SelectionLength) = 0
                    RTxtWord.WordWrap = False
                    RTxtWord.SelectionLength = RTxtWord.TextLength - 1
                    TextTmp(J, I, K) = RTxtWord.SelectedRtf
                    RTxtWord.WordWrap = True

                Next

            Next
        Next
    End Sub

    ''' <summary>
    ''' Every print or preview of the pages or the index starts from the first page of the range,
    ''' on a front side, whatever page the previous job ended on.
    ''' </summary>
    Private Sub PrtPage_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrtDocPage.BeginPrint, PrtIndexPage.BeginPrint
        PrtPage = startPrtPage
        RyoumenH = 0
    End Sub

    ''' <summary>
    ''' Draws s with its top left corner at x, y in page units, as g.DrawString(s, f, b, x, y) does.
    ''' Mono's libgdiplus takes DrawString's x and y as device units whatever the PageUnit, but
    ''' converts a translation, so the text is moved there and drawn at 0, 0.
    ''' </summary>
    Private Sub PrtString(ByVal g As Graphics, ByVal s As String, ByVal f As Font, ByVal b As Brush, ByVal x As Single, ByVal y As Single)
        ' Save and Restore keep the translation from carrying over to later drawing on g.
        Dim st As Drawing2D.GraphicsState = g.Save()
        g.TranslateTransform(x, y)
        g.DrawString(s, f, b, 0, 0)
        g.Restore(st)
    End Sub

End Class
