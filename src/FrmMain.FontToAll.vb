' Applies the font chosen in cmbFont, cmbSize and cmbStyle, plus the colour of ColorBox, to every
' stored page at once, in either the photo titles or the main texts. Which set it changes depends
' on whether any photo title box is visible, and the user must confirm first. Each stored RTF
' string is loaded into the hidden RTxtWord box, restyled one character at a time, and written
' back to PhotoTitle or TextData. For main texts it also rebuilds the per-line copies in TextTmp
' and their largest font sizes in TextTmpF. The boxes on the current page are then restyled, and
' the document is marked as changed.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub MenuFontStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFontStyle.Click
        Dim ck1 As Integer
        ' Regular is the default, so any cmbStyle text other than the four names below keeps a
        ' regular font.
        Dim NewFont As New Font(cmbFont.SelectedItem.ToString(), CSng(cmbSize.SelectedItem), FontStyle.Regular)
        Dim i As Integer, j As Integer, t As Integer
        Dim pos As Short
        Dim ab As Integer
        Select Case cmbStyle.Text
            Case "標準" : NewFont = New Font(cmbFont.SelectedItem.ToString(), CSng(cmbSize.SelectedItem), FontStyle.Regular)
            Case "斜体" : NewFont = New Font(cmbFont.SelectedItem.ToString(), CSng(cmbSize.SelectedItem), FontStyle.Italic)
            Case "太字" : NewFont = New Font(cmbFont.SelectedItem.ToString(), CSng(cmbSize.SelectedItem), FontStyle.Bold)
            Case "太字斜体" : NewFont = New Font(cmbFont.SelectedItem.ToString(), CSng(cmbSize.SelectedItem), FontStyle.Bold Or FontStyle.Italic)
        End Select

        ' TxtFont stays True while the restyling runs and is set back to False on every exit path,
        ' cancel included.
        TxtFont = True
        ' One visible title box is enough to pick the title branch; otherwise only the main texts
        ' are changed.
        If RTxtPhotoTitleR1.Visible = True Or RTxtPhotoTitleR2.Visible = True Or RTxtPhotoTitleR3.Visible = True Then
            ck1 = MsgBox("現在選択中の書式をすべてのタイトルテキストへコピーしますか？" & vbCr & vbCr & "実行後は元に戻せませんのでご注意ください。", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "タイトルフォント変更")
            If ck1 = vbYes Then
                ' Every page from 1 to MaxPage and each of its three slots is processed, not only
                ' the pages on screen.
                For j = 1 To MaxPage
                    For ab = 0 To 2
                        RTxtWord.Rtf = PhotoTitle(ab, j)
                        RTxtWord.SelectAll()
                        RTxtWord.SelectionColor = ColorBox.ForeColor
                        ' A text longer than 32767 characters makes the conversion to Short throw.
                        pos = RTxtWord.SelectionLength
                        ' Slot 8 holds the largest title font size, never below 8. The conversion to
                        ' Short rounds half to even, so 10.5 is stored as 10.
                        TextTmpF(8, ab, j) = 8
                        ' An empty text gets the font on its empty selection, so text typed there
                        ' later uses it.
                        If (pos = 0) = False Then
                            For i = 0 To (pos - 1)
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                RTxtWord.SelectionFont = NewFont
                                ' For example, a 14 pt NewFont raises slot 8 from 8 to 14, while a
                                ' 6 pt NewFont leaves it at 8.
                                If RTxtWord.SelectionFont.Size > TextTmpF(8, ab, j) Then
                                    TextTmpF(8, ab, j) = RTxtWord.SelectionFont.Size
                                End If
                            Next
                        Else
                            RTxtWord.SelectionFont = NewFont
                        End If
                        PhotoTitle(ab, j) = RTxtWord.Rtf
                    Next
                Next
                ' If more than one title box is visible, the last visible one in R1, R2, R3 order
                ' supplies the text.
                If RTxtPhotoTitleR1.Visible = True Then RTxtWord.Rtf = RTxtPhotoTitleR1.Rtf
                If RTxtPhotoTitleR2.Visible = True Then RTxtWord.Rtf = RTxtPhotoTitleR2.Rtf
                If RTxtPhotoTitleR3.Visible = True Then RTxtWord.Rtf = RTxtPhotoTitleR3.Rtf

                RTxtWord.SelectAll()
                RTxtWord.SelectionColor = ColorBox.ForeColor
                pos = RTxtWord.SelectionLength
                ' An empty text leaves the visible boxes and their PhotoTitle entries unchanged.
                If (pos = 0) = False Then
                    For i = 0 To (pos - 1)
                        RTxtWord.SelectionStart = i
                        RTxtWord.SelectionLength = 1
                        RTxtWord.SelectionFont = NewFont
                    Next
                    ' Every visible box receives the same restyled RTF, and the matching slot of
                    ' the current page is updated to match.
                    If RTxtPhotoTitleR1.Visible = True Then
                        RTxtPhotoTitleR1.Rtf = RTxtWord.Rtf
                        PhotoTitle(0, Page) = RTxtWord.Rtf
                        RTxtPhotoTitleR1.Focus()
                    End If
                    If RTxtPhotoTitleR2.Visible = True Then
                        RTxtPhotoTitleR2.Rtf = RTxtWord.Rtf
                        PhotoTitle(1, Page) = RTxtWord.Rtf
                        RTxtPhotoTitleR2.Focus()
                    End If
                    If RTxtPhotoTitleR3.Visible = True Then
                        RTxtPhotoTitleR3.Rtf = RTxtWord.Rtf
                        PhotoTitle(2, Page) = RTxtWord.Rtf
                        RTxtPhotoTitleR3.Focus()
                    End If
                End If
                RTxtWord.Clear()
            Else
                ' Choosing No leaves all stored data untouched.
                TxtFont = False
                Exit Sub '実行しない
            End If
        Else
            ck1 = MsgBox("現在選択中の書式をすべてのメインテキストへコピーしますか？" & vbCr & vbCr & "実行後は元に戻せませんのでご注意ください。", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "テキストフォント変更")
            If ck1 = vbYes Then
                For j = 1 To MaxPage
                    For ab = 0 To 2
                        ' Same restyling as the title branch, applied to TextData instead.
                        RTxtWord.Rtf = TextData(ab, j)
                        RTxtWord.SelectAll()
                        RTxtWord.SelectionColor = ColorBox.ForeColor
                        pos = RTxtWord.SelectionLength
                        If (pos = 0) = False Then
                            For i = 0 To (pos - 1)
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                RTxtWord.SelectionFont = NewFont
                            Next
                        Else
                            RTxtWord.SelectionFont = NewFont
                        End If
                        ' TextData is saved before the line break below is appended, so the stored
                        ' text does not gain it.
                        TextData(ab, j) = RTxtWord.Rtf

                        ' All eight line slots are reset first, so a text with fewer lines leaves
                        ' the unused slots at "" and size 8.
                        For i = 0 To 7
                            TextTmp(i, ab, j) = ""
                            TextTmpF(i, ab, j) = 8
                        Next

                        RTxtWord.Select(RTxtWord.TextLength, 0) '行の終端を指定
                        RTxtWord.SelectedText = vbCrLf '改行する
                        ' Lines are taken off the top one at a time, at most eight per text; a
                        ' ninth line or later is not stored in TextTmp.
                        For t = 0 To 7
                            For i = 1 To RTxtWord.Text.Length
                                RTxtWord.SelectionStart = 0
                                RTxtWord.SelectionLength = i '一文字増やしながら選択してみる
                                If RTxtWord.GetLineFromCharIndex(RTxtWord.SelectionLength) <> 0 Then '一行下に到達した場合、処理を分岐
                                    RTxtTemp.Rtf = RTxtWord.SelectedRtf
                                    ' ck1 is reused here as a character index, up to the last
                                    ' character.
                                    For ck1 = 0 To RTxtTemp.Text.Length - 1
                                        RTxtTemp.SelectionStart = ck1
                                        RTxtTemp.SelectionLength = 1
                                        RTxtTemp.SelectionFont = NewFont
                                        RTxtTemp.SelectionColor = RTxtTemp.SelectionColor
                                        If RTxtTemp.SelectionFont.Size > TextTmpF(t, ab, j) Then
                                            TextTmpF(t, ab, j) = RTxtTemp.SelectionFont.Size
                                        End If
                                    Next
                                    ' Each line's RTF and its largest font size end up under the
                                    ' same index t.
                                    TextTmp(t, ab, j) = RTxtTemp.Rtf
                                    ' Deleting the captured line makes the next line the first one
                                    ' for the following t.
                                    RTxtWord.SelectedText = ""
                                    Exit For
                                End If
                            Next
                        Next
                        RTxtTemp.Clear()
                    Next
                Next
                ' As with the titles, the last visible main box in R1, R2, R3 order supplies the
                ' text.
                If RTxtBoxR1.Visible = True Then RTxtWord.Rtf = RTxtBoxR1.Rtf
                If RTxtBoxR2.Visible = True Then RTxtWord.Rtf = RTxtBoxR2.Rtf
                If RTxtBoxR3.Visible = True Then RTxtWord.Rtf = RTxtBoxR3.Rtf

                RTxtWord.SelectAll()
                RTxtWord.SelectionColor = ColorBox.ForeColor
                pos = RTxtWord.SelectionLength
                If (pos = 0) = False Then
                    For i = 0 To (pos - 1)
                        RTxtWord.SelectionStart = i
                        RTxtWord.SelectionLength = 1
                        RTxtWord.SelectionFont = NewFont
                    Next
                    ' Each visible main box and its TextData slot on the current page get the same
                    ' restyled RTF.
                    If RTxtBoxR1.Visible = True Then
                        RTxtBoxR1.Rtf = RTxtWord.Rtf
                        TextData(0, Page) = RTxtWord.Rtf
                        RTxtBoxR1.Focus()
                    End If
                    If RTxtBoxR2.Visible = True Then
                        RTxtBoxR2.Rtf = RTxtWord.Rtf
                        TextData(1, Page) = RTxtWord.Rtf
                        RTxtBoxR2.Focus()
                    End If
                    If RTxtBoxR3.Visible = True Then
                        RTxtBoxR3.Rtf = RTxtWord.Rtf
                        TextData(2, Page) = RTxtWord.Rtf
                        RTxtBoxR3.Focus()
                    End If
                End If
                ' RTxtWord is only a working buffer and is emptied after use.
                RTxtWord.Clear()
            Else
                TxtFont = False
                Exit Sub '実行しない
            End If
        End If
        ' PageReflesh is called only after a confirmed change, once the stored data has been
        ' rewritten.
        PageReflesh()
        TxtFont = False

        ' The trailing asterisk in the window title signals unsaved changes.
        ChangeTag = "変更" '変更フラグをセット
        Me.Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
    End Sub
End Class
