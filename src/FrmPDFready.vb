Public Class FrmPDFready
    ''' <summary>
    ''' The quality levels are the print multiplier (1 to 3); the PDF resamples photos to
    ''' 400 pixels per level, the width printing uses for the same level.
    ''' </summary>
    Private Sub FrmPDFready_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Closing the dialog any other way than OK counts as a cancel.
        Cxl = True
        NudStart.Maximum = MaxPage
        NudLast.Maximum = MaxPage
        NudLast.Value = MaxPage
        Select Case PrintImgQ
            Case 1
                RdbQLow.Checked = True
            Case 3
                RdbQHigh.Checked = True
        End Select
    End Sub

    Private Sub NudStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NudStart.ValueChanged
        ' The last page never comes before the first one.
        NudLast.Minimum = NudStart.Value
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        CoverPrint = ChkCover.Checked
        startPrtPage = NudStart.Value
        LastPrtPage = NudLast.Value
        ' PDF_Save reads PrintImgQ as a pixel width; its callers put the multiplier back.
        If RdbQLow.Checked Then
            PrintImgQ = 400
        ElseIf RdbQHigh.Checked Then
            PrintImgQ = 1200
        Else
            PrintImgQ = 800
        End If
        Cxl = False
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Cxl = True
        Me.Close()
    End Sub
End Class
