''' <summary>
''' Print dialog opened by PrintReady. It sets the globals that FilePrint reads: printer, copies,
''' page range, cover, index, colour, duplex, paper sizes and print quality. OK clears Cxl; Cancel,
''' or closing the dialog any other way, leaves it set so that nothing is printed.
''' </summary>
Public Class FrmPrint

    Private Sub FrmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cxl = True
        ' The default printer comes first and is chosen.
        Dim ps As New Printing.PrinterSettings
        For Each n As String In Printing.PrinterSettings.InstalledPrinters
            If n = ps.PrinterName Then CmbPrinter.Items.Insert(0, n) Else CmbPrinter.Items.Add(n)
        Next
        NumStart.Maximum = MaxPage
        NumLast.Maximum = MaxPage
        NumLast.Value = MaxPage
        RdbColor.Checked = PageColor
        RdbMono.Checked = Not PageColor
        ChkRyomen.Checked = Ryomen
        ' PrintImgQ is the multiplier of the printed image size, 1 to 3.
        CmbQuality.SelectedIndex = Math.Min(Math.Max(PrintImgQ, 1), 3) - 1
        If CmbPrinter.Items.Count > 0 Then CmbPrinter.SelectedIndex = 0 Else BtnOK.Enabled = False
    End Sub

    Private Sub CmbPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPrinter.SelectedIndexChanged
        Dim ps As New Printing.PrinterSettings
        ps.PrinterName = CmbPrinter.Text
        ' A3 is offered only where the printer lists it, as FilePrint chooses the paper by its kind.
        SupA3 = False
        For Each p As Printing.PaperSize In ps.PaperSizes
            If p.Kind = Printing.PaperKind.A3 Then SupA3 = True
        Next
        SizeList(CmbSize, D_PrintSize)
        SizeList(CmbSizeC, D_PrintSizeC)
        ChkRyomen.Enabled = ps.CanDuplex
        If Not ps.CanDuplex Then ChkRyomen.Checked = False
    End Sub

    ''' <summary>
    ''' Fills a paper list with A4, and A3 when SupA3, keeping the size shown before (or size)
    ''' where the printer has it.
    ''' </summary>
    Private Sub SizeList(ByVal cmb As ComboBox, ByVal size As String)
        If cmb.Text <> "" Then size = cmb.Text
        cmb.Items.Clear()
        cmb.Items.Add("A4")
        If SupA3 Then cmb.Items.Add("A3")
        cmb.SelectedIndex = Math.Max(cmb.Items.IndexOf(size), 0)
    End Sub

    Private Sub NumStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumStart.ValueChanged
        ' The last page never comes before the first.
        NumLast.Minimum = NumStart.Value
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        PrinterN = CmbPrinter.Text
        PrtPage_bu = NumCopy.Value
        startPrtPage = NumStart.Value
        LastPrtPage = NumLast.Value
        CoverPrint = ChkCover.Checked
        ' 0: no index, 1: the index with the pages, 2: the index alone.
        If RdbIndexNo.Checked Then
            IndexPrint = 0
        ElseIf RdbIndexWith.Checked Then
            IndexPrint = 1
        Else
            IndexPrint = 2
        End If
        PageColor = RdbColor.Checked
        Ryomen = ChkRyomen.Checked
        D_PrintSize = CmbSize.Text
        D_PrintSizeC = CmbSizeC.Text
        PrintImgQ = CmbQuality.SelectedIndex + 1
        Cxl = False
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Cxl = True
        Me.Close()
    End Sub

End Class
