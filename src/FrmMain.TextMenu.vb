' Handles the main form's text context menu and the slot buttons of the photo page. MenuTanReload
' fills the phrase items from D_SText, D_Text1 and D_Text2. Clicking a phrase loads it into the
' hidden RTxtTemp box and selects it, and MenuTextIn then pastes it as RTF into the visible title
' and caption boxes. The line-count, small-figure and rotation items write per-slot arrays indexed
' by slot and Page, picking the slot from whichever caption box is visible, and keep their
' checkmarks in step with the stored values. The swap buttons exchange all data of two slots
' through DataChange and DataSwap, and the settings and swap handlers mark the document as
' modified.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windowsフォーム デザイナで生成されたコード "

	'フォームが Windows フォーム   デザイナによって必要です。
#End Region

    ''' <summary>
    ''' Selects all of the first visible title box in R1, R2, R3 order and, separately, all of the
    ''' first visible caption box, so one click gives both groups a full selection. Hidden boxes are
    ''' skipped, and a group with no visible box is left alone.
    ''' </summary>
    Private Sub MenuAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAll.Click

        'タイトル文字列を選択
        If RTxtPhotoTitleR1.Visible = True Then
            RTxtPhotoTitleR1.SelectAll()
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            RTxtPhotoTitleR2.SelectAll()
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            RTxtPhotoTitleR3.SelectAll()
        End If
        'キャプション文字列を選択
        If RTxtBoxR1.Visible = True Then
            RTxtBoxR1.SelectAll()
        ElseIf RTxtBoxR2.Visible = True Then
            RTxtBoxR2.SelectAll()
        ElseIf RTxtBoxR3.Visible = True Then
            RTxtBoxR3.SelectAll()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the 24 phrase items from D_SText indexes 0 to 23. Every item is first reset to the
    ''' placeholder label and disabled, and then each non-empty entry supplies its label and enables
    ''' it. Resetting first means a phrase removed from D_SText leaves no stale item behind. D_SText
    ''' must hold at least 24 entries. A Nothing entry compares equal to an empty string in VB, so
    ''' it counts as empty.
    ''' </summary>
    Private Sub MenuTanReload()

        MenuTan1.Text = "未登録"
        MenuTan1.Enabled = False
        MenuTan2.Text = "未登録"
        MenuTan2.Enabled = False
        MenuTan3.Text = "未登録"
        MenuTan3.Enabled = False
        MenuTan4.Text = "未登録"
        MenuTan4.Enabled = False
        MenuTan5.Text = "未登録"
        MenuTan5.Enabled = False
        MenuTan6.Text = "未登録"
        MenuTan6.Enabled = False
        MenuTan7.Text = "未登録"
        MenuTan7.Enabled = False
        MenuTan8.Text = "未登録"
        MenuTan8.Enabled = False

        MenuTan9.Text = "未登録"
        MenuTan9.Enabled = False
        MenuTan10.Text = "未登録"
        MenuTan10.Enabled = False
        MenuTan11.Text = "未登録"
        MenuTan11.Enabled = False
        MenuTan12.Text = "未登録"
        MenuTan12.Enabled = False
        MenuTan13.Text = "未登録"
        MenuTan13.Enabled = False
        MenuTan14.Text = "未登録"
        MenuTan14.Enabled = False
        MenuTan15.Text = "未登録"
        MenuTan15.Enabled = False
        MenuTan16.Text = "未登録"
        MenuTan16.Enabled = False

        MenuTan17.Text = "未登録"
        MenuTan17.Enabled = False
        MenuTan18.Text = "未登録"
        MenuTan18.Enabled = False
        MenuTan19.Text = "未登録"
        MenuTan19.Enabled = False
        MenuTan20.Text = "未登録"
        MenuTan20.Enabled = False
        MenuTan21.Text = "未登録"
        MenuTan21.Enabled = False
        MenuTan22.Text = "未登録"
        MenuTan22.Enabled = False
        MenuTan23.Text = "未登録"
        MenuTan23.Enabled = False
        MenuTan24.Text = "未登録"
        MenuTan24.Enabled = False

        ' Index i fills MenuTan(i+1). For example, a phrase in D_SText(4) makes MenuTan5 show it
        ' and become clickable, while an empty D_SText(4) leaves MenuTan5 disabled with the
        ' placeholder.
        If D_SText(0) <> "" Then
            MenuTan1.Text = D_SText(0)
            MenuTan1.Enabled = True
        End If
        If D_SText(1) <> "" Then
            MenuTan2.Text = D_SText(1)
            MenuTan2.Enabled = True
        End If
        If D_SText(2) <> "" Then
            MenuTan3.Text = D_SText(2)
            MenuTan3.Enabled = True
        End If
        If D_SText(3) <> "" Then
            MenuTan4.Text = D_SText(3)
            MenuTan4.Enabled = True
        End If
        If D_SText(4) <> "" Then
            MenuTan5.Text = D_SText(4)
            MenuTan5.Enabled = True

        End If
        If D_SText(5) <> "" Then
            MenuTan6.Text = D_SText(5)
            MenuTan6.Enabled = True
        End If
        If D_SText(6) <> "" Then
            MenuTan7.Text = D_SText(6)
            MenuTan7.Enabled = True

        End If
        If D_SText(7) <> "" Then
            MenuTan8.Text = D_SText(7)
            MenuTan8.Enabled = True
        End If

        If D_SText(8) <> "" Then
            MenuTan9.Text = D_SText(8)
            MenuTan9.Enabled = True
        End If
        If D_SText(9) <> "" Then
            MenuTan10.Text = D_SText(9)
            MenuTan10.Enabled = True
        End If
        If D_SText(10) <> "" Then
            MenuTan11.Text = D_SText(10)
            MenuTan11.Enabled = True
        End If
        If D_SText(11) <> "" Then
            MenuTan12.Text = D_SText(11)
            MenuTan12.Enabled = True

        End If
        If D_SText(12) <> "" Then
            MenuTan13.Text = D_SText(12)
            MenuTan13.Enabled = True
        End If

        If D_SText(13) <> "" Then
            MenuTan14.Text = D_SText(13)
            MenuTan14.Enabled = True
        End If
        If D_SText(14) <> "" Then
            MenuTan15.Text = D_SText(14)
            MenuTan15.Enabled = True
        End If
        If D_SText(15) <> "" Then
            MenuTan16.Text = D_SText(15)
            MenuTan16.Enabled = True

        End If

        If D_SText(16) <> "" Then
            MenuTan17.Text = D_SText(16)
            MenuTan17.Enabled = True
        End If
        If D_SText(17) <> "" Then
            MenuTan18.Text = D_SText(17)
            MenuTan18.Enabled = True
        End If
        If D_SText(18) <> "" Then
            MenuTan19.Text = D_SText(18)
            MenuTan19.Enabled = True
        End If
        If D_SText(19) <> "" Then
            MenuTan20.Text = D_SText(19)
            MenuTan20.Enabled = True

        End If

        If D_SText(20) <> "" Then
            MenuTan21.Text = D_SText(20)
            MenuTan21.Enabled = True
        End If
        If D_SText(21) <> "" Then
            MenuTan22.Text = D_SText(21)
            MenuTan22.Enabled = True
        End If
        If D_SText(22) <> "" Then
            MenuTan23.Text = D_SText(22)
            MenuTan23.Enabled = True
        End If
        If D_SText(23) <> "" Then
            MenuTan24.Text = D_SText(23)
            MenuTan24.Enabled = True

        End If

        ' MenuText1 and MenuText2 keep their own labels. Only their enabled state follows whether
        ' D_Text1 and D_Text2 hold anything, and their click handlers read those strings directly.
        If D_Text1 = "" Then
            MenuText1.Enabled = False
        Else
            MenuText1.Enabled = True
        End If
        If D_Text2 = "" Then
            MenuText2.Enabled = False
        Else
            MenuText2.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Replaces the current selection in a visible title box and in a visible caption box with
    ''' whatever is selected in RTxtTemp. Callers must load RTxtTemp and select all of it first,
    ''' because only SelectedRtf is copied. It takes the selection's font, or the box's own font
    ''' where the selection spans several fonts and so has no SelectionFont.
    ''' </summary>
    Private Sub MenuTextIn()

        ' Both groups run on every call, so one phrase goes into the visible title and also into a
        ' visible caption box.
        If RTxtPhotoTitleR1.Visible = True Then
            'タイトル文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtPhotoTitleR1.SelectionFont, RTxtPhotoTitleR1.Font)
            ' SelectedRtf is read only after RTxtTemp.Font is set, so the pasted RTF carries the
            ' target's font. Reversing the two steps would paste the phrase in whatever font
            ' RTxtTemp held before. With no selection in the target box, the phrase is inserted at
            ' the caret.
            RTxtPhotoTitleR1.SelectedRtf = RTxtTemp.SelectedRtf
        ElseIf RTxtPhotoTitleR2.Visible = True Then
            'タイトル文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtPhotoTitleR2.SelectionFont, RTxtPhotoTitleR2.Font)
            RTxtPhotoTitleR2.SelectedRtf = RTxtTemp.SelectedRtf
        ElseIf RTxtPhotoTitleR3.Visible = True Then
            'タイトル文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtPhotoTitleR3.SelectionFont, RTxtPhotoTitleR3.Font)
            RTxtPhotoTitleR3.SelectedRtf = RTxtTemp.SelectedRtf
        End If
        ' As with the titles, the first visible caption box in R1, R2, R3 order receives the phrase.
        If RTxtBoxR1.Visible = True Then
            'キャプション文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtBoxR1.SelectionFont, RTxtBoxR1.Font)
            RTxtBoxR1.SelectedRtf = RTxtTemp.SelectedRtf
        ElseIf RTxtBoxR2.Visible = True Then
            'キャプション文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtBoxR2.SelectionFont, RTxtBoxR2.Font)
            RTxtBoxR2.SelectedRtf = RTxtTemp.SelectedRtf
        ElseIf RTxtBoxR3.Visible = True Then
            'キャプション文字列の選択している部分の書式の変更
            RTxtTemp.Font = If(RTxtBoxR3.SelectionFont, RTxtBoxR3.Font)
            RTxtBoxR3.SelectedRtf = RTxtTemp.SelectedRtf
        End If
        ' Emptying RTxtTemp after both groups are served means the next call starts from a blank
        ' box. Every caller refills and reselects it first.
        RTxtTemp.Clear()

    End Sub

    ''' <summary>
    ''' Loads the item's label into RTxtTemp and selects all of it, since MenuTextIn copies only the
    ''' selection. MenuTanReload disables items without a phrase, so a user click reaches here only
    ''' for a registered phrase. MenuTan2 to MenuTan24 repeat these three steps with their own
    ''' labels.
    ''' </summary>
    Private Sub MenuTan1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan1.Click

        RTxtTemp.Text = MenuTan1.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan2.Click

        RTxtTemp.Text = MenuTan2.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan3.Click

        RTxtTemp.Text = MenuTan3.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan4.Click

        RTxtTemp.Text = MenuTan4.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan5.Click

        RTxtTemp.Text = MenuTan5.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan6.Click

        RTxtTemp.Text = MenuTan6.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan7.Click

        RTxtTemp.Text = MenuTan7.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan8.Click

        RTxtTemp.Text = MenuTan8.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan9.Click

        RTxtTemp.Text = MenuTan9.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan10.Click

        RTxtTemp.Text = MenuTan10.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan11.Click

        RTxtTemp.Text = MenuTan11.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan12.Click

        RTxtTemp.Text = MenuTan12.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan13.Click

        RTxtTemp.Text = MenuTan13.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan14.Click

        RTxtTemp.Text = MenuTan14.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan15.Click

        RTxtTemp.Text = MenuTan15.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan16.Click

        RTxtTemp.Text = MenuTan16.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan17.Click

        RTxtTemp.Text = MenuTan17.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan18.Click

        RTxtTemp.Text = MenuTan18.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan19.Click

        RTxtTemp.Text = MenuTan19.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan20.Click

        RTxtTemp.Text = MenuTan20.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan21.Click

        RTxtTemp.Text = MenuTan21.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan22.Click

        RTxtTemp.Text = MenuTan22.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan23.Click

        RTxtTemp.Text = MenuTan23.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    Private Sub MenuTan24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTan24.Click

        RTxtTemp.Text = MenuTan24.Text
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    ''' <summary>
    ''' Unlike the MenuTan items, the inserted text comes from D_Text1 itself rather than from the
    ''' item label, so the label and the inserted text can differ.
    ''' </summary>
    Private Sub MenuText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuText1.Click

        RTxtTemp.Text = D_Text1
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    ''' <summary>
    ''' Same steps as MenuText1_Click, using D_Text2.
    ''' </summary>
    Private Sub MenuText2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuText2.Click

        RTxtTemp.Text = D_Text2
        RTxtTemp.SelectAll()
        MenuTextIn()

    End Sub

    ''' <summary>
    ''' Sets the line count of the current slot to 5. The slot is 0 when RTxtBoxR1 is visible, 1
    ''' when RTxtBoxR2 is visible, and 2 in every other case; the small-figure and rotation handlers
    ''' make the same choice. The four G items act as one radio group: the chosen one is checked and
    ''' the rest are cleared.
    ''' </summary>
    Private Sub MenuG5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuG5.Click

        If RTxtBoxR1.Visible = True Then
            TextLine(0, Page) = 5
        ElseIf RTxtBoxR2.Visible = True Then
            TextLine(1, Page) = 5
        Else
            TextLine(2, Page) = 5
        End If

        MenuG5.Checked = True
        MenuG6.Checked = False
        MenuG7.Checked = False
        MenuG8.Checked = False
        ' The status text names the first row left out of printing, which is one past the chosen
        ' count. Five lines here gives row 6, and MenuG8 with 8 lines gives row 9.
        lblStatus.Text = "※6行目以降は印刷されません。"

        ' Marks the document as modified and appends two spaces and an asterisk to the window
        ' title. The title is built from the assembly name and the file name without its
        ' extension. Every settings and swap handler below ends with these same two lines.
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Same as MenuG5_Click with a count of 6.
    ''' </summary>
    Private Sub MenuG6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuG6.Click

        If RTxtBoxR1.Visible = True Then
            TextLine(0, Page) = 6
        ElseIf RTxtBoxR2.Visible = True Then
            TextLine(1, Page) = 6
        Else
            TextLine(2, Page) = 6
        End If

        MenuG5.Checked = False
        MenuG6.Checked = True
        MenuG7.Checked = False
        MenuG8.Checked = False
        lblStatus.Text = "※7行目以降は印刷されません。"

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Same as MenuG5_Click with a count of 7.
    ''' </summary>
    Private Sub MenuG7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuG7.Click

        If RTxtBoxR1.Visible = True Then
            TextLine(0, Page) = 7
        ElseIf RTxtBoxR2.Visible = True Then
            TextLine(1, Page) = 7
        Else
            TextLine(2, Page) = 7
        End If

        MenuG5.Checked = False
        MenuG6.Checked = False
        MenuG7.Checked = True
        MenuG8.Checked = False
        lblStatus.Text = "※8行目以降は印刷されません。"

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Same as MenuG5_Click with a count of 8, the largest the menu offers.
    ''' </summary>
    Private Sub MenuG8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuG8.Click

        If RTxtBoxR1.Visible = True Then
            TextLine(0, Page) = 8
        ElseIf RTxtBoxR2.Visible = True Then
            TextLine(1, Page) = 8
        Else
            TextLine(2, Page) = 8
        End If

        MenuG5.Checked = False
        MenuG6.Checked = False
        MenuG7.Checked = False
        MenuG8.Checked = True
        lblStatus.Text = "※9行目以降は印刷されません。"

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Turns the small figure on for the current slot by storing 1 in Mamezu and enables the
    ''' rotation submenu. It then rebuilds the rotation checks from the slot's stored MameTurn value
    ''' before MameChange runs.
    ''' </summary>
    Private Sub MenuMameYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMameYes.Click

        MenuMameYes.Checked = True
        MenuMameNo.Checked = False

        If RTxtBoxR1.Visible = True Then
            Mamezu(0, Page) = 1
        ElseIf RTxtBoxR2.Visible = True Then
            Mamezu(1, Page) = 1
        Else
            Mamezu(2, Page) = 1
        End If

        '回転ボタンの表示
        MenuMTurn.Enabled = True

        MenuM0.Checked = False
        MenuM90R.Checked = False
        MenuM90L.Checked = False
        MenuM180.Checked = False
        ' The index expression repeats the slot choice above: 0 when R1 is visible, otherwise 1
        ' when R2 is visible, otherwise 2. MameTurn codes map 0 to MenuM0, 1 to MenuM90R, 2 to
        ' MenuM180 and 3 to MenuM90L. Any other value leaves all four unchecked.
        Select Case MameTurn(If(RTxtBoxR1.Visible, 0, If(RTxtBoxR2.Visible, 1, 2)), Page)
            Case 0
                MenuM0.Checked = True
            Case 1
                MenuM90R.Checked = True
            Case 2
                MenuM180.Checked = True
            Case 3
                MenuM90L.Checked = True
        End Select
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        ' MameChange runs last, after Mamezu and the checkmarks are updated, so it sees the new on
        ' state.
        MameChange()

    End Sub

    ''' <summary>
    ''' Stores 0 in Mamezu and disables the rotation submenu. The slot's MameTurn value and the
    ''' rotation checkmarks are left untouched, so switching the figure back on restores the earlier
    ''' rotation.
    ''' </summary>
    Private Sub MenuMameNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMameNo.Click

        MenuMameYes.Checked = False
        MenuMameNo.Checked = True

        If RTxtBoxR1.Visible = True Then
            Mamezu(0, Page) = 0
        ElseIf RTxtBoxR2.Visible = True Then
            Mamezu(1, Page) = 0
        Else
            Mamezu(2, Page) = 0
        End If

        '回転ボタンの表示
        MenuMTurn.Enabled = False

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        MameChange()

    End Sub

    ''' <summary>
    ''' Stores rotation code 0 for the current slot. All four checks are cleared and then set from
    ''' the stored value rather than directly, so the menu always shows what MameTurn holds.
    ''' MameChange then applies the new rotation.
    ''' </summary>
    Private Sub MenuM0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuM0.Click

        If RTxtBoxR1.Visible = True Then
            MameTurn(0, Page) = 0
        ElseIf RTxtBoxR2.Visible = True Then
            MameTurn(1, Page) = 0
        Else
            MameTurn(2, Page) = 0
        End If

        MenuM0.Checked = False
        MenuM90R.Checked = False
        MenuM90L.Checked = False
        MenuM180.Checked = False

        Select Case MameTurn(If(RTxtBoxR1.Visible, 0, If(RTxtBoxR2.Visible, 1, 2)), Page)
            Case 0
                MenuM0.Checked = True
            Case 1
                MenuM90R.Checked = True
            Case 2
                MenuM180.Checked = True
            Case 3
                MenuM90L.Checked = True
        End Select

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        MameChange()

    End Sub

    ''' <summary>
    ''' Stores code 1. The codes do not follow the order of these handlers: 90L is stored as 3 and
    ''' 180 as 2.
    ''' </summary>
    Private Sub MenuM90R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuM90R.Click

        If RTxtBoxR1.Visible = True Then
            MameTurn(0, Page) = 1
        ElseIf RTxtBoxR2.Visible = True Then
            MameTurn(1, Page) = 1
        Else
            MameTurn(2, Page) = 1
        End If

        MenuM0.Checked = False
        MenuM90R.Checked = False
        MenuM90L.Checked = False
        MenuM180.Checked = False

        Select Case MameTurn(If(RTxtBoxR1.Visible, 0, If(RTxtBoxR2.Visible, 1, 2)), Page)
            Case 0
                MenuM0.Checked = True
            Case 1
                MenuM90R.Checked = True
            Case 2
                MenuM180.Checked = True
            Case 3
                MenuM90L.Checked = True
        End Select

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        MameChange()

    End Sub

    ''' <summary>
    ''' Stores code 3 for a left quarter turn, then resyncs the checks exactly as MenuM0_Click does.
    ''' </summary>
    Private Sub MenuM90L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuM90L.Click

        If RTxtBoxR1.Visible = True Then
            MameTurn(0, Page) = 3
        ElseIf RTxtBoxR2.Visible = True Then
            MameTurn(1, Page) = 3
        Else
            MameTurn(2, Page) = 3
        End If

        MenuM0.Checked = False
        MenuM90R.Checked = False
        MenuM90L.Checked = False
        MenuM180.Checked = False

        Select Case MameTurn(If(RTxtBoxR1.Visible, 0, If(RTxtBoxR2.Visible, 1, 2)), Page)
            Case 0
                MenuM0.Checked = True
            Case 1
                MenuM90R.Checked = True
            Case 2
                MenuM180.Checked = True
            Case 3
                MenuM90L.Checked = True
        End Select

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        MameChange()

    End Sub

    ''' <summary>
    ''' Stores code 2 for a half turn, then resyncs the checks exactly as MenuM0_Click does.
    ''' </summary>
    Private Sub MenuM180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuM180.Click

        If RTxtBoxR1.Visible = True Then
            MameTurn(0, Page) = 2
        ElseIf RTxtBoxR2.Visible = True Then
            MameTurn(1, Page) = 2
        Else
            MameTurn(2, Page) = 2
        End If

        MenuM0.Checked = False
        MenuM90R.Checked = False
        MenuM90L.Checked = False
        MenuM180.Checked = False

        Select Case MameTurn(If(RTxtBoxR1.Visible, 0, If(RTxtBoxR2.Visible, 1, 2)), Page)
            Case 0
                MenuM0.Checked = True
            Case 1
                MenuM90R.Checked = True
            Case 2
                MenuM180.Checked = True
            Case 3
                MenuM90L.Checked = True
        End Select

        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
        MameChange()

    End Sub

    ''' <summary>
    ''' Runs each time the text menu opens. Undo is enabled when any of the six title and caption
    ''' boxes can undo, whether or not that box is visible. Or evaluates every operand, so all six
    ''' boxes are queried.
    ''' </summary>
    Private Sub MenuText_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuText.Opened

        If RTxtPhotoTitleR1.CanUndo Or RTxtPhotoTitleR2.CanUndo Or RTxtPhotoTitleR3.CanUndo Or RTxtBoxR1.CanUndo Or RTxtBoxR2.CanUndo Or RTxtBoxR3.CanUndo Then
            MenuUndo.Enabled = True
        Else
            MenuUndo.Enabled = False
        End If

        ' Paste is enabled only when the clipboard content can be pasted into some box in the
        ' plain Text data format. The same check is made on all six boxes.
        Dim textFormat As DataFormats.Format = DataFormats.GetFormat(DataFormats.Text)
        If RTxtPhotoTitleR1.CanPaste(textFormat) Or RTxtPhotoTitleR2.CanPaste(textFormat) Or RTxtPhotoTitleR3.CanPaste(textFormat) Or RTxtBoxR1.CanPaste(textFormat) Or RTxtBoxR2.CanPaste(textFormat) Or RTxtBoxR3.CanPaste(textFormat) Then
            MenuPaste.Enabled = True
        Else
            MenuPaste.Enabled = False
        End If

    End Sub

    '写真タイトル(ラジオボタン)
    Private Sub btnPTChange1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange1.Click

        ' Flips the title flag of slot 0 on the current page. The layout is then rebuilt before
        ' the page is redrawn, the same order DataChange uses, and Screen is hidden.
        If PT_Change(0, Page) = False Then
            PT_Change(0, Page) = True
        Else
            PT_Change(0, Page) = False
        End If

        LayoutChange()
        PageReflesh()
        Screen.Visible = False
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    Private Sub btnPTChange2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange2.Click

        ' Same toggle for slot 1.
        If PT_Change(1, Page) = False Then
            PT_Change(1, Page) = True
        Else
            PT_Change(1, Page) = False
        End If

        LayoutChange()
        PageReflesh()
        Screen.Visible = False
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    Private Sub btnPTChange3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPTChange3.Click

        ' Same toggle for slot 2.
        If PT_Change(2, Page) = False Then
            PT_Change(2, Page) = True
        Else
            PT_Change(2, Page) = False
        End If

        LayoutChange()
        PageReflesh()
        Screen.Visible = False
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    '----------------------------------------------------------------------------------
    'データ入れ替え
    '----------------------------------------------------------------------------------
    Private Sub btnUP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP1.Click
        ' Slot 0 goes to the last slot of the previous page: slot 2 in layout 0, slot 1 otherwise.
        If PageLayout(Page - 1) = 0 Then
            ' Example: on page 3 with PageLayout(2) = 1, slot 0 of page 3 trades places with slot
            ' 1 of page 2. Page must be 1 or more, because Page - 1 indexes PageLayout.
            DataChange(0, Page, 2, Page - 1)
        Else
            DataChange(0, Page, 1, Page - 1)
        End If
    End Sub

    ''' <summary>
    ''' Moving slot 0 down and moving slot 1 up are the same exchange, so one handler serves both
    ''' buttons.
    ''' </summary>
    Private Sub btnDown1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown1.Click, btnUP2.Click
        DataChange(0, Page, 1, Page)
    End Sub

    ''' <summary>
    ''' Shared by btnDown2 and btnUP3, as their help text is. Slot 2 and btnUP3 are shown only in
    ''' layout 0.
    ''' </summary>
    Private Sub btnDown2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown2.Click, btnUP3.Click
        ' Layout 0 uses three slots, so slot 1 swaps with slot 2 on this page. Any other layout
        ' ends at slot 1, so slot 1 swaps with slot 0 of the next page. Example: with
        ' PageLayout(2) = 1 on page 2, slot 1 goes to slot 0 of page 3.
        If PageLayout(Page) = 0 Then
            DataChange(1, Page, 2, Page)
        Else
            DataChange(1, Page, 0, Page + 1)
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 always swaps with slot 0 of the next page, whatever that page's layout is. Page + 1
    ''' must lie within the arrays.
    ''' </summary>
    Private Sub btnDown3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown3.Click
        DataChange(2, Page, 0, Page + 1)
    End Sub

    ''' <summary>
    ''' Exchanges every per-slot field of slot (A_BtnNo, A_Page) with slot (B_BtnNo, B_Page). The
    ''' DrawTemp files then take the names of their new slots, and the current page is redrawn.
    ''' </summary>
    Private Sub DataChange(ByVal A_BtnNo As Short, ByVal A_Page As Short, ByVal B_BtnNo As Short, ByVal B_Page As Short)
        ' Loop counter for the nine text rows of TextTmp and TextTmpF.
        Dim TxtLineIdx As Short

        ' Each field is swapped on its own through DataSwap, so a per-slot array not listed here
        ' stays with its position instead of moving with the photo. Passing the same slot as A and
        ' B leaves everything unchanged.
        DataSwap(FilePath(A_BtnNo, A_Page), FilePath(B_BtnNo, B_Page))
        DataSwap(DrawPath(A_BtnNo, A_Page), DrawPath(B_BtnNo, B_Page))
        DataSwap(DrawSize(A_BtnNo, A_Page), DrawSize(B_BtnNo, B_Page))
        DataSwap(FileSize(A_BtnNo, A_Page), FileSize(B_BtnNo, B_Page))
        DataSwap(TextData(A_BtnNo, A_Page), TextData(B_BtnNo, B_Page))
        DataSwap(PhotoTitle(A_BtnNo, A_Page), PhotoTitle(B_BtnNo, B_Page))
        DataSwap(TextLine(A_BtnNo, A_Page), TextLine(B_BtnNo, B_Page))
        DataSwap(PhotoTurn(A_BtnNo, A_Page), PhotoTurn(B_BtnNo, B_Page))
        DataSwap(Mamezu(A_BtnNo, A_Page), Mamezu(B_BtnNo, B_Page))
        DataSwap(MamePath(A_BtnNo, A_Page), MamePath(B_BtnNo, B_Page))
        DataSwap(MameSize(A_BtnNo, A_Page), MameSize(B_BtnNo, B_Page))
        DataSwap(MameTurn(A_BtnNo, A_Page), MameTurn(B_BtnNo, B_Page))
        DataSwap(PhotoCutSave(A_BtnNo, A_Page), PhotoCutSave(B_BtnNo, B_Page))
        DataSwap(MameCutSave(A_BtnNo, A_Page), MameCutSave(B_BtnNo, B_Page))
        DataSwap(PT_Change(A_BtnNo, A_Page), PT_Change(B_BtnNo, B_Page))
        ' Rows 0 to 7 are the caption rows and 8 is the title.
        For TxtLineIdx = 0 To 8
            ' Both arrays are indexed by row first, then slot and page. Each pass therefore moves
            ' one text row together with its matching TextTmpF entry.
            DataSwap(TextTmp(TxtLineIdx, A_BtnNo, A_Page), TextTmp(TxtLineIdx, B_BtnNo, B_Page))
            DataSwap(TextTmpF(TxtLineIdx, A_BtnNo, A_Page), TextTmpF(TxtLineIdx, B_BtnNo, B_Page))
        Next TxtLineIdx

        'イメージデータの変更
        FrmImgDel.PhotoChange()

        ' PT_Change may differ between the two slots, so the layout is rebuilt too.
        LayoutChange()
        ' ImgCash runs after LayoutChange and before PageReflesh, so the page is redrawn only
        ' after both have handled the swapped data.
        ImgCash()
        PageReflesh()
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Exchanges two values through a temporary. Array elements passed ByRef are written back in
    ''' place, so each call from DataChange swaps the two array entries themselves. T is inferred
    ''' from the arguments, so both must share one type.
    ''' </summary>
    Private Sub DataSwap(Of T)(ByRef A As T, ByRef B As T)
        Dim Wk As T = A
        A = B
        B = Wk
    End Sub

End Class
