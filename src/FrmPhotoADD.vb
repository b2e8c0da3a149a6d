' Bulk-imports the photos listed in FrmMain.DragList into the shared per-page, per-slot arrays and
' stamps each one with an optional running-number title and optional caption text. BtnOK_Click
' sorts the list, walks it forwards or backwards, and calls ListPhotoADD once per photo. It moves
' to a new page whenever the current one is full, and in insert mode calls PageIns to open an
' empty page. PageIns shifts later pages up and renames their temp images to match the new page
' numbers. The remaining handlers edit the caption template in RTxtWord, with TxtCtrl recording
' which control is editing it so the handlers do not retrigger each other.
Imports System.IO
Public Class FrmPhotoADD
    ''' <summary>
    ''' Full-width "１", used only for the example label built on load.
    ''' </summary>
    Dim Num As String
    ''' <summary>
    ''' Running number for auto titles; BtnOK_Click seeds it from StartNum, and each titled photo
    ''' raises it by one.
    ''' </summary>
    Private Ren As Short
    ''' <summary>
    ''' Editing state for RTxtWord: "" until the box is first entered, "W" while editing, and
    ''' "WFont", "WSize", "WStyle" or "WSync" while a handler is applying or reading formatting; the
    ''' combo and colour handlers act only in "W" or in their own state.
    ''' </summary>
    Private TxtCtrl As String = ""
    ''' <summary>
    ''' Per-user application-data folder; PageIns works under its DrawTemp and Temp2 subfolders, and
    ''' forward slashes serve as separators.
    ''' </summary>
    Dim EnvPath As String = System.Environment.GetFolderPath( _
    System.Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"
    Private Sub FrmPhotoADD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '一括取込枚数
        lblPhoto.Text = FrmMain.DragList.Items.Count & "枚の写真データを取り込もうとしています。"
        'オートナンバー
        Num = "１"
        lblRei.Text = txtMae.Text & Num & txtAto.Text
        'フォント選択
        Dim Ffamily As Drawing.FontFamily
        Dim ff As System.Drawing.FontFamily()
        Dim FName As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection
        ' Only fonts that have a regular face are offered, since the style box can switch back to
        ' regular.
        ff = FName.Families()
        'インストールされているすべてのフォント名をcmbFontに表示する
        For Each Ffamily In ff
            If Ffamily.IsStyleAvailable(Drawing.FontStyle.Regular) Then
                cmbFont.Items.Add(Ffamily.Name)
            End If
        Next
        'テキストフォント
        RTxtPhotoTitle.Font = New System.Drawing.Font(D_TitleF, 12)
        ' TxtCtrl is still "" here, so the index changes below only update the boxes and do not
        ' restyle any text.
        RTxtWord.Font = New System.Drawing.Font(D_TextF, 12)
        Dim cnt As Short
        ' Selects the entry whose name equals the caption font; if none matches, the box keeps no
        ' selection.
        For cnt = 0 To cmbFont.Items.Count - 1
            If cmbFont.Items(cnt) = RTxtWord.Font.Name Then
                cmbFont.SelectedIndex = cnt
            End If
        Next
        ' Initial size and style entries; like the font loop, these do not touch the text.
        cmbSize.SelectedIndex = 4
        cmbStyle.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Mono does not close a disabled form, and BtnOK_Click disables this one before it closes it.
    ''' </summary>
    Private Shadows Sub Close()
        Me.Enabled = True
        MyBase.Close()
    End Sub
    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        ' Me.Close resolves to the shadowing Close above.
        Me.Close()
    End Sub
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim Ri As Short
        ' StartNum is the first number given to the first photo taken.
        Ren = StartNum.Value
        ' The form stays disabled while Application.DoEvents runs inside the loops, so the user
        ' cannot click again mid-import.
        Me.Enabled = False
        If rbFile.Checked = True Then
            ' Assigning a sorter sorts the list at once, by the text of sub-item column 1 or 2;
            ' the loops below follow that order.
            FrmMain.DragList.ListViewItemSorter = New ListViewItemComparer(1)
        Else
            FrmMain.DragList.ListViewItemSorter = New ListViewItemComparer(2)
        End If
        If rbIns.Checked Then
            ' Inserting needs one more page than now exists, so a full book stops here before
            ' anything changes.
            If MaxPage = ConstMaxP Then
                MsgBox("作成済みページ数が上限の" & ConstMaxP & "ページに達しているため、写真の挿入はできません。", MsgBoxStyle.Critical, "写真データ一括取り込み")
                Me.Close()
                Exit Sub
            End If
            ' Opens an empty page at Page and moves the existing pages from there on up by one.
            PageIns()
        End If
        If rbUp.Checked = True Then
            ' Ascending pass: photos go into consecutive slots, starting at the current Btn_No and
            ' Page.
            For Ri = 0 To FrmMain.DragList.Items.Count - 1
                Application.DoEvents()
                Call ListPhotoADD(Ri)
                ' ListPhotoADD has just advanced Btn_No, so 3 means all three slots of this page
                ' are full, and 2 both slots of a two-photo layout.
                If Btn_No = 3 Or (Btn_No = 2 And PageLayout(Page) <> 0) Then
                    If rbIns.Checked Then
                        ' A page is still needed only for photos left; the ones already in are a
                        ' change either way.
                        If MaxPage = ConstMaxP And Ri <> FrmMain.DragList.Items.Count - 1 Then
                            MsgBox("ページ数が上限の" & ConstMaxP & "ページを超えてしまうため、最後までデータを取り込むことができませんでした。", MsgBoxStyle.Critical, "写真データ一括取り込み")
                            Me.Close()
                            Exit For
                        End If
                        ' Starts the next page at slot 0; it is inserted only if photos remain, so
                        ' no empty page is left after the last photo.
                        Btn_No = 0
                        Page = Page + 1
                        If Ri <> FrmMain.DragList.Items.Count - 1 Then
                            Call PageIns()
                        End If
                    Else
                        Btn_No = 0
                        Page = Page + 1
                        ' The next page is laid out for photos, or made by raising MaxPage, only
                        ' when photos are left for it.
                        If Ri <> FrmMain.DragList.Items.Count - 1 Then
                            PageLayout(Page) = 0
                            If Page > MaxPage Then MaxPage = Page
                        End If
                        ' A new page past the limit was just counted in MaxPage; the count is put
                        ' back to the limit and the import stops, keeping the photos already
                        ' placed.
                        If MaxPage = ConstMaxP + 1 Then
                            MsgBox("ページ数が上限の" & ConstMaxP & "ページを超えてしまうため、最後までデータを取り込むことができませんでした。", MsgBoxStyle.Critical, "写真データ一括取り込み")
                            Me.Close()
                            MaxPage = ConstMaxP
                            Exit For
                        End If
                    End If
                End If
            Next
        Else
            ' Same logic as the ascending pass, but the list is read from the end, so index 0 is
            ' the last photo and takes the place of Count - 1 in the checks.
            For Ri = FrmMain.DragList.Items.Count - 1 To 0 Step -1
                Application.DoEvents()
                Call ListPhotoADD(Ri)
                If Btn_No = 3 Or (Btn_No = 2 And PageLayout(Page) <> 0) Then

                    If rbIns.Checked Then
                        If MaxPage = ConstMaxP And Ri <> 0 Then
                            MsgBox("ページ数が上限の" & ConstMaxP & "ページを超えてしまうため、最後までデータを取り込むことができませんでした。", MsgBoxStyle.Critical, "写真データ一括取り込み")
                            Me.Close()
                            Exit For
                        End If
                        Btn_No = 0
                        Page = Page + 1
                        If Ri <> 0 Then
                            Call PageIns()
                        End If
                    Else
                        Btn_No = 0
                        Page = Page + 1
                        If Ri <> 0 Then
                            PageLayout(Page) = 0
                            If Page > MaxPage Then MaxPage = Page
                        End If
                        If MaxPage = ConstMaxP + 1 Then
                            MsgBox("ページ数が上限の" & ConstMaxP & "ページを超えてしまうため、最後までデータを取り込むことができませんでした。", MsgBoxStyle.Critical, "写真データ一括取り込み")
                            MaxPage = ConstMaxP
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        ' Btn_No is 0 only when the last photo filled a page and Page was advanced past it. For
        ' example, with three photos on a three-slot page starting at Page 1, Page ends at 2, and
        ' this step brings it back to 1.
        If Btn_No = 0 Then
            Page = Page - 1
        End If
        ' Marks the document as changed for the rest of the program.
        ChangeTag = "変更"
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills slot Btn_No of page Page from list item idx, then moves Btn_No on by one; BtnOK_Click
    ''' decides when the page is full.
    ''' </summary>
    Private Sub ListPhotoADD(ByVal idx As Short)
        'ファイル保存時の自動ページ送り対策
        FilePath(Btn_No, Page) = FrmMain.DragList.Items.Item(idx).Text
        ' Size in bytes with group separators, e.g. 1234567 becomes "1,234,567"; FileLen throws if
        ' the file is gone.
        FileSize(Btn_No, Page) = Format(FileLen(FilePath(Btn_No, Page)), "0,0")
        'テンポラリ対策
        PhotoCutSave(Btn_No, Page) = ""
        DrawPath(Btn_No, Page) = ""
        PhotoTurn(Btn_No, Page) = 0

        Dim Cnt, Lin, Rc As Short
        If cbAutoNo.Checked Then
            'オートナンバー

            RTxtPhotoTitle.Rtf = PhotoTitle(Btn_No, Page)

            ' Collapses the selection to the start before the title text is replaced.
            RTxtPhotoTitle.SelectionStart = 0
            RTxtPhotoTitle.SelectionLength = 0
            If rdbZen.Checked = False Then
                RTxtPhotoTitle.Text = txtMae.Text & Ren & txtAto.Text
            ElseIf rdbZen.Checked = True Then
                ' Wide turns the digits full-width, e.g. 12 becomes "１２".
                RTxtPhotoTitle.Text = txtMae.Text & StrConv(Ren.ToString, VbStrConv.Wide, 0) & txtAto.Text
            End If

            ' Reassigns every character's own colour before the RTF is read back into PhotoTitle.
            For Cnt = 0 To RTxtPhotoTitle.Text.Length - 1
                RTxtPhotoTitle.SelectionStart = Cnt
                RTxtPhotoTitle.SelectionLength = 1
                RTxtPhotoTitle.SelectionColor = RTxtPhotoTitle.SelectionColor
            Next

            PhotoTitle(Btn_No, Page) = RTxtPhotoTitle.Rtf

            ' Only titled photos use up a number, so the count stays in sequence with cbAutoNo on.
            Ren = Ren + 1

        End If
        If cbText.Checked = True Then


            'テキスト貼り付け
            TextData(Btn_No, Page) = RTxtWord.Rtf
            'テキストテンポラリー初期化
            For Lin = 0 To 7
                TextTmp(Lin, Btn_No, Page) = ""
                ' 8 is the floor for each line's largest font size; an unused line keeps "" and 8.
                TextTmpF(Lin, Btn_No, Page) = 8
            Next

            'テンポラリー取得
            'テキスト一番下に改行を入れる（テキストテンポラリーに一番下の１行を取り入れるため）
            RTxtWord.Select(RTxtWord.TextLength, 0)
            'RTxtWordを挿入ポイントに挿入する文字列で置き換える
            RTxtWord.SelectedText = vbNewLine

            Lin = 0
            Do
                For Cnt = 1 To RTxtWord.Text.Length
                    RTxtWord.SelectionStart = 0

                    RTxtWord.SelectionLength = Cnt
                    If RTxtWord.GetLineFromCharIndex(RTxtWord.SelectionLength) <> 0 Then


                        ' The line is copied into RTxtTemp and rebuilt character by character so
                        ' that each character's size can be read.
                        RTxtTemp.Rtf = RTxtWord.SelectedRtf
                        For Rc = 0 To RTxtTemp.Text.Length - 1
                            RTxtTemp.SelectionStart = Rc
                            RTxtTemp.SelectionLength = 1
                            RTxtTemp.SelectionFont = New Drawing.Font(RTxtTemp.SelectionFont.FontFamily, _
                                      RTxtTemp.SelectionFont.Size, _
                                      RTxtTemp.SelectionFont.Style)
                            RTxtTemp.SelectionColor = RTxtTemp.SelectionColor

                            ' Records the largest font size on this line, which TextTmpF keeps per
                            ' line.
                            If RTxtTemp.SelectionFont.Size > TextTmpF(Lin, Btn_No, Page) Then
                                TextTmpF(Lin, Btn_No, Page) = RTxtTemp.SelectionFont.Size
                            End If
                        Next
                        TextTmp(Lin, Btn_No, Page) = RTxtTemp.Rtf
                        'RTxtWordを挿入ポイントに挿入する文字列で置き換える
                        RTxtWord.SelectedText = ""

                        Exit For


                    End If
                Next

                Lin = Lin + 1
            Loop Until Lin > 7
            ' Restores the template, undoing the appended break and the deletions, so the next
            ' photo gets the same caption.
            RTxtWord.Rtf = TextData(Btn_No, Page)


        End If

        Btn_No = Btn_No + 1
    End Sub
    '---------------------------
    Private Sub cbAutoNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoNo.CheckedChanged
        If cbAutoNo.Checked Then
            ' The numbering options panel is usable only while auto-numbering is on.
            NoP.Enabled = True
        Else
            NoP.Enabled = False
        End If
    End Sub
    Private Sub cbText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbText.CheckedChanged
        If cbText.Checked Then
            ' The caption panel is usable only while caption text is on.
            TextP.Enabled = True
        Else
            TextP.Enabled = False
        End If
    End Sub

    Private Sub txtMae_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMae.TextChanged
        If rdbZen.Checked = True Then
            ' Live preview of the first title, e.g. start 3 with full-width on shows the prefix,
            ' "３", then the suffix.
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Wide, 0) & txtAto.Text
        Else
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Narrow, 0) & txtAto.Text
        End If
    End Sub
    Private Sub txtAto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAto.TextChanged
        If rdbZen.Checked = True Then
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Wide, 0) & txtAto.Text
        Else
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Narrow, 0) & txtAto.Text
        End If
    End Sub

    Private Sub StartNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartNum.ValueChanged, StartNum.KeyUp
        If rdbZen.Checked = True Then
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Wide, 0) & txtAto.Text
        Else
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Narrow, 0) & txtAto.Text
        End If
    End Sub
    Private Sub StartNum_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartNum.Leave

    End Sub
    Private Sub rdbZen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbZen.CheckedChanged
        If rdbZen.Checked = True Then
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Wide, 0) & txtAto.Text
        Else
            lblRei.Text = txtMae.Text & StrConv(StartNum.Value, VbStrConv.Narrow, 0) & txtAto.Text
        End If
    End Sub
    '----------------------------------------------
    'テキスト操作
    '----------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Inserts the fixed text D_Text1 at the caret in the caret's own font, going through
        ' RTxtTemp's RTF so the font is kept.
        RTxtTemp.Text = D_Text1
        RTxtTemp.Font = New System.Drawing.Font(RTxtWord.SelectionFont.FontFamily, _
                               RTxtWord.SelectionFont.Size, _
                               RTxtWord.SelectionFont.Style)
        RTxtTemp.SelectAll()
        RTxtWord.SelectedRtf = RTxtTemp.SelectedRtf
        ' RTxtTemp is left empty because ListPhotoADD reuses it.
        RTxtTemp.Clear()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RTxtTemp.Text = D_Text2
        RTxtTemp.Font = New System.Drawing.Font(RTxtWord.SelectionFont.FontFamily, _
                               RTxtWord.SelectionFont.Size, _
                               RTxtWord.SelectionFont.Style)
        RTxtTemp.SelectAll()
        RTxtWord.SelectedRtf = RTxtTemp.SelectedRtf
        RTxtTemp.Clear()
    End Sub

    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedIndexChanged
        ' Acts only while the caption is being edited, and blocks re-entry from the selection
        ' moves below.
        If TxtCtrl = "W" Or TxtCtrl = "WFont" Then
            TxtCtrl = "WFont"
            Dim b, ss, s As Short
            s = RTxtWord.SelectionStart
            ss = RTxtWord.SelectionLength
            ' With no selection, the font is set for text typed next at the caret.
            If ss = 0 Then
                RTxtWord.SelectionFont = New System.Drawing.Font(cmbFont.SelectedItem.ToString(), _
                    RTxtWord.SelectionFont.Size, _
                    RTxtWord.SelectionFont.Style)
            Else
                ' Goes character by character so each character keeps its own size and style and
                ' only the family changes; the original selection is then restored.
                For b = s To s + ss - 1
                    RTxtWord.SelectionStart = b
                    RTxtWord.SelectionLength = 1
                    RTxtWord.SelectionFont = New System.Drawing.Font(cmbFont.SelectedItem.ToString(), _
                         RTxtWord.SelectionFont.Size, _
                         RTxtWord.SelectionFont.Style)
                Next
                RTxtWord.SelectionStart = s
                RTxtWord.SelectionLength = ss
            End If
            TxtCtrl = "W"
        End If
    End Sub

    Private Sub cmbSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSize.SelectedIndexChanged
        If TxtCtrl = "W" Or TxtCtrl = "WSize" Then
            TxtCtrl = "WSize"
            Dim b, ss, s As Short
            s = RTxtWord.SelectionStart
            ss = RTxtWord.SelectionLength
            ' Same pattern as the font handler, changing only the size and keeping each
            ' character's family and style.
            If ss = 0 Then
                RTxtWord.SelectionFont = New System.Drawing.Font( _
                    RTxtWord.SelectionFont.FontFamily, _
                    cmbSize.SelectedItem, _
                    RTxtWord.SelectionFont.Style)
            Else
                For b = s To s + ss - 1
                    RTxtWord.SelectionStart = b
                    RTxtWord.SelectionLength = 1
                    RTxtWord.SelectionFont = New System.Drawing.Font( _
                         RTxtWord.SelectionFont.FontFamily, _
                         cmbSize.SelectedItem, _
                         RTxtWord.SelectionFont.Style)
                Next
                RTxtWord.SelectionStart = s
                RTxtWord.SelectionLength = ss
            End If
            TxtCtrl = "W"
        End If
    End Sub

    Private Sub cmbStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStyle.SelectedIndexChanged
        If TxtCtrl = "W" Or TxtCtrl = "WStyle" Then
            TxtCtrl = "WStyle"
            Dim b, ss, s As Short
            s = RTxtWord.SelectionStart
            ss = RTxtWord.SelectionLength
            If ss = 0 Then
                ' The style names are matched by their displayed text, and the order must agree
                ' with the indexes used in RTxtWord_SelectionChanged: 0 regular, 1 italic, 2 bold,
                ' 3 bold italic.
                Select Case cmbStyle.Text
                    Case "標準"
                        RTxtWord.SelectionFont = New System.Drawing.Font( _
                            RTxtWord.SelectionFont.FontFamily, _
                            RTxtWord.SelectionFont.Size, _
                            FontStyle.Regular)
                    Case "斜体"
                        RTxtWord.SelectionFont = New System.Drawing.Font( _
                            RTxtWord.SelectionFont.FontFamily, _
                            RTxtWord.SelectionFont.Size, _
                            FontStyle.Italic)
                    Case "太字"
                        RTxtWord.SelectionFont = New System.Drawing.Font( _
                            RTxtWord.SelectionFont.FontFamily, _
                            RTxtWord.SelectionFont.Size, _
                            FontStyle.Bold)

                    Case "太字斜体"
                        RTxtWord.SelectionFont = New System.Drawing.Font( _
                            RTxtWord.SelectionFont.FontFamily, _
                            RTxtWord.SelectionFont.Size, _
                            FontStyle.Bold Or FontStyle.Italic)
                End Select

            Else
                ' Per-character, so each character keeps its own family and size.
                For b = s To s + ss - 1
                    RTxtWord.SelectionStart = b
                    RTxtWord.SelectionLength = 1
                    Select Case cmbStyle.Text
                        Case "標準"
                            RTxtWord.SelectionFont = New System.Drawing.Font( _
                                RTxtWord.SelectionFont.FontFamily, _
                                RTxtWord.SelectionFont.Size, _
                                FontStyle.Regular)
                        Case "斜体"
                            RTxtWord.SelectionFont = New System.Drawing.Font( _
                                RTxtWord.SelectionFont.FontFamily, _
                                RTxtWord.SelectionFont.Size, _
                                FontStyle.Italic)
                        Case "太字"
                            RTxtWord.SelectionFont = New System.Drawing.Font( _
                                RTxtWord.SelectionFont.FontFamily, _
                                RTxtWord.SelectionFont.Size, _
                                FontStyle.Bold)
                        Case "太字斜体"
                            RTxtWord.SelectionFont = New System.Drawing.Font( _
                                RTxtWord.SelectionFont.FontFamily, _
                                RTxtWord.SelectionFont.Size, _
                                FontStyle.Bold Or FontStyle.Italic)
                    End Select
                Next
                RTxtWord.SelectionStart = s
                RTxtWord.SelectionLength = ss
            End If
            TxtCtrl = "W"
        End If
    End Sub
    Private Sub ColorBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ColorBox.Click
        Dim cdb As New ColorDialog

        '前回の選択色を初期表示する
        cdb.Color = ColorBox.BackColor
        '<基本設定>以外のボタンを使用可にする
        cdb.AllowFullOpen = True
        cdb.SolidColorOnly = False

        ' The colour is remembered in the box either way, but it is applied to the selection only
        ' while the caption is being edited.
        If cdb.ShowDialog() = DialogResult.OK Then
            ColorBox.BackColor = cdb.Color
            If TxtCtrl = "W" Then
                RTxtWord.SelectionColor = ColorBox.BackColor
            End If
        End If

    End Sub
    Private Sub RTxtWord_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtWord.SelectionChanged, RTxtWord.Click
        ' Runs only while editing and when the selection has a single font; the font, size and
        ' style handlers move the selection in "WFont", "WSize" and "WStyle", so they do not land
        ' here.
        If TxtCtrl = "W" And RTxtWord.SelectionFont IsNot Nothing Then
            ' With a range selected, the boxes are left as they are.
            If RTxtWord.SelectionLength <> 0 Then
            Else
                Dim ItemCnt As Short
                ' The boxes only follow the caret here: their change handlers must not restyle
                ' the text, e.g. 10.5pt to the listed 10.
                TxtCtrl = "WSync"
                'フォント
                Dim NowFont As New Font( _
                     RTxtWord.SelectionFont.FontFamily, _
                     RTxtWord.SelectionFont.Size, _
                     RTxtWord.SelectionFont.Style)
                ' Points each box at the caret's format; a font or size that is not listed leaves
                ' that box as it was.
                For ItemCnt = 0 To cmbFont.Items.Count - 1
                    If cmbFont.Items(ItemCnt) = NowFont.Name Then
                        cmbFont.SelectedIndex = ItemCnt
                    End If
                Next
                'サイズ
                For ItemCnt = 0 To cmbSize.Items.Count - 1
                    If cmbSize.Items(ItemCnt) = Int(NowFont.SizeInPoints) Then
                        cmbSize.SelectedIndex = ItemCnt
                    End If
                Next
                'スタイル
                Select Case NowFont.Style
                    Case FontStyle.Regular
                        cmbStyle.SelectedIndex = 0
                    Case FontStyle.Italic
                        cmbStyle.SelectedIndex = 1
                    Case FontStyle.Bold
                        cmbStyle.SelectedIndex = 2
                    Case FontStyle.Bold Or FontStyle.Italic
                        cmbStyle.SelectedIndex = 3
                End Select
                'カラー
                ColorBox.BackColor = RTxtWord.SelectionColor
                TxtCtrl = "W"
            End If
        End If
    End Sub
    Private Sub RTxtWord_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTxtWord.Enter
        ' From here on the format controls act on RTxtWord, and its selection stays visible while
        ' focus moves to them.
        TxtCtrl = "W"
        RTxtWord.HideSelection = False
        RTxtPhotoTitle.HideSelection = True
        RTxtPhotoTitle.SelectionLength = 0
    End Sub
    Private Sub RTxtWord_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles RTxtWord.KeyPress
        ' Character code 3 is Ctrl+C.
        If Asc(e.KeyChar) = 3 Then '３はコントロールC
            M_Copy()
        End If
        If Asc(e.KeyChar) = 24 Then '２４はコントロールX（カット）
            ' Undo reverts the box's last edit, then M_Cut copies and cuts through M_Copy.
            RTxtWord.Undo()
            M_Cut()
        End If
    End Sub

    Private Sub M_Cut()
        '上でRTxtWord_KeyPress３番が発生
        M_Copy()
        ' M_Copy has already put the selection on the clipboard, so this cut removes it.
        RTxtWord.Cut()

    End Sub
    ''' <summary>
    ''' Puts the selection on the clipboard by cutting it and pasting it straight back, which keeps
    ''' the text and its formatting in place, then restores the selection; it does nothing when the
    ''' selection is empty.
    ''' </summary>
    Private Sub M_Copy()
        Dim S_Length, S_Position As Short
        S_Length = RTxtWord.SelectionLength
        S_Position = RTxtWord.SelectionStart
        If S_Length = 0 Then
            Exit Sub

        End If
        RTxtWord.Cut()
        RTxtWord.Paste()
        RTxtWord.SelectionStart = S_Position
        RTxtWord.SelectionLength = S_Length
    End Sub
    ''' <summary>
    ''' Opens an empty page at Page: pages Page through MaxPage each move up by one, Page is
    ''' cleared, and MaxPage grows by one. Because temp images are named by page and slot, they are
    ''' then renamed to match.
    ''' </summary>
    Private Sub PageIns()
        Dim TmpMaxPage As Short
        Dim CutImageEx As Boolean
        Dim Lin, Lin2, Cnt As Short

        'Page繰下げ処理
        TmpMaxPage = MaxPage
        ' Copies from the highest page down so that no page is overwritten before it has moved.
        ' With MaxPage 5 and Page 3, the order is 5 to 6, then 4 to 5, then 3 to 4.
        Do Until TmpMaxPage < Page
            For Lin = 0 To 2
                FilePath(Lin, TmpMaxPage + 1) = FilePath(Lin, TmpMaxPage)
                DrawPath(Lin, TmpMaxPage + 1) = DrawPath(Lin, TmpMaxPage)
                DrawSize(Lin, TmpMaxPage + 1) = DrawSize(Lin, TmpMaxPage)
                TextData(Lin, TmpMaxPage + 1) = TextData(Lin, TmpMaxPage)
                PhotoTitle(Lin, TmpMaxPage + 1) = PhotoTitle(Lin, TmpMaxPage)
                PhotoTurn(Lin, TmpMaxPage + 1) = PhotoTurn(Lin, TmpMaxPage)

                PageLayout(TmpMaxPage + 1) = PageLayout(TmpMaxPage)
                FileSize(Lin, TmpMaxPage + 1) = FileSize(Lin, TmpMaxPage)

                MamePath(Lin, TmpMaxPage + 1) = MamePath(Lin, TmpMaxPage)
                MameTurn(Lin, TmpMaxPage + 1) = MameTurn(Lin, TmpMaxPage)
                MameSize(Lin, TmpMaxPage + 1) = MameSize(Lin, TmpMaxPage)
                Mamezu(Lin, TmpMaxPage + 1) = Mamezu(Lin, TmpMaxPage)
                TextLine(Lin, TmpMaxPage + 1) = TextLine(Lin, TmpMaxPage)

                PhotoCutSave(Lin, TmpMaxPage + 1) = PhotoCutSave(Lin, TmpMaxPage)
                MameCutSave(Lin, TmpMaxPage + 1) = MameCutSave(Lin, TmpMaxPage)
                PT_Change(Lin, TmpMaxPage + 1) = PT_Change(Lin, TmpMaxPage)

                For Lin2 = 0 To 7
                    TextTmp(Lin2, Lin, TmpMaxPage + 1) = TextTmp(Lin2, Lin, TmpMaxPage)
                    TextTmpF(Lin2, Lin, TmpMaxPage + 1) = TextTmpF(Lin2, Lin, TmpMaxPage)
                Next
            Next
            TmpMaxPage = TmpMaxPage - 1
        Loop
        'Pageの初期化
        For Lin = 0 To 2
            FilePath(Lin, Page) = ""
            DrawPath(Lin, Page) = ""
            DrawSize(Lin, Page) = ""
            TextData(Lin, Page) = ""
            PhotoTitle(Lin, Page) = ""
            PhotoTurn(Lin, Page) = 0

            PageLayout(Page) = 0
            FileSize(Lin, Page) = ""
            MamePath(Lin, Page) = ""
            MameTurn(Lin, Page) = 0
            MameSize(Lin, Page) = ""
            Mamezu(Lin, Page) = 0
            TextLine(Lin, Page) = 8

            PhotoCutSave(Lin, Page) = ""
            MameCutSave(Lin, Page) = ""

            PT_Change(Lin, Page) = False

            For Lin2 = 0 To 7
                'テンポラリー初期化テキスト
                TextTmp(Lin2, Lin, Page) = ""
                TextTmpF(Lin2, Lin, Page) = 12
            Next

        Next
        MaxPage = MaxPage + 1
        CutImageEx = False
        ' Checks whether any page has a drawing or cut image, because only those point to
        ' page-named files in DrawTemp.
        For Cnt = 1 To MaxPage
            For Lin = 0 To 2
                If DrawPath(Lin, Cnt) <> "" Or PhotoCutSave(Lin, Cnt) <> "" Or MameCutSave(Lin, Cnt) <> "" Then
                    CutImageEx = True
                End If
            Next
        Next

        If CutImageEx = True Then
            '一時フォルダ作成---------------------
            System.IO.Directory.CreateDirectory(EnvPath & "/Temp2")
            Dim curDir As New DirectoryInfo(EnvPath & "/DrawTemp/")
            ' Moves every file from DrawTemp to Temp2 to clear the names for re-use; files that no
            ' slot points to are not copied back and go when Temp2 is deleted.
            For Each finfo As FileInfo In curDir.GetFiles
                finfo.CopyTo(EnvPath & "/Temp2/" & finfo.Name, True)
                File.Delete(EnvPath & "/DrawTemp/" & finfo.Name)

            Next
            'イメージを消したことにより、DrawPath、FilePath、MamePathのファイルへの参照先が変わってしまうので補正する
            For Cnt = 1 To MaxPage
                For Lin = 0 To 2
                    If DrawPath(Lin, Cnt) <> "" Then
                        ' A file not already named for its new page and slot is copied back under
                        ' that name. For example, drawP3-1.png now used by page 4, slot 1, becomes
                        ' drawP4-1.png.
                        DrawPath(Lin, Cnt) = EnvPath & "/Temp2/" & Path.GetFileName(DrawPath(Lin, Cnt))
                        If Not Strings.Left(Path.GetFileName(DrawPath(Lin, Cnt)), 5 + Cnt.ToString.Length) = "drawP" & Cnt Or _
                        Not Strings.Left(Path.GetFileName(DrawPath(Lin, Cnt)), 7 + Cnt.ToString.Length) = "drawP" & Cnt & "-" & Lin + 1 Then
                            File.Copy(DrawPath(Lin, Cnt), EnvPath & "/DrawTemp/drawP" & Cnt & "-" & Lin + 1 & ".png", True)
                            DrawPath(Lin, Cnt) = EnvPath & "/DrawTemp/drawP" & Cnt & "-" & Lin + 1 & ".png"
                        Else
                            File.Copy(DrawPath(Lin, Cnt), EnvPath & "/DrawTemp/" & Path.GetFileName(DrawPath(Lin, Cnt)), True)
                            DrawPath(Lin, Cnt) = EnvPath & "/DrawTemp/" & Path.GetFileName(DrawPath(Lin, Cnt))
                        End If
                    End If
                    If PhotoCutSave(Lin, Cnt) <> "" Then
                        ' With a cut image, FilePath points to that cut file, so it is renamed the
                        ' same way, as CutImageP<page>-<slot>.jpg.
                        FilePath(Lin, Cnt) = EnvPath & "/Temp2/" & Path.GetFileName(FilePath(Lin, Cnt))
                        If Not Strings.Left(Path.GetFileName(FilePath(Lin, Cnt)), 9 + Cnt.ToString.Length) = "CutImageP" & Cnt Or _
                        Not Strings.Left(Path.GetFileName(FilePath(Lin, Cnt)), 11 + Cnt.ToString.Length) = "CutImageP" & Cnt & "-" & Lin + 1 Then
                            File.Copy(FilePath(Lin, Cnt), EnvPath & "/DrawTemp/CutImageP" & Cnt & "-" & Lin + 1 & ".jpg", True)
                            FilePath(Lin, Cnt) = EnvPath & "/DrawTemp/CutImageP" & Cnt & "-" & Lin + 1 & ".jpg"
                        Else
                            File.Copy(FilePath(Lin, Cnt), EnvPath & "/DrawTemp/" & Path.GetFileName(FilePath(Lin, Cnt)), True)
                            FilePath(Lin, Cnt) = EnvPath & "/DrawTemp/" & Path.GetFileName(FilePath(Lin, Cnt))
                        End If
                    End If
                    If MameCutSave(Lin, Cnt) <> "" Then
                        ' The same renaming for MamePath cut images, as
                        ' CutImageM<page>-<slot>.jpg.
                        MamePath(Lin, Cnt) = EnvPath & "/Temp2/" & Path.GetFileName(MamePath(Lin, Cnt))
                        If Not Strings.Left(Path.GetFileName(MamePath(Lin, Cnt)), 9 + Cnt.ToString.Length) = "CutImageM" & Cnt Or _
                        Not Strings.Left(Path.GetFileName(MamePath(Lin, Cnt)), 11 + Cnt.ToString.Length) = "CutImageM" & Cnt & "-" & Lin + 1 Then
                            File.Copy(MamePath(Lin, Cnt), EnvPath & "/DrawTemp/CutImageM" & Cnt & "-" & Lin + 1 & ".jpg", True)
                            MamePath(Lin, Cnt) = EnvPath & "/DrawTemp/CutImageM" & Cnt & "-" & Lin + 1 & ".jpg"
                        Else
                            File.Copy(MamePath(Lin, Cnt), EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Lin, Cnt)), True)
                            MamePath(Lin, Cnt) = EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Lin, Cnt))
                        End If
                    End If
                Next
            Next
            ' Removes Temp2 together with any files that were not copied back.
            System.IO.Directory.Delete(EnvPath & "/Temp2", True)

        End If


    End Sub
    ''' <summary>
    ''' Sorts ListView items by the text of one sub-item column, using a culture-sensitive string
    ''' comparison.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private _column As Integer

        Public Sub New(ByVal col As Integer)
            _column = col
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim itemX As ListViewItem = DirectCast(x, ListViewItem)
            Dim itemY As ListViewItem = DirectCast(y, ListViewItem)

            ' Both items must have at least _column + 1 sub-items, or SubItems throws.
            Return String.Compare(itemX.SubItems(_column).Text, itemY.SubItems(_column).Text)
        End Function
    End Class

End Class
