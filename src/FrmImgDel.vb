' Deletes, clears or inserts picture slots, working on shared arrays indexed by slot and page,
' then closes the dialog. Load enables the clearing options from what the current slot (Btn_No,
' Page) holds. OK runs the chosen action through two helpers that work on the A_ and B_ slot
' coordinates: ReloadData copies every field of slot A into slot B, and DataClr blanks slot A.
' Delete and insert are chains of these copies that move every later slot one place forward or
' back across pages. PhotoChange then renames drawing and cut files in DrawTemp to match their new
' page and slot.
Imports System.IO

Public Class FrmImgDel

    ''' <summary>
    ''' B_BtnNo and B_Page form the destination slot that ReloadData writes into. Callers set both
    ''' before each call.
    ''' </summary>
    Private B_BtnNo As Short '被代入ボタンＮｏ
    ''' <summary>
    ''' A_BtnNo and A_Page form the source slot for ReloadData and the slot that DataClr blanks.
    ''' They keep their last values between calls, so every call site sets them first.
    ''' </summary>
    Private A_BtnNo As Short '代入ボタンＮｏ
    Private B_Page As Short '被代入ページ
    Private A_Page As Short '代入ページ
    ''' <summary>
    ''' Shared so that the Shared PhotoChange can use it. Folder paths are built by appending '/'
    ''' segments such as /DrawTemp and /Temp2 to this per-user application data folder.
    ''' </summary>
    Private Shared EnvPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "/WorkPhotoMaker" '格納パス

    ''' <summary>
    ''' Sets Cxl so the caller can tell that the dialog closed without an action. OK's paths leave
    ''' Cxl False, as Load set it.
    ''' </summary>
    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Cxl = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Titles the dialog with the one-based slot number, so Btn_No 0 shows as 1. It resets Cxl and
    ''' enables each clear option only when the slot holds something that option would clear.
    ''' </summary>
    Private Sub FrmImgDel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "イメージ" & CStr(Btn_No + 1) & " の消去・挿入"
        Cxl = False

        '「豆図を消去する」が使用できるか
        If MamePath(Btn_No, Page) = "" Then
            RdbMameClear.Enabled = False
        Else
            RdbMameClear.Enabled = True
        End If

        '「イメージを消去する」が使用できるか
        If FilePath(Btn_No, Page) = "" Then
            RdbImgClear.Enabled = False
        Else
            RdbImgClear.Enabled = True
        End If

        '「テキストを消去する」が使用できるか
        If TextData(Btn_No, Page) = "" And PhotoTitle(Btn_No, Page) = "" Then
            ' Text clearing is available when either the body text or the title is non-empty.
            RdbTextClear.Enabled = False
        Else
            RdbTextClear.Enabled = True
        End If

        '「テキストとイメージを消去する」
        If FilePath(Btn_No, Page) = "" And _
           TextData(Btn_No, Page) = "" And _
           PhotoTitle(Btn_No, Page) = "" And _
           MamePath(Btn_No, Page) = "" Then

            ' A slot with no image, text, title or mame path has nothing to clear, so the combined
            ' clear is disabled. The delete option, which stays enabled, is checked instead.
            RdbClear.Enabled = False
            RdbDel.Checked = True
        Else
            RdbClear.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs the action of the checked radio button after a confirmation, then closes the form.
    ''' Declining a confirmation exits without closing, so the dialog stays open with nothing
    ''' changed.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' Btnnno and Pagep serve as slot and page loop counters in the delete and insert branches.
        ' The text clear also uses Btnnno to count TextTmp lines.
        Dim Btnnno As Short                  '実行後の代入ボタンＮｏ
        Dim Pagep As Short                   '実行後の代入ページ

        '----------------------------------------------------------------------------------
        'イメージとテキストを消去する=Trueの場合、一度その場所を消去すると元に戻せないようにする
        '----------------------------------------------------------------------------------
        If RdbClear.Checked Then
            ' The Then branch is empty, so only a Yes answer falls through. Any other answer
            ' leaves the sub before anything is modified.
            If MsgBox("一度消去を実行すると元に戻せません" & vbCr & vbCr & "実行してもよろしいですか？", _
                      vbYesNo + vbCritical + vbQuestion, "確認") = vbYes Then
            Else
                Exit Sub
            End If
            ' DataClr works on the A_ coordinates, so the current slot is loaded into them before
            ' the file deletions and the reset.
            A_BtnNo = Btn_No
            A_Page = Page

            'カットを行った場合元の画像を消去
            If PhotoCutSave(A_BtnNo, A_Page) <> "" Then
                ' A non-empty PhotoCutSave marks FilePath as a cut copy, so that file is removed
                ' from disk. An image that was not cut is only dropped from the slot by DataClr,
                ' and its file stays where it is.
                File.Delete(FilePath(A_BtnNo, A_Page))
            End If
            '編集データがある場合は消去
            If DrawPath(A_BtnNo, A_Page) <> "" Then
                ' A stored drawing file is removed whenever DrawPath is set, whatever the cut
                ' flags say.
                File.Delete(DrawPath(A_BtnNo, A_Page))
            End If
            'カットを行った場合元の豆図を消去
            If MameCutSave(A_BtnNo, A_Page) <> "" Then
                ' The mame image follows the same rule: its file is deleted only when MameCutSave
                ' marks it as a cut copy.
                File.Delete(MamePath(A_BtnNo, A_Page))
            End If

            'ボタンデータを初期化
            Call DataClr()

        ElseIf RdbDel.Checked Then
            '----------------------------------------------------------------------------------
            'イメージとテキストを削除して後続のデータをつめる = Trueの場合
            '----------------------------------------------------------------------------------
            If MsgBox("一度削除を実行すると元に戻せません" & vbCr & vbCr & "実行してもよろしいですか？", _
                      vbYesNo + vbCritical + vbQuestion, "確認") = vbYes Then
            Else
                Exit Sub
            End If
            ' Delete first closes the gap inside the current page, then pulls each later page
            ' forward. Each ReloadData overwrites B with A, so the steps run from low slot to high
            ' slot and read every source before it is overwritten. Layout 0 uses slots 0 to 2, and
            ' any other layout uses slots 0 to 1. The last slot of a page is filled from slot 0 of
            ' the next page.
            Select Case Btn_No
                Case 2

                    ' Deleting the last slot of a layout-0 page only brings in slot 0 of the next
                    ' page. With Page 3, (0,4) is copied to (2,3).
                    B_BtnNo = 2
                    B_Page = Page
                    A_BtnNo = 0
                    A_Page = Page + 1

                    Call ReloadData()

                Case 1

                    ' On a page with a non-zero layout, slot 1 is the last slot, so that branch
                    ' only pulls in the next page's slot 0. Layout 0 first moves slot 2 down to
                    ' slot 1.
                    If PageLayout(Page) = 0 Then '２ページレイアウトの時

                        B_BtnNo = 1
                        B_Page = Page
                        A_BtnNo = 2
                        A_Page = Page

                        Call ReloadData()

                        B_BtnNo = 2
                        B_Page = Page
                        A_BtnNo = 0
                        A_Page = Page + 1

                        Call ReloadData()

                    Else '４ページレイアウトの時

                        B_BtnNo = 1
                        B_Page = Page
                        A_BtnNo = 0
                        A_Page = Page + 1

                        Call ReloadData()
                    End If

                Case 0

                    If PageLayout(Page) = 0 Then '２ページレイアウトの時

                        ' Example of deleting slot 0 of page 3 with layout 0: (1,3)→(0,3), then
                        ' (2,3)→(1,3), then (0,4)→(2,3).
                        For Btnnno = 0 To 1
                            B_BtnNo = Btnnno
                            B_Page = Page
                            A_BtnNo = Btnnno + 1
                            A_Page = Page

                            Call ReloadData()
                        Next
                        B_BtnNo = 2
                        B_Page = Page
                        A_BtnNo = 0
                        A_Page = Page + 1

                        Call ReloadData()

                    Else '４ページレイアウトの時

                        ' With two slots the order is (1,p)→(0,p), then (0,p+1)→(1,p).
                        B_BtnNo = 0
                        B_Page = Page
                        A_BtnNo = 1
                        A_Page = Page

                        Call ReloadData()

                        B_BtnNo = 1
                        B_Page = Page
                        A_BtnNo = 0
                        A_Page = Page + 1

                        Call ReloadData()

                    End If

            End Select

            ' Each later page repeats the same forward shift. Page 4 gives its slot 0 to page 3,
            ' then refills its own last slot from page 5. The last pass reads slot 0 of page
            ' MaxPage + 1, so that index must exist in the arrays.
            For Pagep = Page + 1 To MaxPage
                If PageLayout(Pagep) = 0 Then '２ページレイアウトの時
                    For Btnnno = 0 To 1
                        B_BtnNo = Btnnno
                        B_Page = Pagep
                        A_BtnNo = Btnnno + 1
                        A_Page = Pagep

                        Call ReloadData()
                    Next
                    B_BtnNo = 2
                    B_Page = Pagep
                    A_BtnNo = 0
                    A_Page = Pagep + 1

                    Call ReloadData()

                Else '４ページレイアウトの時

                    B_BtnNo = 0
                    B_Page = Pagep
                    A_BtnNo = 1
                    A_Page = Pagep

                    Call ReloadData()

                    B_BtnNo = 1
                    B_Page = Pagep
                    A_BtnNo = 0
                    A_Page = Pagep + 1

                    Call ReloadData()

                End If
            Next

            'イメージデータの変更
            Call PhotoChange()

        ElseIf RdbIns.Checked Then
            '----------------------------------------------------------------------------------
            '新しいイメージを挿入する = Trueの場合
            '----------------------------------------------------------------------------------
            Dim Imgtext1ch1 As String '最終ページ３番目のイメージのチェック用テキスト
            Dim Imgtext2ch1 As String '最終ページ２番目のイメージのチェック用テキスト

            ' Concatenating every field of a slot gives an empty string only when all five fields
            ' are empty, so one comparison tests the whole slot.
            Imgtext1ch1 = FilePath(2, ConstMaxP) & TextData(2, ConstMaxP) & PhotoTitle(2, ConstMaxP) & MamePath(2, ConstMaxP) & DrawPath(2, ConstMaxP)
            Imgtext2ch1 = FilePath(1, ConstMaxP) & TextData(1, ConstMaxP) & PhotoTitle(1, ConstMaxP) & MamePath(1, ConstMaxP) & DrawPath(1, ConstMaxP)

            ' And binds tighter than Or, so this reads as (layout 0 and slot 2 has data) or (other
            ' layout and slot 1 has data).
            If PageLayout(ConstMaxP) = 0 And Imgtext1ch1 <> "" Or PageLayout(ConstMaxP) <> 0 And Imgtext2ch1 <> "" Then
                ' Inserting pushes every slot back by one, so data in the last slot of page
                ' ConstMaxP would be pushed out. The user must agree to clear that slot first;
                ' Cancel exits with nothing changed.
                If MsgBox(ConstMaxP & "ページ目最後のイメージにデータが存在する為、イメージを挿入すると" & ConstMaxP & "ページ目最後のイメージが消去されます。" & vbCr & vbCr & _
                          ConstMaxP & "ページ目最後のイメージを消去して挿入を続けてもよろしいですか？", vbOKCancel + vbQuestion, "イメージ挿入確認") = vbOK Then
                    ' The last slot is 2 on a layout-0 page and 1 on any other layout, which
                    ' matches the slot counts used in the shifts below.
                    If PageLayout(ConstMaxP) = 0 Then
                        Btnnno = 2
                    Else
                        Btnnno = 1
                    End If
                    A_BtnNo = Btnnno
                    A_Page = ConstMaxP
                    'ボタンデータを初期化
                    Call DataClr()
                Else
                    Exit Sub
                End If
            End If

            ' Insert shifts backwards: pages run from MaxPage down to Page + 1, and slots run from
            ' high to low. Each slot is copied to its new place before its own contents are
            ' overwritten. Example on a layout-0 page 4: (2,4)→(0,5), then (1,4)→(2,4), then
            ' (0,4)→(1,4).
            For Pagep = MaxPage To Page + 1 Step -1
                If PageLayout(Pagep) = 0 Then '２ページレイアウトの時

                    B_BtnNo = 0
                    B_Page = Pagep + 1
                    A_BtnNo = 2
                    A_Page = Pagep

                    Call ReloadData()

                    For Btnnno = 1 To 0 Step -1
                        B_BtnNo = Btnnno + 1
                        B_Page = Pagep
                        A_BtnNo = Btnnno
                        A_Page = Pagep

                        Call ReloadData()

                    Next

                Else '４ページレイアウトの時

                    ' With two slots the pattern is (1,p)→(0,p+1), then (0,p)→(1,p).
                    B_BtnNo = 0
                    B_Page = Pagep + 1
                    A_BtnNo = 1
                    A_Page = Pagep

                    Call ReloadData()

                    B_BtnNo = 1
                    B_Page = Pagep
                    A_BtnNo = 0
                    A_Page = Pagep

                    Call ReloadData()

                End If
            Next

            ' On the current page, only the selected slot and the slots after it are shifted. The
            ' selected slot is then blanked with DataClr, leaving an empty place. The page's last
            ' slot moves into slot 0 of Page + 1, whose contents the loop above has already copied
            ' onward.
            Select Case Btn_No
                Case 2

                    B_BtnNo = 0
                    B_Page = Page + 1
                    A_BtnNo = 2
                    A_Page = Page

                    Call ReloadData()

                    '空白データ削除
                    A_BtnNo = 2
                    A_Page = Page

                    '空白データの初期化
                    Call DataClr()

                Case 1

                    ' Layout 0 moves slot 2 to the next page before slot 1 takes its place. Any
                    ' other layout has only slot 1 to push out.
                    If PageLayout(Page) = 0 Then '２ページレイアウトの時

                        B_BtnNo = 0
                        B_Page = Page + 1
                        A_BtnNo = 2
                        A_Page = Page

                        Call ReloadData()

                        B_BtnNo = 2
                        B_Page = Page
                        A_BtnNo = 1
                        A_Page = Page

                        Call ReloadData()

                    Else '４ページレイアウトの時

                        B_BtnNo = 0
                        B_Page = Page + 1
                        A_BtnNo = 1
                        A_Page = Page

                        Call ReloadData()

                    End If

                    '空白データ削除
                    A_BtnNo = 1
                    A_Page = Page

                    '空白データの初期化
                    Call DataClr()

                Case 0

                    ' Example of inserting at slot 0 of page 2 with layout 0: (2,2)→(0,3), then
                    ' (1,2)→(2,2), then (0,2)→(1,2), then (0,2) is cleared.
                    If PageLayout(Page) = 0 Then '２ページレイアウトの時

                        B_BtnNo = 0
                        B_Page = Page + 1
                        A_BtnNo = 2
                        A_Page = Page

                        Call ReloadData()

                        For Btnnno = 1 To 0 Step -1
                            B_BtnNo = Btnnno + 1
                            B_Page = Page
                            A_BtnNo = Btnnno
                            A_Page = Page

                            Call ReloadData()

                        Next

                    Else '４ページレイアウトの時

                        B_BtnNo = 0
                        B_Page = Page + 1
                        A_BtnNo = 1
                        A_Page = Page

                        Call ReloadData()

                        B_BtnNo = 1
                        B_Page = Page
                        A_BtnNo = 0
                        A_Page = Page

                        Call ReloadData()

                    End If

                    '空白データ削除
                    A_BtnNo = 0
                    A_Page = Page

                    '空白データの初期化
                    Call DataClr()

            End Select

            'データが残っているかをチェックしＭａｘＰａｇｅを増やす
            If FilePath(0, MaxPage + 1) <> "" Or TextData(0, MaxPage + 1) <> "" Or PhotoTitle(0, MaxPage + 1) <> "" Or MamePath(0, MaxPage + 1) <> "" Or DrawPath(0, MaxPage + 1) <> "" Then
                ' The backward shift copies the last slot of page MaxPage into slot 0 of MaxPage +
                ' 1. If that brought data there, the page count grows by one so the pushed item
                ' stays within the pages PhotoChange and later loops visit.
                MaxPage = MaxPage + 1
            End If

            'イメージデータの変更
            Call PhotoChange()

        ElseIf RdbImgClear.Checked Then
            '----------------------------------------------------------------------------------
            'イメージを消去する = Trueの場合、一度その場所を消去すると元に戻せないようにする
            '----------------------------------------------------------------------------------
            If MsgBox("一度消去を実行すると元に戻せません" & vbCr & vbCr & "実行してもよろしいですか？", _
                       vbYesNo + vbCritical + vbQuestion, "確認") = vbYes Then
            Else
                Exit Sub
            End If
            'カットを行った場合元の画像を消去
            If PhotoCutSave(Btn_No, Page) <> "" Then
                ' As with the full clear, the image file is deleted from disk only when it is a
                ' cut copy.
                File.Delete(FilePath(Btn_No, Page))
            End If
            '編集データがある場合は消去
            If DrawPath(Btn_No, Page) <> "" Then
                File.Delete(DrawPath(Btn_No, Page))
            End If
            'イメージデータといつ追加したかのデータを初期化
            FilePath(Btn_No, Page) = ""
            DrawPath(Btn_No, Page) = ""
            ' Resetting PhotoTurn and the cut flag returns the image part of the slot to the state
            ' DataClr leaves. Text, title and mame data are kept.
            PhotoTurn(Btn_No, Page) = 0
            PhotoCutSave(Btn_No, Page) = ""

        ElseIf RdbTextClear.Checked Then
            '----------------------------------------------------------------------------------
            'テキストを消去する = Trueの場合、一度その場所を消去すると元に戻せないようにする
            '----------------------------------------------------------------------------------
            If MsgBox("一度消去を実行すると元に戻せません" & vbCr & vbCr & "実行してもよろしいですか？", _
                       vbYesNo + vbCritical + vbQuestion, "確認") = vbYes Then
            Else
                Exit Sub
            End If

            ' The text reset matches DataClr: empty body and title, TextLine back to 8, and all
            ' eight TextTmp lines (0 to 7) emptied.
            TextData(Btn_No, Page) = ""
            PhotoTitle(Btn_No, Page) = ""
            TextLine(Btn_No, Page) = 8
            For Btnnno = 0 To 7
                TextTmp(Btnnno, Btn_No, Page) = ""
            Next

        ElseIf RdbMameClear.Checked Then
            '----------------------------------------------------------------------------------
            '豆を消去する = Trueの場合、一度その場所を消去すると元に戻せないようにする
            '----------------------------------------------------------------------------------
            If MsgBox("一度消去を実行すると元に戻せません" & vbCr & vbCr & "実行してもよろしいですか？", _
                       vbYesNo + vbCritical + vbQuestion, "確認") = vbYes Then
            Else
                Exit Sub
            End If
            'カットを行った場合元の画像を消去
            If MameCutSave(Btn_No, Page) <> "" Then
                ' The mame file is removed only when it is a cut copy. The four mame fields are
                ' then reset to the values DataClr uses.
                File.Delete(MamePath(Btn_No, Page))
            End If

            MamePath(Btn_No, Page) = ""
            MameTurn(Btn_No, Page) = 0
            Mamezu(Btn_No, Page) = 0
            MameCutSave(Btn_No, Page) = ""
        End If

        ' Every completed action reaches this close with Cxl still False, so the caller treats the
        ' data as changed.
        Me.Close()
        Exit Sub

    End Sub

    '----------------------------------------------------------------------------------
    'イメージ・テキストデータコピー処理
    '----------------------------------------------------------------------------------
    Private Sub ReloadData()
        ' Copies every per-slot field, including the eight TextTmp lines, from the source
        ' (A_BtnNo, A_Page) into the destination (B_BtnNo, B_Page). Only stored paths and values
        ' move; files on disk keep their names, which PhotoChange later reconciles. The source is
        ' left as it was, so after a shift its old data remains until a later copy or DataClr
        ' overwrites it.
        Dim TxtLineIdx As Short

        FilePath(B_BtnNo, B_Page) = FilePath(A_BtnNo, A_Page)
        DrawPath(B_BtnNo, B_Page) = DrawPath(A_BtnNo, A_Page)
        TextData(B_BtnNo, B_Page) = TextData(A_BtnNo, A_Page)
        PhotoTitle(B_BtnNo, B_Page) = PhotoTitle(A_BtnNo, A_Page)
        PhotoTurn(B_BtnNo, B_Page) = PhotoTurn(A_BtnNo, A_Page)
        FileSize(B_BtnNo, B_Page) = FileSize(A_BtnNo, A_Page)
        TextLine(B_BtnNo, B_Page) = TextLine(A_BtnNo, A_Page)
        MamePath(B_BtnNo, B_Page) = MamePath(A_BtnNo, A_Page)
        MameTurn(B_BtnNo, B_Page) = MameTurn(A_BtnNo, A_Page)
        Mamezu(B_BtnNo, B_Page) = Mamezu(A_BtnNo, A_Page)
        PhotoCutSave(B_BtnNo, B_Page) = PhotoCutSave(A_BtnNo, A_Page)
        MameCutSave(B_BtnNo, B_Page) = MameCutSave(A_BtnNo, A_Page)
        PT_Change(B_BtnNo, B_Page) = PT_Change(A_BtnNo, A_Page)
        For TxtLineIdx = 0 To 7
            TextTmp(TxtLineIdx, B_BtnNo, B_Page) = TextTmp(TxtLineIdx, A_BtnNo, A_Page)
        Next TxtLineIdx
    End Sub

    '----------------------------------------------------------------------------------
    'イメージ・テキストデータクリア処理
    '----------------------------------------------------------------------------------
    Private Sub DataClr()
        ' Blanks the slot at (A_BtnNo, A_Page): empty strings, zero turn values, TextLine 8,
        ' PT_Change False and eight empty TextTmp lines. It touches no files, so callers delete
        ' cut or drawing files first where needed.
        Dim TxtLineIdx As Short

        FilePath(A_BtnNo, A_Page) = ""
        DrawPath(A_BtnNo, A_Page) = ""
        FileSize(A_BtnNo, A_Page) = ""
        TextData(A_BtnNo, A_Page) = ""
        PhotoTitle(A_BtnNo, A_Page) = ""
        PhotoTurn(A_BtnNo, A_Page) = 0
        TextLine(A_BtnNo, A_Page) = 8
        MamePath(A_BtnNo, A_Page) = ""
        MameTurn(A_BtnNo, A_Page) = 0
        Mamezu(A_BtnNo, A_Page) = 0
        PhotoCutSave(A_BtnNo, A_Page) = ""
        MameCutSave(A_BtnNo, A_Page) = ""
        PT_Change(A_BtnNo, A_Page) = False
        For TxtLineIdx = 0 To 7
            TextTmp(TxtLineIdx, A_BtnNo, A_Page) = ""
        Next TxtLineIdx

    End Sub
    '----------------------------------------------------------------------------------
    'イメージの場所を変更して格納している為、引っ張ってくるパスの修正を行う
    '----------------------------------------------------------------------------------
    Friend Shared Sub PhotoChange()

        ' Scans every slot of pages 1 to MaxPage for a drawing, a cut image or a cut mame.
        ' DrawTemp is rebuilt only if at least one exists.
        Dim Pagep As Short  'ページループ用　ｐａｇｅ
        Dim Btnn As Short   'ボタン選択用   ｂｔｎｎｏ
        ' How starts False and, once set, stays True for the rest of the scan.
        Dim How As Boolean  '変更確認用

        For Pagep = 1 To MaxPage
            For Btnn = 0 To 2
                If DrawPath(Btnn, Pagep) <> "" Or PhotoCutSave(Btnn, Pagep) <> "" Or MameCutSave(Btnn, Pagep) <> "" Then
                    How = True
                End If
            Next
        Next

        If How Then

            ' Order matters here. DrawTemp's files are copied to Temp2 before DrawTemp is deleted
            ' and recreated empty. Every path is then read from Temp2 and written back into the
            ' new DrawTemp.
            Directory.CreateDirectory(EnvPath & "/Temp2")

            '-----編集データの入ったdrawTempを別名コピー
            Dim di1 As New DirectoryInfo(EnvPath & "/DrawTemp/")
            Dim fi As FileInfo

            For Each fi In di1.GetFiles()
                fi.CopyTo(EnvPath & "/Temp2/" & fi.Name, True)
            Next fi

            '-----drawTempの削除
            Directory.Delete(EnvPath & "/DrawTemp", True)
            '-----drawTempの作成
            Directory.CreateDirectory(EnvPath & "/DrawTemp")

            For Pagep = 1 To MaxPage
                For Btnn = 0 To 2
                    If DrawPath(Btnn, Pagep) <> "" Then '節点データがある時

                        ' The path is redirected to the Temp2 copy by file name alone. Each
                        ' drawing must therefore be a file that was in DrawTemp when Temp2 was
                        ' filled.
                        DrawPath(Btnn, Pagep) = EnvPath & "/Temp2/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep))

                        ' If the name fails either prefix test for this page and slot, the file is
                        ' stored under drawP{page}-{slot+1}.png; page 2, slot 1 gives
                        ' drawP2-2.png. Otherwise it keeps its current name. Copies overwrite, so
                        ' a later slot writing the same name replaces the earlier file.
                        If Microsoft.VisualBasic.Left(IO.Path.GetFileName(DrawPath(Btnn, Pagep)), 6) <> "drawP" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(DrawPath(Btnn, Pagep)), 8) <> "drawP" & CStr(Pagep) & "-" & CStr(Btnn + 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(DrawPath(Btnn, Pagep), EnvPath & "/DrawTemp/drawP" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".png", True)
                            DrawPath(Btnn, Pagep) = EnvPath & "/DrawTemp/drawP" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".png"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(DrawPath(Btnn, Pagep), EnvPath & "/DrawTemp/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep)), True)
                            DrawPath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep))
                        End If
                    End If

                    If PhotoCutSave(Btnn, Pagep) <> "" Then 'カットしたデータがある時

                        ' Cut images follow the same scheme with CutImageP{page}-{slot+1}.jpg, for
                        ' example CutImageP3-1.jpg for slot 0 of page 3. Uncut FilePath values are
                        ' not changed.
                        FilePath(Btnn, Pagep) = EnvPath & "/Temp2/" & IO.Path.GetFileName(FilePath(Btnn, Pagep))

                        If Microsoft.VisualBasic.Left(IO.Path.GetFileName(FilePath(Btnn, Pagep)), 10) <> "CutImageP" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(FilePath(Btnn, Pagep)), 12) <> "CutImageP" & CStr(Pagep) & "-" & CStr(Btnn + 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(FilePath(Btnn, Pagep), EnvPath & "/DrawTemp/CutImageP" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".jpg", True)
                            FilePath(Btnn, Pagep) = EnvPath & "/DrawTemp/CutImageP" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".jpg"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(FilePath(Btnn, Pagep), EnvPath & "/DrawTemp/" & IO.Path.GetFileName(FilePath(Btnn, Pagep)), True)
                            FilePath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & IO.Path.GetFileName(FilePath(Btnn, Pagep))
                        End If
                    End If


                    If MameCutSave(Btnn, Pagep) <> "" Then 'カットしたデータがある時

                        ' Cut mame images use CutImageM{page}-{slot+1}.jpg in the same way.
                        MamePath(Btnn, Pagep) = EnvPath & "/Temp2/" & Path.GetFileName(MamePath(Btnn, Pagep))
                        If Microsoft.VisualBasic.Left(Path.GetFileName(MamePath(Btnn, Pagep)), 10) <> "CutImageM" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(MamePath(Btnn, Pagep)), 12) <> "CutImageM" & CStr(Pagep) & "-" & CStr(Btnn + 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(MamePath(Btnn, Pagep), EnvPath & "/DrawTemp/CutImageM" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".jpg", True)
                            MamePath(Btnn, Pagep) = EnvPath & "/DrawTemp/CutImageM" & CStr(Pagep) & "-" & CStr(Btnn + 1) & ".jpg"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(MamePath(Btnn, Pagep), EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Btnn, Pagep)), True)
                            MamePath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Btnn, Pagep))
                        End If
                    End If

                Next
            Next

            ' Temp2 is removed once every drawing and cut path points into the new DrawTemp.
            Directory.Delete(EnvPath & "/Temp2", True)

        End If

    End Sub

    '----------------------------------------------------------------------------------
    'イメージを挿入後イメージの場所を変更して格納している為、引っ張ってくるパスの修正を行う
    '----------------------------------------------------------------------------------
    Private Sub PhotoInsChange()

        ' Performs the same Temp2 and DrawTemp rebuild as PhotoChange, with two differences. It
        ' walks pages from MaxPage down to 1 and slots from 2 down to 0. It names each file with
        ' the slot index minus one instead of plus one: page 3, slot 2 gives drawP3-1.png.
        Dim Pagep As Short  'ページループ用　ｐａｇｅ
        Dim Btnn As Short   'ボタン選択用   ｂｔｎｎｏ
        Dim How As Boolean  '変更確認用

        For Pagep = 1 To MaxPage
            For Btnn = 0 To 2
                If DrawPath(Btnn, Pagep) <> "" Or PhotoCutSave(Btnn, Pagep) <> "" Or MameCutSave(Btnn, Pagep) <> "" Then
                    How = True
                End If
            Next
        Next

        If How Then
            Directory.CreateDirectory(EnvPath & "/Temp2")

            '-----編集データの入ったdrawTempを別名コピー
            Dim di1 As New DirectoryInfo(EnvPath & "/DrawTemp/")
            Dim fi As FileInfo

            For Each fi In di1.GetFiles()
                fi.CopyTo(EnvPath & "/Temp2/" & fi.Name, True)
            Next fi
            '-----drawTempの削除
            Directory.Delete(EnvPath & "/DrawTemp", True)
            '-----drawTempの作成
            Directory.CreateDirectory(EnvPath & "/DrawTemp")

            For Pagep = MaxPage To 1 Step -1
                For Btnn = 2 To 0 Step -1
                    If DrawPath(Btnn, Pagep) <> "" Then '節点データがある時

                        DrawPath(Btnn, Pagep) = EnvPath & "/Temp2/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep))

                        ' The prefix test and the stored name both use Btnn - 1 here. For example,
                        ' page 4, slot 2 is checked against drawP4-1.
                        If Microsoft.VisualBasic.Left(IO.Path.GetFileName(DrawPath(Btnn, Pagep)), 6) <> "drawP" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(DrawPath(Btnn, Pagep)), 8) <> "drawP" & CStr(Pagep) & "-" & CStr(Btnn - 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(DrawPath(Btnn, Pagep), EnvPath & "/DrawTemp/drawP" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".png", True)
                            DrawPath(Btnn, Pagep) = EnvPath & "/DrawTemp/drawP" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".png"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(DrawPath(Btnn, Pagep), EnvPath & "/DrawTemp/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep)), True)
                            DrawPath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & IO.Path.GetFileName(DrawPath(Btnn, Pagep))
                        End If
                    End If


                    If PhotoCutSave(Btnn, Pagep) <> "" Then 'カットしたデータがある時

                        FilePath(Btnn, Pagep) = EnvPath & "/Temp2/" & IO.Path.GetFileName(FilePath(Btnn, Pagep))

                        ' Cut images are renamed CutImageP{page}-{slot-1}.jpg by the same
                        ' descending walk.
                        If Microsoft.VisualBasic.Left(IO.Path.GetFileName(FilePath(Btnn, Pagep)), 10) <> "CutImageP" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(FilePath(Btnn, Pagep)), 12) <> "CutImageP" & CStr(Pagep) & "-" & CStr(Btnn - 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(FilePath(Btnn, Pagep), EnvPath & "/DrawTemp/CutImageP" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".jpg", True)
                            FilePath(Btnn, Pagep) = EnvPath & "/DrawTemp/CutImageP" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".jpg"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(FilePath(Btnn, Pagep), EnvPath & "/DrawTemp/" & IO.Path.GetFileName(FilePath(Btnn, Pagep)), True)
                            FilePath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & IO.Path.GetFileName(FilePath(Btnn, Pagep))
                        End If
                    End If


                    If MameCutSave(Btnn, Pagep) <> "" Then 'カットしたデータがある時

                        MamePath(Btnn, Pagep) = EnvPath & "/Temp2/" & Path.GetFileName(MamePath(Btnn, Pagep))
                        ' Cut mame images are renamed CutImageM{page}-{slot-1}.jpg in the same
                        ' way.
                        If Microsoft.VisualBasic.Left(Path.GetFileName(MamePath(Btnn, Pagep)), 10) <> "CutImageM" & CStr(Pagep) Or Microsoft.VisualBasic.Left(IO.Path.GetFileName(MamePath(Btnn, Pagep)), 12) <> "CutImageM" & CStr(Pagep) & "-" & CStr(Btnn - 1) Then '元データがdrawTempのものではない時
                            System.IO.File.Copy(MamePath(Btnn, Pagep), EnvPath & "/DrawTemp/CutImageM" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".jpg", True)
                            MamePath(Btnn, Pagep) = EnvPath & "/DrawTemp/CutImageM" & CStr(Pagep) & "-" & CStr(Btnn - 1) & ".jpg"
                        Else
                            '-----drawTempに以前からデータがある時は同じ名前でコピー
                            System.IO.File.Copy(MamePath(Btnn, Pagep), EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Btnn, Pagep)), True)
                            MamePath(Btnn, Pagep) = EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(Btnn, Pagep))
                        End If
                    End If

                Next
            Next
            ' The Temp2 copy is discarded after every path has been rewritten into DrawTemp.
            Directory.Delete(EnvPath & "/Temp2", True)

        End If
    End Sub

End Class
