' Provides the formatting toolbar, hover help and edit-menu commands for the form's six rich text
' boxes: three title boxes and three body boxes, which are acted on whenever they are Visible. The
' font, size and style combo handlers copy the visible box's RTF and selection into the scratch
' box RTxtWord, apply the change there, and write the result back. RTxtBoxR3_SelectionChanged runs
' in the other direction: when the caret moves, it reads the font and colour at the caret back
' into cmbFont, cmbSize, cmbStyle and ColorBox. The shared TxtFont flag is set to True while a
' formatting handler edits a box, so that the Enter and SelectionChanged events those edits raise
' do not start a toolbar refresh halfway through. The MouseEnter handlers only write help text to
' lblStatus, and the menu handlers pass Cut, Copy, Delete, Undo and Paste to the visible boxes.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Serves both btnDown2 and btnUP3, so hovering over either shows the same help. The text
    ''' depends on PageLayout(Page): a value of 0 describes swapping images 2 and 3 on the same
    ''' page. Any other value describes swapping image 2 of this page with image 1 of the next page.
    ''' </summary>
    Private Sub btnDown2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown2.MouseEnter, btnUP3.MouseEnter
        If PageLayout(Page) = 0 Then
            lblStatus.Text = "【データ入れ替えボタン】　イメージ２とイメージ３のデータを入れ替えます。"
        Else
            lblStatus.Text = "【データ入れ替えボタン】　現在のページのイメージ２と次ページのイメージ１のデータを入れ替えます。"
        End If
    End Sub

    ''' <summary>
    ''' Unlike the handler above, this one does not check PageLayout, so the same cross-page message
    ''' appears in every layout.
    ''' </summary>
    Private Sub btnDown3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown3.MouseEnter
        lblStatus.Text = "【データ入れ替えボタン】　現在のページのイメージ３と次ページのイメージ１のデータを入れ替えます。"
    End Sub

    ''' <summary>
    ''' Shared by btnDown1 and btnUP2, and it also shows one fixed message whatever the page layout.
    ''' </summary>
    Private Sub btnDown1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown1.MouseEnter, btnUP2.MouseEnter
        lblStatus.Text = "【データ入れ替えボタン】　イメージ１とイメージ２のデータを入れ替えます。"
    End Sub

    ''' <summary>
    ''' These hover handlers only overwrite lblStatus. The message stays on screen until another
    ''' handler writes to the label.
    ''' </summary>
    Private Sub TrackBar_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar.MouseEnter
        lblStatus.Text = "【ページ移動バー】　バーをマウスで操作すると任意のページへ移動することができます。"
    End Sub

    Private Sub BtnLayout_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLayout.MouseEnter
        lblStatus.Text = "【レイアウト変更ボタン】　ページのレイアウトを変更できます。"
    End Sub

    Private Sub BtnPageDel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPageDel.MouseEnter
        lblStatus.Text = "【消去・挿入ボタン】　ページの消去や削除、挿入ができます。"
    End Sub

    Private Sub BtnTop_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTop.MouseEnter
        lblStatus.Text = "【ページ移動ボタン】　先頭のページへ移動します。"
    End Sub

    Private Sub BtnBack_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBack.MouseEnter
        lblStatus.Text = "【ページ移動ボタン】　１ページ前へ移動します。"
    End Sub

    Private Sub BtnNext_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.MouseEnter
        lblStatus.Text = "【ページ移動ボタン】　次のページへ移動します。"
    End Sub

    Private Sub BtnLast_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLast.MouseEnter
        lblStatus.Text = "【ページ移動ボタン】　最後のページへ移動します。"
    End Sub



    ''' <summary>
    ''' The three PTChange buttons show the same text, so changing the help for one of them means
    ''' editing all three handlers.
    ''' </summary>
    Private Sub btnPTChange1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange1.MouseEnter
        lblStatus.Text = "【イメージ・テキスト入れ替えボタン】　イメージとテキストの場所を入れ替えます。"
    End Sub

    Private Sub btnPTChange2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange2.MouseEnter
        lblStatus.Text = "【イメージ・テキスト入れ替えボタン】　イメージとテキストの場所を入れ替えます。"
    End Sub

    Private Sub btnPTChange3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange3.MouseEnter
        lblStatus.Text = "【イメージ・テキスト入れ替えボタン】　イメージとテキストの場所を入れ替えます。"
    End Sub

    ''' <summary>
    ''' Lets the user pick a text colour and applies it to the selection, or to the caret, of every
    ''' visible text box. ColorBox.ForeColor also serves as the colour that is currently shown.
    ''' </summary>
    Private Sub ColorBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBox.Click
        ' Setting this first makes the selection-sync handler return at once. Without it, the
        ' Focus call below could raise Enter and copy the box's old colour back into ColorBox
        ' before the flag is cleared.
        TxtFont = True
        Dim ColorDialog1 As New ColorDialog
        ' The dialog opens on the colour currently shown, so pressing OK without changing anything
        ' reapplies that same colour.
        ColorDialog1.Color = ColorBox.ForeColor
        ColorDialog1.AllowFullOpen = True           'ユーザーが任意の色を作成できる
        ColorDialog1.SolidColorOnly = False         '基本色だけに制限するか否か
        ' On Cancel no colour changes, but the focus is still restored and TxtFont is still reset
        ' below.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ダイアログボックスのOKボタンがクリックされたとき、選択された色を表示する
            ColorBox.ForeColor = ColorDialog1.Color
            ' The checks are independent Ifs, so if several boxes are visible, each gets the
            ' colour. When nothing is selected, SelectionColor sets the colour of the next text
            ' typed at the caret.
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.SelectionColor = ColorBox.ForeColor
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.SelectionColor = ColorBox.ForeColor
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.SelectionColor = ColorBox.ForeColor
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.SelectionColor = ColorBox.ForeColor
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.SelectionColor = ColorBox.ForeColor
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.SelectionColor = ColorBox.ForeColor
            End If
        End If
        ' Mono does not give the focus back to the editor when the dialog closes, as Windows does.
        If ActiveControl IsNot Nothing Then ActiveControl.Focus()
        ' TxtFont is cleared only after the focus call, so the Enter event it raises finds the
        ' flag still True and leaves ColorBox alone.
        TxtFont = False
    End Sub


    ''' <summary>
    ''' Changes only the font family of the current selection. Each character keeps its own size and
    ''' style, because the change is made one character at a time in the scratch box RTxtWord.
    ''' </summary>
    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedIndexChanged
        Dim i As Short
        ' These are Short variables, so converting a SelectionStart or SelectionLength above 32767
        ' raises an OverflowException.
        Dim SelPosition, SelLength As Short
        Dim NewFont As Font
        ' Suppresses the selection-sync handler while the Rtf, selection and focus changes below
        ' raise SelectionChanged and Enter events.
        TxtFont = True
        ' The checks run in the order title 1 to 3, then body 1 to 3. If more than one box is
        ' visible, the last visible box in that order decides what RTxtWord holds.
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR1.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR1.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR2.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR2.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR3.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR3.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR1.Rtf
            RTxtWord.SelectionStart = RTxtBoxR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR1.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR2.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR2.Rtf
            RTxtWord.SelectionStart = RTxtBoxR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR2.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR3.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR3.Rtf
            RTxtWord.SelectionStart = RTxtBoxR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR3.SelectionLength   '選択された長さ
        End If
        ' Read back from RTxtWord, so these describe the selection of whichever box was copied in
        ' last.
        SelPosition = RTxtWord.SelectionStart   '新しく選択された開始位置
        SelLength = RTxtWord.SelectionLength   '選択された長さ
        ' An empty selection means the user is only setting the font for what they type next at
        ' the caret, so the visible boxes are changed directly and RTxtWord is only read.
        If SelLength = 0 Then
            ' The size and style are taken from the font at the caret, so only the family changes.
            ' For example, 12pt Bold stays 12pt Bold in the newly chosen family.
            NewFont = New Font(cmbFont.SelectedItem.ToString, RTxtWord.SelectionFont.Size, RTxtWord.SelectionFont.Style)   '特定部分選択
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.SelectionFont = NewFont   '書式設定
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.SelectionFont = NewFont   '書式設定
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.SelectionFont = NewFont   '書式設定
                RTxtBoxR3.Focus()   'フォーカス
            End If
        Else
            ' Each character is handled on its own, because on a range with mixed fonts
            ' RichTextBox.SelectionFont returns Nothing and reading .Size from it would fail. For
            ' example, a start of 3 and a length of 2 visit positions 3 and 4.
            For i = SelPosition To SelPosition + SelLength - 1
                RTxtWord.SelectionStart = i ' 選択された開始位置
                RTxtWord.SelectionLength = 1 ' 選択された長さ
                ' A single character always has one font, so SelectionFont is set here and its
                ' Size and Style can be read safely.
                RTxtWord.SelectionFont = New Font(cmbFont.SelectedItem.ToString, RTxtWord.SelectionFont.Size, RTxtWord.SelectionFont.Style)   '特定部分選択
            Next
            ' The edited RTF replaces the whole content of each visible box. The original
            ' selection is then restored, so the user still sees the same range selected.
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR1.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR2.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR3.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.Rtf = RTxtWord.Rtf
                RTxtBoxR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR1.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.Rtf = RTxtWord.Rtf
                RTxtBoxR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR2.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.Rtf = RTxtWord.Rtf
                RTxtBoxR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR3.SelectionLength = SelLength   '選択された長
                RTxtBoxR3.Focus()   'フォーカス
            End If
        End If

        ' Clears the scratch box so it holds no text from this box. Every handler that uses
        ' RTxtWord fills it again from a visible box before reading it.
        RTxtWord.Clear()   'クリア
        TxtFont = False
    End Sub


    ''' <summary>
    ''' Changes only the point size, with the same flow as the font handler: load into RTxtWord,
    ''' take either the caret or the per-character path, write back, and clear.
    ''' </summary>
    Private Sub cmbSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSize.SelectedIndexChanged
        Dim SelPosition, SelLength As Short
        Dim i As Short
        Dim NewFont As Font
        TxtFont = True
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR1.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR1.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR2.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR2.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR3.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR3.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR1.Rtf
            RTxtWord.SelectionStart = RTxtBoxR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR1.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR2.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR2.Rtf
            RTxtWord.SelectionStart = RTxtBoxR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR2.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR3.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR3.Rtf
            RTxtWord.SelectionStart = RTxtBoxR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR3.SelectionLength   '選択された長さ
        End If
        SelPosition = RTxtWord.SelectionStart   '新しく選択された開始位置
        SelLength = RTxtWord.SelectionLength   '選択された長さ
        If SelLength = 0 Then
            ' SelectedItem is an Object and is converted to the Single size parameter by late
            ' binding, so an item of 12 gives 12pt. The family and style at the caret are kept.
            NewFont = New Font(RTxtWord.SelectionFont.FontFamily, cmbSize.SelectedItem, RTxtWord.SelectionFont.Style)   '特定部分選択
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.SelectionFont = NewFont   '書式設定
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.SelectionFont = NewFont   '書式設定
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.SelectionFont = NewFont   '書式設定
                RTxtBoxR3.Focus()   'フォーカス
            End If
        Else
            ' Each character keeps its own family and style and takes the new size. Doing this on
            ' the whole range would fail whenever SelectionFont is Nothing because the range holds
            ' mixed fonts.
            For i = SelPosition To SelPosition + SelLength - 1
                RTxtWord.SelectionStart = i ' 選択された開始位置
                RTxtWord.SelectionLength = 1 ' 選択された長さ
                RTxtWord.SelectionFont = New Font(RTxtWord.SelectionFont.FontFamily, cmbSize.SelectedItem, RTxtWord.SelectionFont.Style)   '特定部分選択
            Next
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR1.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR2.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR3.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.Rtf = RTxtWord.Rtf
                RTxtBoxR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR1.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.Rtf = RTxtWord.Rtf
                RTxtBoxR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR2.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.Rtf = RTxtWord.Rtf
                RTxtBoxR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR3.SelectionLength = SelLength
                RTxtBoxR3.Focus()   'フォーカス
            End If
        End If
        ' Leaves the scratch box empty, as the font handler does, before TxtFont is released.
        RTxtWord.Clear()   'クリア
        TxtFont = False

    End Sub

    ''' <summary>
    ''' Applies one of four style labels to the caret or to each selected character, keeping each
    ''' character's family and size. Because the chosen style replaces the whole style, Underline
    ''' and Strikeout are removed as well.
    ''' </summary>
    Private Sub cmbStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStyle.SelectedIndexChanged
        Dim NewFont As Font
        Dim SelPosition, SelLength As Short
        Dim i As Short
        TxtFont = True
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR1.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR1.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR2.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR2.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR3.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR3.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR1.Rtf
            RTxtWord.SelectionStart = RTxtBoxR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR1.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR2.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR2.Rtf
            RTxtWord.SelectionStart = RTxtBoxR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR2.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR3.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR3.Rtf
            RTxtWord.SelectionStart = RTxtBoxR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR3.SelectionLength   '選択された長さ
        End If
        SelPosition = RTxtWord.SelectionStart   '新しく選択された開始位置
        SelLength = RTxtWord.SelectionLength   '選択された長さ

        If SelLength = 0 Then
            ' Regular is the default, so a cmbStyle.Text that matches none of the four labels sets
            ' the caret font to Regular.
            NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Regular)
            ' The labels map to Regular, Italic, Bold and Bold Or Italic, and the text must match
            ' one of them exactly. A label that is renamed falls through to the default above.
            Select Case cmbStyle.Text
                Case "標準"
                    NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Regular)   '特定部分選択
                Case "斜体"
                    NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Italic)   '特定部分選択
                Case "太字"
                    NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Bold)   '特定部分選択
                Case "太字斜体"
                    NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Bold Or FontStyle.Italic)
            End Select
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.SelectionFont = NewFont   '書式設定
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.SelectionFont = NewFont   '書式設定
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.SelectionFont = NewFont   '書式設定
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.SelectionFont = NewFont   '書式設定
                RTxtBoxR3.Focus()   'フォーカス
            End If
        Else
            ' Here no default is set first, so if cmbStyle.Text matches no label, the characters
            ' keep their current style. This differs from the caret branch, which falls back to
            ' Regular.
            For i = SelPosition To SelPosition + SelLength - 1

                RTxtWord.SelectionStart = i ' 選択された開始位置
                RTxtWord.SelectionLength = 1 ' 選択された長さ

                Select Case cmbStyle.Text
                    Case "標準"
                        RTxtWord.SelectionFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Regular)   '特定部分選択
                    Case "斜体"
                        RTxtWord.SelectionFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Italic)   '特定部分選択
                    Case "太字"
                        RTxtWord.SelectionFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Bold)   '特定部分選択
                    Case "太字斜体"
                        RTxtWord.SelectionFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, FontStyle.Bold Or FontStyle.Italic)
                End Select
            Next
            ' Writes the RTF back and restores the selection in each visible box, in the same way
            ' as the font and size handlers.
            If RTxtPhotoTitleR1.Visible = True Then
                RTxtPhotoTitleR1.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR1.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR1.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR2.Visible = True Then
                RTxtPhotoTitleR2.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR2.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR2.Focus()   'フォーカス
            End If
            If RTxtPhotoTitleR3.Visible = True Then
                RTxtPhotoTitleR3.Rtf = RTxtWord.Rtf
                RTxtPhotoTitleR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtPhotoTitleR3.SelectionLength = SelLength   '選択された長さ
                RTxtPhotoTitleR3.Focus()   'フォーカス
            End If
            If RTxtBoxR1.Visible = True Then
                RTxtBoxR1.Rtf = RTxtWord.Rtf
                RTxtBoxR1.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR1.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR1.Focus()   'フォーカス
            End If
            If RTxtBoxR2.Visible = True Then
                RTxtBoxR2.Rtf = RTxtWord.Rtf
                RTxtBoxR2.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR2.SelectionLength = SelLength   '選択された長さ
                RTxtBoxR2.Focus()   'フォーカス
            End If
            If RTxtBoxR3.Visible = True Then
                RTxtBoxR3.Rtf = RTxtWord.Rtf
                RTxtBoxR3.SelectionStart = SelPosition   '新しく選択された開始位置
                RTxtBoxR3.SelectionLength = SelLength
                RTxtBoxR3.Focus()   'フォーカス
            End If
        End If
        RTxtWord.Clear()   'クリア
        TxtFont = False
    End Sub


    ''' <summary>
    ''' Keeps the toolbar in step with the caret. On Enter or SelectionChanged in any box, it shows
    ''' the font, size, style and colour found at the caret. It changes nothing when the user has a
    ''' selection or while TxtFont is set.
    ''' </summary>
    Private Sub RTxtBoxR3_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtBoxR1.Enter, RTxtBoxR2.Enter, RTxtBoxR3.Enter, RTxtPhotoTitleR1.Enter, RTxtPhotoTitleR2.Enter, RTxtPhotoTitleR3.Enter, RTxtBoxR1.SelectionChanged, RTxtBoxR2.SelectionChanged, RTxtBoxR3.SelectionChanged, RTxtPhotoTitleR1.SelectionChanged, RTxtPhotoTitleR2.SelectionChanged, RTxtPhotoTitleR3.SelectionChanged
        Dim NewFont As Font
        Dim i As Short
        ' The formatting handlers set TxtFont while they write into the boxes. Returning here
        ' keeps their own events from reloading the combos with intermediate values.
        If TxtFont = True Then
            Exit Sub
        End If
        ' Copies the visible box and its selection into RTxtWord, in the same order as the
        ' formatting handlers, so the last visible box in that order is the one that is read.
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR1.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR1.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR2.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR2.SelectionLength   '選択された長さ
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            RTxtWord.Rtf = RTxtPhotoTitleR3.Rtf
            RTxtWord.SelectionStart = RTxtPhotoTitleR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtPhotoTitleR3.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR1.Rtf
            RTxtWord.SelectionStart = RTxtBoxR1.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR1.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR2.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR2.Rtf
            RTxtWord.SelectionStart = RTxtBoxR2.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR2.SelectionLength   '選択された長さ
        End If
        If RTxtBoxR3.Visible = True Then
            RTxtWord.Rtf = RTxtBoxR3.Rtf
            RTxtWord.SelectionStart = RTxtBoxR3.SelectionStart   '新しく選択された開始位置
            RTxtWord.SelectionLength = RTxtBoxR3.SelectionLength   '選択された長さ
        End If
        ' SelectionFont is Nothing when the range contains more than one font. In that case the
        ' toolbar is left unchanged, and the code only clears the scratch box.
        If RTxtWord.SelectionFont Is Nothing Then
            GoTo 100
        End If
        ' The toolbar is refreshed only for a plain caret. A selection of any length leaves the
        ' combos as they are.
        If RTxtWord.SelectionLength <> 0 Then
            RTxtWord.Clear()   'クリア
            Exit Sub
        End If
        ' The font is copied before any combo is changed, because setting SelectedIndex raises the
        ' combo handlers, which reload and then clear RTxtWord.
        NewFont = New Font(RTxtWord.SelectionFont.FontFamily, RTxtWord.SelectionFont.Size, RTxtWord.SelectionFont.Style)   '特定部分選択
        ' Every item is compared, so the last matching item wins. If no item matches the family
        ' name, the current selection in cmbFont stays as it is.
        For i = 0 To cmbFont.Items.Count - 1
            If cmbFont.Items(i) = NewFont.Name Then
                cmbFont.SelectedIndex = i
            End If
        Next

        ' The size is truncated before the comparison, so a 10.5pt font selects the item 10. A
        ' size with no matching item leaves cmbSize unchanged.
        For i = 0 To cmbSize.Items.Count - 1
            If cmbSize.Items(i) = Int(NewFont.SizeInPoints) Then
                cmbSize.SelectedIndex = i
            End If
        Next
        ' Only the four plain combinations are matched. A font with Underline or Strikeout matches
        ' none of them and leaves cmbStyle as it was. Indices 0 to 3 must stay in the same order
        ' as the labels used in cmbStyle_SelectedIndexChanged.
        Select Case NewFont.Style
            Case FontStyle.Regular
                cmbStyle.SelectedIndex = 0
            Case FontStyle.Italic
                cmbStyle.SelectedIndex = 1
            Case FontStyle.Bold
                cmbStyle.SelectedIndex = 2
            Case FontStyle.Bold Or FontStyle.Italic
                cmbStyle.SelectedIndex = 3
        End Select
        ' This first value comes from the scratch box. It is then replaced by the SelectionColor
        ' of the visible box itself, and the last visible box in the order wins.
        ColorBox.ForeColor = RTxtWord.SelectionColor
        If RTxtPhotoTitleR1.Visible = True Then
            ColorBox.ForeColor = RTxtPhotoTitleR1.SelectionColor
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            ColorBox.ForeColor = RTxtPhotoTitleR2.SelectionColor
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            ColorBox.ForeColor = RTxtPhotoTitleR3.SelectionColor
        End If
        If RTxtBoxR1.Visible = True Then
            ColorBox.ForeColor = RTxtBoxR1.SelectionColor
        End If
        If RTxtBoxR2.Visible = True Then
            ColorBox.ForeColor = RTxtBoxR2.SelectionColor
        End If
        If RTxtBoxR3.Visible = True Then
            ColorBox.ForeColor = RTxtBoxR3.SelectionColor
        End If
100:
        ' Label 100 is reached either after a full refresh or directly when the selection has
        ' mixed fonts. In both cases the scratch box ends up empty.
        RTxtWord.Clear()   'クリア
    End Sub


    ''' <summary>
    ''' Shared by the three combo boxes. When one of them loses focus, the focus goes back to the
    ''' visible text boxes, and the last visible box in the order ends up with it. Its Enter event
    ''' then runs the sync handler, which by then has TxtFont False.
    ''' </summary>
    Private Sub cmbFont_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.Leave, cmbSize.Leave, cmbStyle.Leave
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.Focus()   'フォーカス
        End If
        If RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.Focus()   'フォーカス
        End If
        If RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.Focus()   'フォーカス
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.Focus()   'フォーカス
        End If
        If RTxtBoxR2.Visible = True Then
            RTxtBoxR2.Focus()   'フォーカス
        End If
        If RTxtBoxR3.Visible = True Then
            RTxtBoxR3.Focus()   'フォーカス
        End If
    End Sub

    ''' <summary>
    ''' Uses two separate ElseIf chains: one for the first visible title box and one for the first
    ''' visible body box. When a title box and a body box are both visible, both are cut.
    ''' </summary>
    Private Sub MenuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCut.Click
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.Cut()   '切り取り
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.Cut()   '切り取り
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.Cut()   '切り取り
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.Cut()   '切り取り
        ElseIf RTxtBoxR2.Visible = True Then
            RTxtBoxR2.Cut()   '切り取り
        ElseIf RTxtBoxR3.Visible = True Then
            RTxtBoxR3.Cut()   '切り取り

        End If
    End Sub

    ''' <summary>
    ''' Uses the same two chains as Cut. If both a title box and a body box are visible, the second
    ''' Copy replaces whatever the first one put on the clipboard.
    ''' </summary>
    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.Copy()   'コピー
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.Copy()   'コピー
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.Copy()   'コピー
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.Copy()   'コピー
        ElseIf RTxtBoxR2.Visible = True Then
            RTxtBoxR2.Copy()   'コピー
        ElseIf RTxtBoxR3.Visible = True Then
            RTxtBoxR3.Copy()   'コピー
        End If
    End Sub

    ''' <summary>
    ''' Passes the clipboard content through TxtTmp2 and RTxtTemp instead of pasting straight into a
    ''' visible box. MenuTextIn then runs with the whole of RTxtTemp selected.
    ''' </summary>
    Private Sub MenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste.Click
        TxtTmp2.Paste()   '貼り付け
        ' Only the Text of TxtTmp2 is copied across, so no formatting from TxtTmp2 reaches
        ' RTxtTemp.
        RTxtTemp.Text = TxtTmp2.Text   '改行コードに復元してから
        ' The whole text is selected before MenuTextIn runs, which it may rely on.
        RTxtTemp.SelectAll()   '全選択
        MenuTextIn()
        ' Emptying TxtTmp2 afterwards keeps the next paste from adding to text left over from this
        ' one.
        TxtTmp2.Clear()   'クリア
    End Sub

    ''' <summary>
    ''' Assigning an empty string to SelectedText removes the selected text. With no selection, the
    ''' text stays as it is. The same two chains as Cut choose which boxes are affected.
    ''' </summary>
    Private Sub MenuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDel.Click
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.SelectedText = ""   '削除
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.SelectedText = ""   '削除
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.SelectedText = ""   '削除
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.SelectedText = ""   '削除
        ElseIf RTxtBoxR2.Visible = True Then
            RTxtBoxR2.SelectedText = ""   '削除
        ElseIf RTxtBoxR3.Visible = True Then
            RTxtBoxR3.SelectedText = ""   '削除
        End If
    End Sub

    ''' <summary>
    ''' Calls Undo on the first visible title box and on the first visible body box, so with both
    ''' visible, one Undo step is taken in each.
    ''' </summary>
    Private Sub MenuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUndo.Click

        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.Undo()   'アンドウ
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.Undo()   'アンドウ
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.Undo()   'アンドウ
        End If
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.Undo()   'アンドウ
        ElseIf RTxtBoxR2.Visible = True Then
            RTxtBoxR2.Undo()   'アンドウ
        ElseIf RTxtBoxR3.Visible = True Then
            RTxtBoxR3.Undo()   'アンドウ
        End If

    End Sub
End Class
