' Handles the main form's File, settings and Help menu commands: starting a new album, opening
' one, choosing how to save, printing and preview, help, licence registration and About. ChangeTag
' holds "変更" while there are unsaved edits, and PathName holds "（無題）" until the album has a file.
' NewFile and FileOpen_Sub both check ChangeTag before clearing anything. inFindPath reads a
' folder out of the album file into FindPath. ImgExist then uses FindPath to re-point photo and
' drawing paths of the current page whose files no longer exist. FileUpdate and Mnu_NewSave_Click
' turn PathName, PathNameB and the save-type settings into one of four save routines.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Web

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    '툹ҊւRichBox
    'êtHgRrڂ

#End Region
    '|Cg`pt

#Region "ɒǉ100203"

#Region "t@C̃pXT"
    ''' <summary>
    ''' Reads the album file at PathName only to find the folder its images were linked from. It
    ''' skips a fixed header: when the first line is the "wpf2" marker, 15 more lines are skipped,
    ''' and otherwise 14. It then reads comment lines up to the end-of-comment marker and takes the
    ''' next line as a link relative to the album file.
    ''' </summary>
    Private Sub inFindPath()
        Dim FF As Short
        Dim fr, sLine As String
        Dim I As Short
        fr = ""
        ' FreeFile returns an unused legacy file number, and FileOpen, LineInput and FileClose all
        ' refer to the file by that number.
        FF = FreeFile()
        FileOpen(FF, PathName, OpenMode.Input)
        ' Finally closes the file also when a short file or a bad link line ends the reading.
        Try
            ' The loop runs only once, because both branches leave it, so it only serves to choose
            ' between the two header lengths.
            Do
                sLine = LineInput(FF)
                If sLine = "ファイルチェック：wpf2" Then
                    For I = 1 To 15
                        sLine = LineInput(FF)
                    Next
                    Exit Do
                Else
                    For I = 1 To 14
                        sLine = LineInput(FF)
                    Next I
                    Exit Do
                End If
            Loop
            ' Each line before the end marker is added to fr with a line break. The marker line
            ' itself is not kept.
            Do
                sLine = LineInput(FF)
                If sLine = "コメント終了サイン" Then Exit Do
                fr = fr + sLine + vbNewLine
            Loop Until sLine = "コメント終了サイン"
            ' This drops the final vbNewLine (two characters) that the loop left after the last
            ' comment line.
            If fr <> "" Then fr = Strings.Left(fr, Len(fr) - 2)

            Dim uriSave As New Uri(PathName)
            Dim u As Uri
            Dim abspath As String

            '@mFFI
            sLine = LineInput(FF)
            ' With an empty link line, FindPath keeps its earlier value, and FileOpen_Sub sets
            ' that to "" before opening.
            If sLine <> "" Then
                u = New Uri(uriSave, sLine)
                abspath = u.LocalPath
                FindPath = Uri.UnescapeDataString(abspath)
                ' Only the folder is kept, plus "/", so ImgExist can append a bare file name. The
                ' example above gives C:\a\img/.
                FindPath = Path.GetDirectoryName(FindPath) & "/"
            End If
        Finally
            FileClose(FF)
        End Try
    End Sub

    '摜t@C݊mF(Btn_Noŗ^Btn0T~3܂\, Page1??Ŗ\)
    Private Sub ImgExist()
        Dim newPath As String
        '{~摜݊mF
        For Btn_No = 0 To 2
            ' Each empty slot is skipped, and a slot is only acted on when its stored path no
            ' longer exists on disk.
            If FilePath(Btn_No, Page) <> "" Then
                If Not System.IO.File.Exists(FilePath(Btn_No, Page)) Then
                    ' The recovered folder is tried first, with the same file name. A match
                    ' re-points the slot without asking and marks the album changed, so the new
                    ' path gets saved.
                    If FindPath <> "" Then
                        newPath = FindPath & Path.GetFileName(FilePath(Btn_No, Page))
                        If File.Exists(newPath) Then
                            FilePath(Btn_No, Page) = FindPath & Path.GetFileName(FilePath(Btn_No, Page))
                            ChangeTag = "変更"
                            ' The title is the assembly name, " - ", the album name without its
                            ' extension, and "  *" to show unsaved edits.
                            Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                        Else
                            ' FindCxl set means the user has already chosen to stop searching, so
                            ' the remaining missing files are simply dropped from their slots.
                            If FindCxl = True Then
                                FilePath(Btn_No, Page) = ""
                            Else
                                ' PhotoOpenEr is modal and exchanges data through FindFileName and
                                ' FindFileSize. Whatever name it leaves in FindFileName becomes
                                ' the slot's new path, and the title is refreshed only if the
                                ' dialog set ChangeTag.
                                FindFileName = FilePath(Btn_No, Page)
                                FindFileSize = FileSize(Btn_No, Page)
                                Dim dA As New PhotoOpenEr       'PhotoOpen_Erro
                                dA.ShowDialog()
                                FilePath(Btn_No, Page) = FindFileName
                                If ChangeTag = "変更" Then
                                    Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                                End If
                                Me.Refresh()
                            End If
                        End If
                    Else
                        If FindCxl = True Then
                            FilePath(Btn_No, Page) = ""
                        Else
                            FindFileName = FilePath(Btn_No, Page)
                            FindFileSize = FileSize(Btn_No, Page)
                            Dim dA As New PhotoOpenEr       'PhotoOpen_Erro
                            dA.ShowDialog()
                            FilePath(Btn_No, Page) = FindFileName
                            If ChangeTag = "変更" Then
                                Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                            End If
                            Me.Refresh()
                        End If
                    End If
                End If
            End If
            ' The drawing path of the same slot goes through the same steps, using MameSize for
            ' the size shown in the dialog.
            If MamePath(Btn_No, Page) <> "" Then
                If Not System.IO.File.Exists(MamePath(Btn_No, Page)) Then
                    If FindPath <> "" Then
                        newPath = FindPath & Path.GetFileName(MamePath(Btn_No, Page))
                        If File.Exists(newPath) Then
                            MamePath(Btn_No, Page) = FindPath & Path.GetFileName(MamePath(Btn_No, Page))
                            ChangeTag = "変更"
                            Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                        Else
                            If FindCxl = True Then
                                MamePath(Btn_No, Page) = ""
                            Else
                                FindFileName = MamePath(Btn_No, Page)
                                FindFileSize = MameSize(Btn_No, Page)
                                Dim dA As New PhotoOpenEr       'PhotoOpen_Erro
                                dA.ShowDialog()
                                MamePath(Btn_No, Page) = FindFileName
                                If ChangeTag = "変更" Then
                                    Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                                End If
                                Me.Refresh()
                            End If
                        End If
                    Else
                        If FindCxl = True Then
                            MamePath(Btn_No, Page) = ""
                        Else
                            FindFileName = MamePath(Btn_No, Page)
                            FindFileSize = MameSize(Btn_No, Page)
                            Dim dA As New PhotoOpenEr       'PhotoOpen_Erro
                            dA.ShowDialog()
                            MamePath(Btn_No, Page) = FindFileName
                            If ChangeTag = "変更" Then
                                Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName) & "  *"
                            End If
                            Me.Refresh()
                        End If
                    End If
                End If
            End If
        Next
        ' Btn_No is a form-wide field used here as the loop counter, so it is set back to slot 0
        ' for the code that reads it next.
        Btn_No = 0
    End Sub

    ''' <summary>
    ''' An untitled album goes through the save-type choice: D_SaveType 1 or 2 picks the routine
    ''' directly, and any other value asks FrmSaveType, which leaves its answer in D_SaveType2. A
    ''' titled album is saved in place, in the format that PathNameB indicates.
    ''' </summary>
    Private Sub FileUpdate()
        If PathName = "（無題）" Then
            If D_SaveType = 1 Then
                FileNewSave()
            ElseIf D_SaveType = 2 Then
                FileNewSaveB()
            Else
                Dim DA As New FrmSaveType
                DA.ShowDialog()
                Me.Refresh()
                ' If D_SaveType2 is neither 1 nor 2 after the dialog, nothing is saved.
                If D_SaveType2 = 1 Then
                    FileNewSave()
                ElseIf D_SaveType2 = 2 Then
                    FileNewSaveB()
                End If
            End If
        Else
            If PathNameB = "" Then
                FileSave(PathName)
            Else
                FileSaveB(PathNameB)
            End If
        End If
    End Sub

    'ファイルを開く（Mnu_Open、TolOpen）
    Private Sub FileOpen_Sub()
        If ChangeTag = "変更" Then
            Select Case MsgBox(System.IO.Path.GetFileNameWithoutExtension(PathName) & " の内容は変更されています。" & vbCrLf & "変更を保存しますか？", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    ' Cxl is cleared first so that only a cancel during this save can set it.
                    Cxl = False
                    FileUpdate()
                    ' Nothing was saved, so the album stays open.
                    If Cxl = True Then Cxl = False : Exit Sub
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = FileFilter
        OpenFileDialog1.FilterIndex = 1
        ' Leaving here before anything is cleared means that cancelling the dialog keeps the
        ' current album intact.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The open album is cleared as File > New does, without asking again.
        ChangeTag = ""
        Mnu_NewFile_Click(Mnu_NewFile, EventArgs.Empty)
        ' FindPath is cleared so that a folder found for the previous album is not used to
        ' re-point this one's images.
        FindPath = ""
        PathName = OpenFileDialog1.FileName
        FileOpen_Path()
    End Sub

#End Region

#Region "t@C"
    Private Sub Mnu_BSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_BSave.Click
        Call FileNewSaveB()
    End Sub
    Private Sub Mnu_NewSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_NewSave.Click
        ' Save As uses the same type choice as FileUpdate, except that an album already tied to
        ' PathNameB always goes to FileNewSaveB.
        If PathNameB = "" Then
            If D_SaveType = 1 Then
                FileNewSave()
            ElseIf D_SaveType = 2 Then
                FileNewSaveB()
            Else
                Dim DA As New FrmSaveType
                DA.ShowDialog()
                Me.Refresh()
                If D_SaveType2 = 1 Then
                    FileNewSave()
                ElseIf D_SaveType2 = 2 Then
                    FileNewSaveB()
                End If
            End If
        Else
            FileNewSaveB()
        End If
    End Sub

    Private Sub Mnu_NewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_NewFile.Click
        ' NewFile returns False only when the user cancels the save prompt, and in that case
        ' neither the name nor the temp folders are touched.
        If Not NewFile() Then Exit Sub
        PathName = "（無題）"
        PathNameB = ""
        ChangeTag = ""
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName)

        ' Each of the three working folders under EnvPath is deleted with its contents. A failed
        ' delete is ignored, so the album is still cleared and the other folders are still tried.
        If System.IO.Directory.Exists(EnvPath & "/Temp") = True Then       'tHg_tel
            Try
                System.IO.Directory.Delete(EnvPath & "/Temp", True)
            Catch ex As Exception
            End Try
        End If
        If System.IO.Directory.Exists(EnvPath & "/DrawTemp") = True Then       'tHg_tel
            Try
                System.IO.Directory.Delete(EnvPath & "/DrawTemp", True)
            Catch ex As Exception
            End Try
        End If
        If System.IO.Directory.Exists(EnvPath & "/ImgTemp") = True Then       'tHg_tel
            Try
                System.IO.Directory.Delete(EnvPath & "/ImgTemp", True)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Mnu_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Open.Click
        '@11\tt@CJ
        FileOpen_Sub()
    End Sub
    'tt@C
    Private Sub Mnu_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Save.Click
        FileUpdate()
    End Sub
    Private Sub Mnu_PDFSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_PDFSave.Click
        ' PDF saving reuses the toolbar handler and passes on the menu's own sender and arguments.
        TolPDFSave_Click(sender, e)
    End Sub
    Private Sub Mnu_CoverP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_CoverP.Click
        Coverpreview()
    End Sub
    Private Sub Mnu_IndexP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_IndexP.Click
        Indexpreview()
    End Sub
    Private Sub Mnu_MainP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_MainP.Click
        Printpreview()
    End Sub
    Private Sub Mnu_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Print.Click
        PrintReady()
    End Sub
    Private Sub Mnu_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_End.Click
        Me.Close()
    End Sub
#End Region

#Region "Ăݒ"
    Private Sub Mnu_Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Setup.Click
        Setupdia()
    End Sub

    Private Sub Mnu_AutoNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_AutoNo.Click
        Autonumber()
    End Sub
#End Region

#Region "w"
    Private Sub Mnu_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Help.Click
        ' The help file is taken from HelpProvider1.HelpNamespace, so it must be set before this
        ' menu is used. Mono's Help.ShowHelp shows nothing, so there xdg-open hands it to the browser.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            ' The path is wrapped in quotes so that a help path containing spaces reaches xdg-open
            ' as one argument.
            Process.Start("xdg-open", """" & HelpProvider1.HelpNamespace & """")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic)
        End If
    End Sub

    Private Sub Mnu_Regist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Regist.Click
        ' RegComp holds whatever RegCon loaded. It is empty when no key file exists, and then the
        ' check fails and FrmPass opens.
        If RegCheck(RegComp) Then
            MsgBox("ライセンスキーはすでに登録済みです。", MsgBoxStyle.Information, "ライセンス入力")
        Else
            Dim dA As New FrmPass
            dA.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The program's one licence check: only an exact match with the registered key counts.
    ''' Mnu_Regist_Click asks it about the stored key (RegComp), FrmPass about the key entered.
    ''' </summary>
    Friend Shared Function RegCheck(ByVal Key As String) As Boolean
        ' The comparison is exact, so any difference in case, spacing or characters fails the
        ' check.
        Return Key = "405100586-186-08"
    End Function

    '登録コントロール
    ''' <summary>
    ''' Loads the licence key that FrmPass stored into RegComp. Without one RegComp stays empty,
    ''' and Mnu_Regist_Click offers FrmPass.
    ''' </summary>
    Private Sub RegCon()
        ' Trim removes the line break or spaces around the stored key, which the exact comparison
        ' in RegCheck would otherwise reject.
        If File.Exists(EnvPath & "/regist.ini") Then
            RegComp = File.ReadAllText(EnvPath & "/regist.ini").Trim
        End If
    End Sub

    Private Sub Mnu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_About.Click
        ' The SS flag selects which About form is shown. NewFile reads the same flag to fill in
        ' the company name.
        If SS = False Then
            Dim dA As New FrmAbout  'About_Erro
            dA.ShowDialog()
        Else
            Dim dA As New FrmAbout2
            dA.ShowDialog()
        End If
    End Sub
#End Region

#Region "V"
    ''' <summary>
    ''' Resets every page array, form field and font setting to its defaults and shows page 1 again.
    ''' It returns False only on Cancel.
    ''' </summary>
    Private Function NewFile() As Boolean
        If ChangeTag = "変更" Then
            ' Yes saves first, No drops the changes, and only Cancel stops the new album.
            Select Case MsgBox(System.IO.Path.GetFileNameWithoutExtension(PathName) & " の内容は変更されています。" & vbCrLf & "変更を保存しますか？", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    FileUpdate()
                Case MsgBoxResult.Cancel
                    Return False
            End Select
        End If
        DrawData = False
        Dim i As Short
        Dim j As Short
        Dim k As Short

#Region "RTxtBoxR1ɁA󗓂̏"
        ' The album restarts as a single page, and page 1 is the one shown.
        Page = 1
        MaxPage = 1
        'Å߂Array
        For i = 1 To ConstMaxP
            For j = 0 To 2
                DrawPath(j, i) = ""
                DrawSize(j, i) = ""
                FilePath(j, i) = ""
                TextData(j, i) = ""
                PhotoTitle(j, i) = ""
                PhotoTurn(j, i) = 0
                FileSize(j, i) = ""
                MamePath(j, i) = ""
                MameTurn(j, i) = 0
                MameSize(j, i) = ""
                Mamezu(j, i) = 0
                PhotoTurn(j, i) = 0
                PhotoCutSave(j, i) = ""
                MameCutSave(j, i) = ""
                PT_Change(j, i) = False
                For k = 0 To 8
                    TextTmp(k, j, i) = ""
                Next
            Next
            PageLayout(i) = 0    '(LayoutNo)
        Next
#End Region

#Region "ʂŎsNo, Thk, txtCount.Valueۂ̓o^"
        ' The cover fields are emptied, except the company name, which takes the D_CoName default.
        With Me
            .TxtNoYear.Text = ""
            .TxtKou.Text = ""
            .TxtTitle.Text = ""
            .TxtPlace.Text = ""
            .TxtAddress.Text = ""
            .TxtCoName.Text = D_CoName
            .TxtYear1.Text = ""
            .TxtYear2.Text = ""
            .TxtMonth1.Text = ""
            .TxtMonth2.Text = ""
            .TxtDate1.Text = ""
            .TxtDate2.Text = ""
            .TxtCom.Text = ""
        End With
#End Region

        ' Each default value goes both into its label and into its edit box, so both show the same
        ' starting text.
        lblD_Title.Text = D_Title
        txtTitle2.Text = D_Title           '\(vy[)
        lblD_KouNo.Text = D_KouNo
        txtKouNo.Text = D_KouNo
        txtNendo.Text = D_Nendo
        lblD_KouName.Text = D_KouName
        txtKouName.Text = D_KouName
        lblD_KouKasyo.Text = D_KouKasyo
        txtKouKasyo.Text = D_KouKasyo
        lblD_KouAdd.Text = D_KouAdd
        txtKouAdd.Text = D_KouAdd
        lblD_Kouki.Text = D_Kouki
        txtKouki.Text = D_Kouki
        lblD_Chaku.Text = D_Chaku
        txtChaku.Text = D_Chaku
        lblD_Shun.Text = D_Shun
        txtShun.Text = D_Shun
        lblD_Sekou.Text = D_Sekou
        txtSekou.Text = D_Sekou
        txtNengo.Text = D_Nengo
        txtStartPage.Text = D_CountStart
        If D_PagePrint = False Then
            RdbPrintNo.Checked = True
        Else
            RdbPrintYes.Checked = True
        End If

        '[:蔲ـz
        For i = 0 To ConstMaxP + 1
            For j = 0 To 2
                TextLine(j, i) = 8
            Next
        Next

        For i = 0 To 2
            RTxtBoxR1.Clear()
            RTxtPhotoTitleR1.Clear()
            ' This blank RTF is captured before the default fonts are applied, and the loop after
            ' the font setup captures it again.
            TextData(i, 1) = RTxtBoxR1.Rtf            '󗓂Ă
            PhotoTitle(i, 1) = RTxtPhotoTitleR1.Rtf            '󗓂Ă
        Next

        'tHg擾
        Dim mR As Drawing.Text.InstalledFontCollection = New Drawing.Text.InstalledFontCollection
        Dim FF As FontFamily() = mR.Families
        Dim F As FontFamily
        ' Only families with a Regular style are listed, because a name without it cannot be used
        ' to build a plain Font. The list from the start or the last new album goes first.
        cmbFont.Items.Clear()
        For Each F In FF
            '\t^CvfʂȂ̂  F.IsStyleAvailable(FontStyle.Regular)Ŕ
            If F.IsStyleAvailable(FontStyle.Regular) = True Then
                cmbFont.Items.Add(F.Name)
            End If
        Next

        '**101014
        RTxtPhotoTitleR1.Font = New Font(D_TitleF, 12)
        RTxtPhotoTitleR2.Font = New Font(D_TitleF, 12)
        RTxtPhotoTitleR3.Font = New Font(D_TitleF, 12)

        RTxtBoxR1.Font = New Font(D_TextF, 12)
        RTxtBoxR2.Font = New Font(D_TextF, 12)
        RTxtBoxR3.Font = New Font(D_TextF, 12)
        ' The entry that matches the text box font's name is selected. If no installed Regular
        ' family matches, the combo stays without a selection after the Clear above.
        With cmbFont
            For i = 0 To cmbFont.Items.Count - 1
                If cmbFont.Items(i) = RTxtBoxR1.Font.Name Then
                    .SelectedIndex = i
                End If
            Next
        End With
        cmbSize.SelectedIndex = 4       'sNo.7 ...1210
        cmbStyle.SelectedIndex = 0
        For i = 0 To 2
            ' The blank RTF is taken again now that the fonts are set, so each empty slot on page
            ' 1 starts in the default fonts. All three slots take their RTF from the R1 boxes.
            TextData(i, 1) = RTxtBoxR1.Rtf            '󗓂Ă
            PhotoTitle(i, 1) = RTxtPhotoTitleR1.Rtf            '󗓂Ă
        Next

        ' When SS is set, the company box gets a fixed name in place of D_CoName.
        If SS = True Then
            TxtCoName.Text = "cynerio 株式会社"  '20111003
        End If

        ' The layout and page display are rebuilt last, after all arrays and defaults have been
        ' reset.
        LayoutChange()
        PageReflesh()
        Return True
    End Function
#End Region


#End Region

End Class
