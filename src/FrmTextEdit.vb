''' <summary>
''' Edits the title and caption of slot Btn_No on Page as rich text. OK stores them with the rows
''' that PageReflesh and printing draw, split as TtxtReflesh and TxtReflesh of FrmMain split them,
''' and sets ChangeTag; Cancel changes nothing. The editors wrap at the widths of FrmMain's
''' RTxtPhotoTitle and RTxtWord, and are split while they are shown, since a hidden RichTextBox
''' does not wrap under Mono. RTxtTemp, which takes each row, is shown too, just below the dialog's
''' edge: hidden, it gives a row's last character the colour of the empty line after it.
''' </summary>
Public Class FrmTextEdit
    ''' <summary>
    ''' The editor that the font, size, style and colour apply to; Nothing while OK splits them.
    ''' </summary>
    Private Edit As RoundTripRichTextBox
    Private ReadOnly Styles As FontStyle() = {FontStyle.Regular, FontStyle.Italic, FontStyle.Bold, FontStyle.Bold Or FontStyle.Italic}

    Private Sub FrmTextEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "イメージ" & CStr(Btn_No + 1) & " の文字編集"
        For Each Ffamily As Drawing.FontFamily In New Drawing.Text.InstalledFontCollection().Families
            If Ffamily.IsStyleAvailable(FontStyle.Regular) Then cmbFont.Items.Add(Ffamily.Name)
        Next
        ' Text typed into an empty editor takes the program's title or caption font.
        RTxtPhotoTitle.Font = New Font(D_TitleF, 12)
        RTxtWord.Font = New Font(D_TextF, 12)
        RTxtPhotoTitle.Rtf = PhotoTitle(Btn_No, Page)
        RTxtWord.Rtf = TextData(Btn_No, Page)
        Edit = RTxtWord
    End Sub

    Private Sub Edit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtPhotoTitle.Enter, RTxtWord.Enter
        Edit = sender
    End Sub

    ''' <summary>
    ''' The combo boxes and the colour follow the caret, as in FrmPhotoADD.
    ''' </summary>
    Private Sub Edit_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtPhotoTitle.SelectionChanged, RTxtWord.SelectionChanged
        If sender IsNot Edit OrElse Edit.SelectionLength <> 0 OrElse Edit.SelectionFont Is Nothing Then Exit Sub
        cmbFont.SelectedItem = Edit.SelectionFont.Name
        cmbSize.SelectedItem = CStr(Int(Edit.SelectionFont.SizeInPoints))
        cmbStyle.SelectedIndex = Array.IndexOf(Styles, Edit.SelectionFont.Style)
        ColorBox.BackColor = Edit.SelectionColor
    End Sub

    ''' <summary>
    ''' Each character of the selection, or the caret, gets the chosen face, size or style and
    ''' keeps the other two.
    ''' </summary>
    Private Sub Format_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectionChangeCommitted, cmbSize.SelectionChangeCommitted, cmbStyle.SelectionChangeCommitted
        Dim Rtb As RoundTripRichTextBox = Edit
        Dim s As Integer = Rtb.SelectionStart
        Dim n As Integer = Rtb.SelectionLength
        Dim b As Integer = s
        ' The combo boxes do not follow the selection while it moves over the characters.
        Edit = Nothing
        Do
            If n > 0 Then Rtb.Select(b, 1)
            Dim f As Font = Rtb.SelectionFont
            Rtb.SelectionFont = New Font(If(sender Is cmbFont, cmbFont.SelectedItem.ToString, f.FontFamily.Name), _
                If(sender Is cmbSize, CSng(cmbSize.SelectedItem), f.Size), _
                If(sender Is cmbStyle, Styles(cmbStyle.SelectedIndex), f.Style))
            b = b + 1
        Loop While b < s + n
        Rtb.Select(s, n)
        Edit = Rtb
        Rtb.Focus()
    End Sub

    Private Sub ColorBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorBox.Click
        Dim cdb As New ColorDialog
        cdb.Color = ColorBox.BackColor
        If cdb.ShowDialog() = DialogResult.OK Then
            ColorBox.BackColor = cdb.Color
            Edit.SelectionColor = cdb.Color
        End If
        Edit.Focus()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim N As Short
        Edit = Nothing
        TextData(Btn_No, Page) = RTxtWord.Rtf
        ' A line break at the end gives the last row a line end for FirstRow to find.
        For Each Rtb As RoundTripRichTextBox In New RoundTripRichTextBox() {RTxtPhotoTitle, RTxtWord}
            Rtb.Select(Rtb.TextLength, 0)
            Rtb.SelectedText = vbCrLf
        Next
        ' As in TtxtReflesh, the title keeps its first row only.
        PhotoTitle(Btn_No, Page) = FirstRow(RTxtPhotoTitle, TextTmpF(8, Btn_No, Page))
        For N = 0 To 7
            TextTmp(N, Btn_No, Page) = FirstRow(RTxtWord, TextTmpF(N, Btn_No, Page))
        Next
        ChangeTag = "変更"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the first row of Rtb, as Rtb wraps it, off Rtb and returns its RTF; MaxF gets the
    ''' largest point size on the row, at least 8. When Rtb is used up, the row is "" and 8.
    ''' </summary>
    Private Function FirstRow(ByVal Rtb As RoundTripRichTextBox, ByRef MaxF As Short) As String
        Dim i, c As Integer
        MaxF = 8
        For i = 1 To Rtb.Text.Length
            Rtb.SelectionStart = 0
            Rtb.SelectionLength = i
            If Rtb.GetLineFromCharIndex(Rtb.SelectionLength) Then
                RTxtTemp.Rtf = Rtb.SelectedRtf
                ' The row's last character ends the loop: past it Mono's SelectionFont throws.
                For c = 0 To RTxtTemp.Text.Length - 1
                    RTxtTemp.SelectionStart = c
                    RTxtTemp.SelectionLength = 1
                    RTxtTemp.SelectionFont = New Font(RTxtTemp.SelectionFont.FontFamily, RTxtTemp.SelectionFont.Size, RTxtTemp.SelectionFont.Style)
                    RTxtTemp.SelectionColor = RTxtTemp.SelectionColor
                    If RTxtTemp.SelectionFont.Size > MaxF Then MaxF = CShort(RTxtTemp.SelectionFont.Size)
                Next
                Rtb.SelectedText = ""
                Return RTxtTemp.Rtf
            End If
        Next
        Return ""
    End Function

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub
End Class
