' Handles the main form's toolbar and buttons: page moves, printing and previews, PDF export,
' opening and saving files, new documents, auto-numbering and thumbnail previews. Most handlers
' pass straight to form methods, sharing state such as Page, MaxPage, PathName, ChangeTag and Cxl.
' ChangeTag = "変更" goes with a title ending in "  *". The ten-page moves clamp Page, disable every
' navigation button, repaint, then run LayoutChange, ImgCash and PageReflesh in that order. The
' save-as routines show SaveFileDialog, set Cxl and restore PathName on cancel, force the file
' extension, retitle the form, then write the file.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnToppage As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnBack10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnBackPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnNextpage As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnNext10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLastpage As System.Windows.Forms.ToolStripButton
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents BtnTop As System.Windows.Forms.Button
    Friend WithEvents BtnLast As System.Windows.Forms.Button
    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents BtnBack As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

#Region "変数"
    ''' <summary>
    ''' Within this file it is only assigned, and only in FileNewSave, where it becomes False when
    ''' the chosen file name differs from PathName.
    ''' </summary>
    Dim DrawData As Boolean 'データを作成するかの判定に使用（読み込み後は作成を禁止）
#End Region

#Region "基本操作"


    ''' <summary>
    ''' Any edit marks the document as changed, then forces the text to a positive number. Empty,
    ''' non-numeric or zero-or-below text becomes 1; for example "-3" passes IsNumeric, CDbl gives
    ''' -3, so it is reset. Setting Text raises this event again, and that inner pass finds "1"
    ''' valid and stops. The non-numeric check must come before the one below, because And evaluates
    ''' both sides and CDbl would throw on non-numeric text.
    ''' </summary>
    Private Sub txtStartPage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartPage.TextChanged
        '開始ページ番号を設定
        ChangeTag = "変更"
        Me.Text = Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & _
            System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"

        If txtStartPage.Text = "" Then
            txtStartPage.Text = 1
        End If

        If IsNumeric(txtStartPage.Text) = False Then
            txtStartPage.Text = 1
        End If

        If IsNumeric(txtStartPage.Text) And CDbl(txtStartPage.Text) <= 0 Then
            txtStartPage.Text = 1
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the header text boxes with the stored D_ values, discarding any edits made in
    ''' them; D_Title is shown in TxtTitle2.
    ''' </summary>
    Private Sub BtnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReset.Click
        TxtTitle2.Text = D_Title       '部数（タイトル2に表示）
        txtKouNo.Text = D_KouNo        '工事番号
        txtNendo.Text = D_Nendo        '年度
        txtKouName.Text = D_KouName    '工事名
        txtKouKasyo.Text = D_KouKasyo  '工事箇所
        txtKouAdd.Text = D_KouAdd      '工事個所+
        txtKouki.Text = D_Kouki        '（施工期間）
        txtChaku.Text = D_Chaku        '（施工期間）
        txtShun.Text = D_Shun          '（施工期間）
        txtSekou.Text = D_Sekou        '（施工期間）
        txtNengo.Text = D_Nengo        '（施工期間）
    End Sub


    ''' <summary>
    ''' Switches between a 665-pixel-wide view and a 1024-pixel one. A maximized window is first
    ''' restored to 1024x746, so the width check below then narrows it to 665. Narrowing also
    ''' scrolls back to the top left and moves focus to the toolbar.
    ''' </summary>
    Private Sub TolScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolScreen.Click
        If Me.WindowState = FormWindowState.Maximized Then  '最大化されている場
            Me.WindowState = FormWindowState.Normal
            '変更後（他部品の構成により画面幅を変更）
            Me.Width = 1024
            Me.Height = 746
        End If

        If Me.Width <> 665 Then
            Me.Width = 665
            Me.AutoScrollPosition = New Point(0, 0)
            ToolStrip1.Focus()
        Else
            '変更後
            If Me.Width = 665 Then Me.Width = 1024
        End If
    End Sub

    Private Sub BtnLastpage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLastpage.Click
        LastPage()
    End Sub

    ''' <summary>
    ''' Moves forward ten pages without passing MaxPage: Page 3 with MaxPage 20 gives 13, while Page
    ''' 15 gives 20, since 25 is not below 20.
    ''' </summary>
    Private Sub BtnNext10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext10.Click
        '１０ページ飛ばす
        If Page + 10 < MaxPage Then
            Page = Page + 10
        Else
            Page = MaxPage
        End If

        lblStatus.Text = "ページ移動中．．．"

        If MaxPage < Page Then MaxPage = Page

        ' All ten navigation buttons are disabled for the move; nothing here enables them again.
        BtnBack.Enabled = False
        BtnTop.Enabled = False
        BtnNext.Enabled = False
        BtnLast.Enabled = False
        BtnNextpage.Enabled = False
        BtnNext10.Enabled = False
        BtnLastpage.Enabled = False
        BtnBackPage.Enabled = False
        BtnToppage.Enabled = False
        BtnBack10.Enabled = False

        ' Repainting now shows the status text and the disabled buttons before the slower layout
        ' and image work starts.
        Me.Refresh()
        ChangePage = True
        LayoutChange()
        ImgCash()
        PageReflesh()

        lblStatus.Text = ""
    End Sub

    Private Sub BtnNextpage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNextpage.Click
        NextPage()
    End Sub

    Private Sub BtnBackPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackPage.Click
        PageBack()
    End Sub

    ''' <summary>
    ''' Moves back ten pages but not below 1: Page 12 gives 2, and Page 8 or 11 gives 1. The rest
    ''' follows the same order as BtnNext10_Click.
    ''' </summary>
    Private Sub BtnBack10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBack10.Click
        '１０ページ戻る
        If Page - 10 > 1 Then
            Page = Page - 10
        Else
            Page = 1
        End If

        lblStatus.Text = "ページ移動中．．．"

        BtnBack.Enabled = False
        BtnTop.Enabled = False
        BtnNext.Enabled = False
        BtnLast.Enabled = False
        BtnNextpage.Enabled = False
        BtnNext10.Enabled = False
        BtnLastpage.Enabled = False
        BtnBackPage.Enabled = False
        BtnToppage.Enabled = False
        BtnBack10.Enabled = False

        Me.Refresh()
        ChangePage = True
        LayoutChange()
        ImgCash()
        PageReflesh()

        lblStatus.Text = ""
    End Sub

    Private Sub BtnToppage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToppage.Click
        TopPage()
    End Sub

    Private Sub TolIndexP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolIndexP.Click
        Indexpreview()
    End Sub

    Private Sub TolAutoNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolAutoNo.Click
        '自動採番ダイアログを開く
        Autonumber()
    End Sub


    Private Sub TolSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolSetup.Click
        Setupdia()
    End Sub

#End Region

#Region "印刷"

    Private Sub TolPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolPrint.Click
        '印刷設定ダイアログを開く
        PrintReady()
    End Sub

    ''' <summary>
    ''' Copies the page-number choice and the start number into shared D_ fields, then shows
    ''' FrmPrint modally. Printing goes ahead only if Cxl is not True after the dialog closes.
    ''' </summary>
    Private Sub PrintReady()
        If RdbPrintNo.Checked = True Then
            D_PagePrint = False
        Else
            D_PagePrint = True
        End If

        ' Assigns the text box as is; txtStartPage_TextChanged keeps it a positive number.
        D_CountStart = txtStartPage.Text

        Dim frmpr As New FrmPrint
        frmpr.ShowDialog()

        Me.Refresh()

        If Cxl = True Then Exit Sub

        FilePrint()
    End Sub

    Private Sub TolMainP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolMainP.Click
        Printpreview()
    End Sub

    Private Sub TolCoverP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolCoverP.Click
        Coverpreview()
    End Sub

    Private Sub TolPDFSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolPDFSave.Click
        ' FrmPDFready leaves a pixel width in PrintImgQ; the print multiplier comes back after.
        Dim ImgQ As Short = PrintImgQ
        PDF_Save()
        PrintImgQ = ImgQ
    End Sub

#End Region

#Region "ファイル操作"

    Private Sub TolSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolSave.Click
        'ファイル更新ボタンを押下時
        FileUpdate()
    End Sub

    Private Sub TolOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolOpen.Click
        FileOpen_Sub()
    End Sub

    ''' <summary>
    ''' A False result from NewFile leaves the path, the change mark and the title as they were.
    ''' </summary>
    Private Sub TolNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolNewFile.Click
        '新規作成ボタンを押すと・・・
        If Not NewFile() Then Exit Sub

        ' This placeholder name is what FileNewSave and FileNewSaveB replace with TxtTitle.Text
        ' when suggesting a file name.
        PathName = "（無題）"
        ' Clearing ChangeTag goes with the title below, which has no "  *" mark.
        ChangeTag = ""
        Me.Text = Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & _
            System.IO.Path.GetFileNameWithoutExtension(PathName)

    End Sub
#End Region

#Region "画像編集"
    ''' <summary>
    ''' Opens FrmAutoNum modally. The "  *" mark is added only if ChangeTag is "変更" once the dialog
    ''' closes, while PageReflesh runs in every case.
    ''' </summary>
    Private Sub Autonumber()
        ' 自動採番機能
        Dim Frmnum As New FrmAutoNum
        Frmnum.ShowDialog()

        '画面再表示
        If ChangeTag = "変更" Then
            '名称の最後に*をつける
            Me.Text = Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & _
                    System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        PageReflesh()
    End Sub
#End Region

#Region "画像・写真帳登録"

    ''' <summary>
    ''' Opens FrmPreview for the first thumbnail slot of the current page; an empty MamePath slot
    ''' does nothing. MamePreview stays True only while the dialog is open. Btn_No and PreviewPath
    ''' are set before ShowDialog, and afterwards ImgRead runs only if that slot also has a
    ''' FilePath.
    ''' </summary>
    Private Sub PctMame1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PctMame1.DoubleClick
        If MamePath(0, Page) = "" Then Exit Sub

        MamePreview = True

        Btn_No = 0     '画像や写真帳が入った時
        PreviewPath = MamePath(0, Page)
        Dim Frmprv1 As New FrmPreview
        Frmprv1.ShowDialog()

        '画面の再表示
        If FilePath(0, Page) <> "" Then ImgRead()
        PageReflesh()

        MamePreview = False
    End Sub

    ''' <summary>
    ''' Same as PctMame1_DoubleClick, but for slot 1.
    ''' </summary>
    Private Sub PctMame2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PctMame2.DoubleClick
        If MamePath(1, Page) = "" Then Exit Sub

        MamePreview = True

        Btn_No = 1     '画像や写真帳が入った時
        PreviewPath = MamePath(1, Page)
        Dim Frmprv1 As New FrmPreview
        Frmprv1.ShowDialog()

        '画面の再表示
        If FilePath(1, Page) <> "" Then ImgRead()
        PageReflesh()

        MamePreview = False
    End Sub

    ''' <summary>
    ''' Same as PctMame1_DoubleClick, but for slot 2.
    ''' </summary>
    Private Sub PctMame3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PctMame3.DoubleClick

        If MamePath(2, Page) = "" Then Exit Sub

        MamePreview = True

        Btn_No = 2     '画像や写真帳が入った時
        PreviewPath = MamePath(2, Page)
        Dim Frmprv1 As New FrmPreview
        Frmprv1.ShowDialog()

        '画面の再表示
        If FilePath(2, Page) <> "" Then ImgRead()
        PageReflesh()

        MamePreview = False
    End Sub
#End Region

#Region "旧ファイル操作(総計表示用)"
    ' ******************************************************************
    ' 新規保存　+     ファイル内容を更新
    ' ******************************************************************
    Private Sub FileNewSave()

        ' 名前を付けて保存のダイアログボックスを表示
        Dim BackPathName As String = PathName
        ' PathName was saved first so that a cancel can restore it. A "（無題）" name is replaced by
        ' TxtTitle.Text as the suggested file name.
        With SaveFileDialog1
            .Filter = "専用ﾌｧｲﾙ(*.wpf)|*.wpf"
            .Title = "名前を付けて保存（画像データは含めず保存）"

            '初期のファイル名を設定
            If PathName = "（無題）" Then
                PathName = TxtTitle.Text
            End If
            .FileName = PathName
            ' [名前を付けて保存] ダイアログボックスを表示する
            Dim Ans As DialogResult = .ShowDialog()
            ' On cancel, Cxl becomes True and PathName is restored. Cxl is not reset to False
            ' anywhere in this routine.
            If DialogResult.Cancel = Ans Then
                Cxl = True
                PathName = BackPathName
                Exit Sub
            Else
                ' [保存] ボタンをクリックしたとき
                If .FileName <> PathName Then
                    DrawData = False  '読み込みしたデータと名前が違う場合
                End If

                '拡張子を確認
                If Path.GetExtension(.FileName) = ".wpf" Then
                    PathName = .FileName
                Else
                    PathName = .FileName & ".wpf"
                End If
            End If
        End With

        Me.Text = Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & _
            System.IO.Path.GetFileNameWithoutExtension(PathName)

        FileSave(PathName)


    End Sub
    ' ******************************************************************
    ' 新規保存　+     ファイル内容を更新
    ' ******************************************************************
    Private Sub FileNewSaveB()

        ' 名前を付けて保存のダイアログボックスを表示
        Dim BackPathName As String = PathName
        With SaveFileDialog1
            .Filter = "専用ﾌｧｲﾙ(*.wpb)|*.wpb"
            .Title = "名前を付けて保存（画像データを含めて保存）"
            ' GetFileNameWithoutExtension drops the folder as well as ".wpf", so only the bare
            ' file name is suggested.
            If Path.GetExtension(PathName) = ".wpf" Then
                PathName = Path.GetFileNameWithoutExtension(PathName)
            End If

            '初期のファイル名を設定
            If PathName = "（無題）" Then
                PathName = TxtTitle.Text
            End If

            .FileName = PathName
            ' [名前を付けて保存] ダイアログボックスを表示する
            Dim Ans As DialogResult = .ShowDialog()
            If DialogResult.Cancel = Ans Then
                Cxl = True
                PathName = BackPathName
                Exit Sub
            Else
                ' [保存] ボタンをクリックしたとき

                '拡張子の確認
                If Path.GetExtension(.FileName) = ".wpb" Then
                    PathName = .FileName
                Else
                    ' "album" becomes "album.wpb"; as in FileNewSave, the extension check is
                    ' case-sensitive.
                    PathName = .FileName & ".wpb"
                End If
            End If
        End With

        Me.Text = Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & _
            System.IO.Path.GetFileNameWithoutExtension(PathName)

        Me.Refresh()

        ' PathNameB is given the same path before FileSaveB writes the file, and the page is
        ' redrawn afterwards.
        PathNameB = PathName
        FileSaveB(PathName)
        PageReflesh()

    End Sub

#End Region

End Class
