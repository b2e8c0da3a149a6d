''' <summary>
''' Settings (Setupdia): edits the D_* defaults that setup.ini keeps. OK sets them and writes
''' setup.ini at once, in SetupLoad's field order, since FrmMain_Closing reads the file back before
''' it rewrites it; Cancel changes nothing.
''' </summary>
Public Class FrmSetup
    ''' <summary>
    ''' The program's folder under the user's roaming application data, as FrmMain has it.
    ''' </summary>
    Dim EnvPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"
    ''' <summary>
    ''' The 24 stock phrases D_SText(0..23) of the right-click menu (MenuTan1..24), made in Load.
    ''' </summary>
    Friend TxtSText(23) As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Builds the stock-phrase editors before anything is shown: 24 numbered labels and text boxes
    ''' on TabPage6, in two columns of twelve rows, each box filled from D_SText with the same
    ''' index. Then it fills the four font lists and shows every stored setting in its control.
    ''' </summary>
    Private Sub FrmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        For i = 0 To 23
            Dim Lbl As New System.Windows.Forms.Label
            Lbl.AutoSize = True
            Lbl.Text = CStr(i + 1)
            ' The column is i \ 12 and the row is i Mod 12. For example, i = 13 gives column 1 and
            ' row 1, so its label goes at 252, 42 and its box at 280, 39.
            Lbl.Location = New System.Drawing.Point(12 + 240 * (i \ 12), 15 + 27 * (i Mod 12))
            TxtSText(i) = New System.Windows.Forms.TextBox
            TxtSText(i).Location = New System.Drawing.Point(40 + 240 * (i \ 12), 12 + 27 * (i Mod 12))
            TxtSText(i).Size = New System.Drawing.Size(190, 19)
            TxtSText(i).Text = D_SText(i)
            TabPage6.Controls.Add(Lbl)
            TabPage6.Controls.Add(TxtSText(i))
        Next

        ' The screen fonts are chosen from the installed ones, as FrmMain_Load fills cmbFont.
        For Each ffam As System.Drawing.FontFamily In New System.Drawing.Text.InstalledFontCollection().Families
            ' Only families that have a regular style are offered, and each name goes into all
            ' four screen-font lists, so the four lists always hold the same entries.
            If ffam.IsStyleAvailable(FontStyle.Regular) = True Then
                CmbCoverF.Items.Add(ffam.Name)
                CmbCoverText.Items.Add(ffam.Name)
                CmbTitleF.Items.Add(ffam.Name)
                CmbTextF.Items.Add(ffam.Name)
            End If
        Next

        TxtPath.Text = D_Path
        TxtCoName.Text = D_CoName
        RdbSave1.Checked = (D_SaveType = 1)
        RdbSave2.Checked = (D_SaveType = 2)
        ' Any D_SaveType other than 1 or 2 selects the third button, so a value of 0 or an unknown
        ' value from the file still leaves exactly one choice checked.
        RdbSave3.Checked = (D_SaveType <> 1 And D_SaveType <> 2)
        ChkPagePrint.Checked = D_PagePrint
        ChkBlank.Checked = D_Blank
        TxtYohaku.Text = D_Yohaku
        ' NumSet clamps the value first, because assigning a value outside a NumericUpDown's
        ' Minimum to Maximum range throws.
        NumSet(NumCountStart, D_CountStart)
        CmbPrintSize.Text = D_PrintSize
        CmbPrintSizeC.Text = D_PrintSizeC
        ChkRyomen.Checked = Ryomen
        ' StyleIndex turns the stored styles 1 to 4 into list indexes 0 to 3, and OK adds 1 back.
        CmbPhotoStyle.SelectedIndex = StyleIndex(D_PhotoStyle)
        NumSet(NumPhotoLine, D_PhotoLine)
        CmbTextStyle.SelectedIndex = StyleIndex(D_TextStyle)
        NumSet(NumTextLine, D_TextLine)
        ' D_CoverP 1 puts an A3 cover on the sheet's right half.
        CmbCoverP.SelectedIndex = If(D_CoverP = "1", 0, 1)
        ' D_HojoLine is 2 for on and anything else for off; OK writes back only 2 or 1.
        ChkHojoLine.Checked = (D_HojoLine = 2)
        TxtTitle.Text = D_Title
        TxtKouNo.Text = D_KouNo
        TxtNendo.Text = D_Nendo
        TxtKou.Text = D_Kou
        TxtDai.Text = D_Dai
        TxtGou.Text = D_Gou
        TxtKouName.Text = D_KouName
        TxtKouKasyo.Text = D_KouKasyo
        TxtKouAdd.Text = D_KouAdd
        TxtKouki.Text = D_Kouki
        TxtChaku.Text = D_Chaku
        TxtShun.Text = D_Shun
        TxtSekou.Text = D_Sekou
        TxtNengo.Text = D_Nengo
        CmbCoverF.Text = D_CoverF
        CmbCoverText.Text = D_CoverText
        CmbTitleF.Text = D_TitleF
        CmbTextF.Text = D_TextF
        ' The PDF fonts are 1 for Mincho and anything else for Gothic.
        CmbPDFCoverF.SelectedIndex = If(D_PDF_CoverF = 1, 0, 1)
        CmbPDFCoverText.SelectedIndex = If(D_PDF_CoverText = 1, 0, 1)
        CmbPDFTitleF.SelectedIndex = If(D_PDF_TitleF = 1, 0, 1)
        CmbPDFTextF.SelectedIndex = If(D_PDF_TextF = 1, 0, 1)
        ' PrintImgQ is held to NumImgQ's range here, as FrmPrint also keeps it within 1 to 3.
        NumSet(NumImgQ, PrintImgQ)
        ChkFileName.Checked = D_FileName
        TxtText1.Text = D_Text1
        TxtText2.Text = D_Text2
    End Sub

    ''' <summary>
    ''' Line styles 1 to 4 are the list's entries; any other value shows as the first.
    ''' </summary>
    Private Function StyleIndex(ByVal Style As Short) As Integer
        ' For example, a Style of 3 gives index 2, while 0 or 5 gives index 0.
        If Style >= 1 And Style <= 4 Then Return Style - 1
        Return 0
    End Function

    ''' <summary>
    ''' Shows a stored number, kept within the box's range.
    ''' </summary>
    Private Sub NumSet(ByVal Num As System.Windows.Forms.NumericUpDown, ByVal Value As Decimal)
        ' For example, with Minimum 1 and Maximum 3, a stored 5 shows as 3 and a stored 0 shows as
        ' 1.
        Num.Value = Math.Min(Math.Max(Value, Num.Minimum), Num.Maximum)
    End Sub

    Private Sub BtnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPath.Click
        ' The folder dialog opens at the path now in the box, and a cancelled dialog leaves the
        ' box as it was.
        FolderBrowserDialog1.SelectedPath = TxtPath.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TxtPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Only OK copies the controls into the globals, so closing from here leaves every D_* value
    ''' and setup.ini as they were.
    ''' </summary>
    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' First copies every control into its global, then rewrites the whole of setup.ini from those
    ''' globals.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim RecNum As Short
        Dim i As Short

        D_Path = TxtPath.Text
        D_CoName = TxtCoName.Text
        If RdbSave1.Checked = True Then
            D_SaveType = 1
        ElseIf RdbSave2.Checked = True Then
            D_SaveType = 2
        Else
            ' The third choice is stored as 3, which Load shows again as the third button, since
            ' it is neither 1 nor 2.
            D_SaveType = 3
        End If
        D_PagePrint = ChkPagePrint.Checked
        D_Blank = ChkBlank.Checked
        D_Yohaku = TxtYohaku.Text
        D_CountStart = NumCountStart.Value
        D_PrintSize = CmbPrintSize.Text
        D_PrintSizeC = CmbPrintSizeC.Text
        Ryomen = ChkRyomen.Checked
        ' Each style list is stored as its index plus 1, which undoes StyleIndex for the values 1
        ' to 4.
        D_PhotoStyle = CmbPhotoStyle.SelectedIndex + 1
        D_PhotoLine = NumPhotoLine.Value
        ' The text style, text line width and cover position are converted with CStr before they
        ' are stored.
        D_TextStyle = CStr(CmbTextStyle.SelectedIndex + 1)
        D_TextLine = CStr(NumTextLine.Value)
        ' Index 0 stores "1" and index 1 stores "2", and Load maps "1" back to 0 and any other
        ' value to 1, so the choice round-trips.
        D_CoverP = CStr(CmbCoverP.SelectedIndex + 1)
        D_HojoLine = If(ChkHojoLine.Checked, 2, 1)
        D_Title = TxtTitle.Text
        D_KouNo = TxtKouNo.Text
        D_Nendo = TxtNendo.Text
        D_Kou = TxtKou.Text
        D_Dai = TxtDai.Text
        D_Gou = TxtGou.Text
        D_KouName = TxtKouName.Text
        D_KouKasyo = TxtKouKasyo.Text
        D_KouAdd = TxtKouAdd.Text
        D_Kouki = TxtKouki.Text
        D_Chaku = TxtChaku.Text
        D_Shun = TxtShun.Text
        D_Sekou = TxtSekou.Text
        D_Nengo = TxtNengo.Text
        D_CoverF = CmbCoverF.Text
        D_CoverText = CmbCoverText.Text
        D_TitleF = CmbTitleF.Text
        D_TextF = CmbTextF.Text
        ' Index 0 stores 1, which is Mincho, and index 1 stores 2, which Load reads back as
        ' Gothic.
        D_PDF_CoverF = CmbPDFCoverF.SelectedIndex + 1
        D_PDF_CoverText = CmbPDFCoverText.SelectedIndex + 1
        D_PDF_TitleF = CmbPDFTitleF.SelectedIndex + 1
        D_PDF_TextF = CmbPDFTextF.SelectedIndex + 1
        PrintImgQ = NumImgQ.Value
        D_FileName = ChkFileName.Checked
        D_Text1 = TxtText1.Text
        D_Text2 = TxtText2.Text
        For i = 0 To 23
            D_SText(i) = TxtSText(i).Text
        Next

        ' Written in the order that SetupLoad reads and Setupini writes.
        RecNum = FreeFile()
        ' OpenMode.Output writes the file from the start, so every field must be written here,
        ' including the ones this dialog does not edit.
        FileOpen(RecNum, EnvPath & "/setup.ini", OpenMode.Output)
        PrintLine(RecNum, "5.0.0")
        ' The window position, window size and maximized state are not edited here, but they are
        ' written as held so that the later fields keep their places.
        PrintLine(RecNum, W_Locate.X)
        PrintLine(RecNum, W_Locate.Y)
        PrintLine(RecNum, W_SizeW)
        PrintLine(RecNum, W_SizeH)
        PrintLine(RecNum, W_Max)
        PrintLine(RecNum, D_Path)
        PrintLine(RecNum, D_CoName)
        PrintLine(RecNum, D_SaveType)
        PrintLine(RecNum, D_PagePrint)
        PrintLine(RecNum, D_Blank)
        PrintLine(RecNum, D_Yohaku)
        PrintLine(RecNum, D_CountStart)
        PrintLine(RecNum, D_PrintSize)
        PrintLine(RecNum, D_PrintSizeC)
        PrintLine(RecNum, Ryomen)
        PrintLine(RecNum, D_PhotoStyle)
        PrintLine(RecNum, D_PhotoLine)
        PrintLine(RecNum, D_TextStyle)
        PrintLine(RecNum, D_TextLine)
        PrintLine(RecNum, D_CoverP)
        PrintLine(RecNum, D_HojoLine)
        PrintLine(RecNum, D_Title)
        PrintLine(RecNum, D_KouNo)
        PrintLine(RecNum, D_Nendo)
        PrintLine(RecNum, D_Kou)
        PrintLine(RecNum, D_Dai)
        PrintLine(RecNum, D_Gou)
        PrintLine(RecNum, D_KouName)
        PrintLine(RecNum, D_KouKasyo)
        PrintLine(RecNum, D_KouAdd)
        PrintLine(RecNum, D_Kouki)
        PrintLine(RecNum, D_Chaku)
        PrintLine(RecNum, D_Shun)
        PrintLine(RecNum, D_Sekou)
        PrintLine(RecNum, D_Nengo)
        PrintLine(RecNum, D_CoverF)
        PrintLine(RecNum, D_CoverText)
        PrintLine(RecNum, D_TitleF)
        ' D_TitleK and D_PDF_TitleK have no control in this dialog, but they are still written in
        ' their slots so the field order stays the same as in SetupLoad.
        PrintLine(RecNum, D_TitleK)
        PrintLine(RecNum, D_TextF)
        PrintLine(RecNum, D_PDF_CoverF)
        PrintLine(RecNum, D_PDF_CoverText)
        PrintLine(RecNum, D_PDF_TitleF)
        PrintLine(RecNum, D_PDF_TitleK)
        PrintLine(RecNum, D_PDF_TextF)
        PrintLine(RecNum, PrintImgQ)
        PrintLine(RecNum, D_FileName)
        ' PrintLine writes each free text as it is, including any line breaks inside it, so the
        ' end of each text is marked by the line that follows it rather than by a line count.
        PrintLine(RecNum, D_Text1)
        PrintLine(RecNum, "コメント終了サイン")
        PrintLine(RecNum, D_Text2)
        PrintLine(RecNum, "コメント終了サイン")
        ' The 24 stock phrases end the file, one per line, in index order.
        For i = 0 To 23
            PrintLine(RecNum, D_SText(i))
        Next
        ' The file is closed before the dialog is closed, so the new settings are complete on disk
        ' when FrmMain_Closing reads them back.
        FileClose(RecNum)

        Me.Close()
    End Sub

End Class
