' Provides the dialog that clears, deletes or inserts the current page in the shared per-page
' arrays, with three slots per page indexed as (slot, page). BtnOK_Click chooses the action from
' the radio buttons, edits the arrays in place and adjusts MaxPage. It then rebuilds the DrawTemp
' folder so that each stored drawing or cut image is renamed after its new page and slot. The
' shared Page, MaxPage and ConstMaxP values must be set before the dialog is shown, and the code
' sets Cxl or ChangeTag before closing.
Imports System.IO
Public Class FrmPageDel
    ''' <summary>
    ''' Per-user application data folder; the DrawTemp and Temp2 working folders used below are
    ''' created beneath it.
    ''' </summary>
    Dim EnvPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"
    ''' <summary>
    ''' Sets the shared Cxl flag and closes without touching any page data.
    ''' </summary>
    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Cxl = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Applies the selected action to Page, then re-files the image files under DrawTemp to match
    ''' the final page numbering, and finally marks the document as changed.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim i As Int16
        Dim j As Int16
        Dim k As Int16

        ' Clear empties the three slots of the current page but keeps the page itself, its
        ' PageLayout and its FileSize entries, and leaves MaxPage unchanged.
        If RdbCrear.Checked = True Then
            If MsgBox("一度消去を実行すると元に戻せません" & vbCr & vbCr & _
            "実行してもよろしいですか？", vbQuestion + vbYesNo + vbCritical, "確認") <> vbYes Then
                Exit Sub
            End If

            ' Resets every per-slot field to its empty default; TextLine goes back to 8 and all
            ' eight TextTmp entries are blanked.
            For i = 0 To 2
                FilePath(i, Page) = ""
                DrawPath(i, Page) = ""
                DrawSize(i, Page) = ""
                TextData(i, Page) = ""
                PhotoTitle(i, Page) = ""
                PhotoTurn(i, Page) = 0
                MamePath(i, Page) = ""
                MameTurn(i, Page) = 0
                MameSize(i, Page) = ""
                Mamezu(i, Page) = 0
                TextLine(i, Page) = 8
                PhotoCutSave(i, Page) = ""
                MameCutSave(i, Page) = ""
                PT_Change(i, Page) = False
                For j = 0 To 7
                    TextTmp(j, i, Page) = ""
                Next
            Next

        ElseIf RdbDel.Checked = True Then
            If MsgBox("一度削除を実行すると元に戻せません" & vbCr & vbCr & _
            "実行してもよろしいですか？", vbQuestion + vbYesNo + vbCritical, "確認") <> vbYes Then
                Exit Sub
            End If

            ' Delete resets the same fields as Clear and also resets PageLayout and FileSize,
            ' before the later pages are shifted down over this one.
            For i = 0 To 2
                FilePath(i, Page) = ""
                DrawPath(i, Page) = ""
                DrawSize(i, Page) = ""
                TextData(i, Page) = ""
                PhotoTitle(i, Page) = ""
                PhotoTurn(i, Page) = 0
                PageLayout(Page) = 0
                FileSize(i, Page) = ""
                MamePath(i, Page) = ""
                MameTurn(i, Page) = 0
                MameSize(i, Page) = ""
                Mamezu(i, Page) = 0
                TextLine(i, Page) = 8
                PhotoCutSave(i, Page) = ""
                MameCutSave(i, Page) = ""
                PT_Change(i, Page) = False
                For j = 0 To 7
                    TextTmp(j, i, Page) = ""
                Next
            Next

            ' Shifts each later page down by one. For example, with MaxPage 5 and Page 2, pages 3
            ' to 5 move to 2 to 4, page 5 is blanked and MaxPage becomes 4. When Page is the last
            ' page, only its contents are cleared and MaxPage stays the same.
            If Page <> MaxPage Then
                For j = Page To MaxPage - 1
                    For i = 0 To 2
                        FilePath(i, j) = FilePath(i, j + 1)
                        DrawPath(i, j) = DrawPath(i, j + 1)
                        DrawSize(i, j) = DrawSize(i, j + 1)
                        TextData(i, j) = TextData(i, j + 1)
                        PhotoTitle(i, j) = PhotoTitle(i, j + 1)
                        PhotoTurn(i, j) = PhotoTurn(i, j + 1)
                        PageLayout(j) = PageLayout(j + 1)
                        FileSize(i, j) = FileSize(i, j + 1)
                        MamePath(i, j) = MamePath(i, j + 1)
                        MameTurn(i, j) = MameTurn(i, j + 1)
                        MameSize(i, j) = MameSize(i, j + 1)
                        Mamezu(i, j) = Mamezu(i, j + 1)
                        TextLine(i, j) = TextLine(i, j + 1)
                        PhotoCutSave(i, j) = PhotoCutSave(i, j + 1)
                        MameCutSave(i, j) = MameCutSave(i, j + 1)
                        PT_Change(i, j) = PT_Change(i, j + 1)
                        For k = 0 To 7
                            TextTmp(k, i, j) = TextTmp(k, i, j + 1)
                        Next
                    Next
                Next

                ' After the shift, the old last page still holds a copy of its data, so it is
                ' reset to defaults.
                For i = 0 To 2
                    FilePath(i, MaxPage) = ""
                    DrawPath(i, MaxPage) = ""
                    DrawSize(i, MaxPage) = ""
                    TextData(i, MaxPage) = ""
                    PhotoTitle(i, MaxPage) = ""
                    PhotoTurn(i, MaxPage) = 0
                    PageLayout(MaxPage) = 0
                    FileSize(i, MaxPage) = ""
                    MamePath(i, MaxPage) = ""
                    MameTurn(i, MaxPage) = 0
                    MameSize(i, MaxPage) = ""
                    Mamezu(i, MaxPage) = 0
                    TextLine(i, MaxPage) = 8
                    PhotoCutSave(i, MaxPage) = ""
                    MameCutSave(i, MaxPage) = ""
                    PT_Change(i, MaxPage) = False
                    For k = 0 To 7
                        TextTmp(k, i, MaxPage) = ""
                    Next
                Next

                MaxPage -= 1
            End If
        ElseIf RdbIns.Checked = True Then
            ' When the page count is already at ConstMaxP, the user must accept losing that page's
            ' data. Cancel leaves everything unchanged.
            If MaxPage = ConstMaxP Then
                If MsgBox("作成済みのページが最大数に達している為、ページを挿入すると" & ConstMaxP & "ページ目のデータが消去されます。" & vbCr & vbCr & _
                ConstMaxP & "ページ目を消去してページを挿入してもよろしいですか？", vbQuestion + vbOKCancel, "ページ挿入確認") <> vbOK Then Exit Sub

                ' MaxPage is set to 99 before the shift, so the loop below starts from index 99,
                ' and MaxPage becomes 100 at the end.
                MaxPage = 99
            End If

            ' The loop runs from the top down so that each page is copied up before it is
            ' overwritten; an upward pass would repeat page Page into every later index. For
            ' example, with Page 2 and MaxPage 4, the copies run 4→5, 3→4, 2→3.
            For j = MaxPage To Page Step -1
                For i = 0 To 2
                    FilePath(i, j + 1) = FilePath(i, j)
                    DrawPath(i, j + 1) = DrawPath(i, j)
                    DrawSize(i, j + 1) = DrawSize(i, j)
                    TextData(i, j + 1) = TextData(i, j)
                    PhotoTitle(i, j + 1) = PhotoTitle(i, j)
                    PhotoTurn(i, j + 1) = PhotoTurn(i, j)
                    PageLayout(j + 1) = PageLayout(j)
                    FileSize(i, j + 1) = FileSize(i, j)
                    MamePath(i, j + 1) = MamePath(i, j)
                    MameTurn(i, j + 1) = MameTurn(i, j)
                    MameSize(i, j + 1) = MameSize(i, j)
                    Mamezu(i, j + 1) = Mamezu(i, j)
                    TextLine(i, j + 1) = TextLine(i, j)
                    PhotoCutSave(i, j + 1) = PhotoCutSave(i, j)
                    MameCutSave(i, j + 1) = MameCutSave(i, j)
                    PT_Change(i, j + 1) = PT_Change(i, j)
                    For k = 0 To 7
                        TextTmp(k, i, j + 1) = TextTmp(k, i, j)
                    Next
                Next
            Next

            ' The slot at Page, which now duplicates the page moved to Page+1, becomes a blank new
            ' page.
            For i = 0 To 2
                FilePath(i, Page) = ""
                DrawPath(i, Page) = ""
                DrawSize(i, Page) = ""
                TextData(i, Page) = ""
                PhotoTitle(i, Page) = ""
                PhotoTurn(i, Page) = 0
                PageLayout(Page) = 0
                FileSize(i, Page) = ""
                MamePath(i, Page) = ""
                MameTurn(i, Page) = 0
                MameSize(i, Page) = ""
                Mamezu(i, Page) = 0
                TextLine(i, Page) = 8
                PhotoCutSave(i, Page) = ""
                MameCutSave(i, Page) = ""
                PT_Change(i, Page) = False
                For j = 0 To 7
                    TextTmp(j, i, Page) = ""
                Next
            Next

            MaxPage += 1
        End If

        ' Flg is set if any page from 1 to MaxPage has a drawing or a cut image, and only then are
        ' files moved.
        Dim Flg As Boolean
        For j = 1 To MaxPage
            For i = 0 To 2
                If DrawPath(i, j) <> "" Or PhotoCutSave(i, j) <> "" Or MameCutSave(i, j) <> "" Then Flg = True
            Next
        Next

        If Flg = True Then
            Dim di As System.IO.DirectoryInfo
            Dim fin As System.IO.FileInfo

            ' Every file in DrawTemp is first staged in Temp2. Renaming directly in DrawTemp could
            ' overwrite a file that another slot still needs, for example drawP4 being renamed to
            ' drawP3 while drawP3 has not yet been moved.
            Directory.CreateDirectory(EnvPath & "/Temp2")

            di = New System.IO.DirectoryInfo(EnvPath & "/DrawTemp/")
            Dim FiNames() As System.IO.FileInfo = di.GetFiles
            For Each fin In FiNames
                '指定されたファイル名でコピーする
                fin.CopyTo(EnvPath & "/Temp2/" & fin.Name, True)
            Next

            ' Emptying DrawTemp means that any staged file not copied back below is dropped from
            ' it.
            Directory.Delete(EnvPath & "/DrawTemp", True)
            Directory.CreateDirectory(EnvPath & "/DrawTemp")

            For j = 0 To MaxPage
                For i = 0 To 2
                    If DrawPath(i, j) <> "" Then
                        DrawPath(i, j) = EnvPath & "/Temp2/" & Path.GetFileName(DrawPath(i, j))
                        ' The drawing is copied back as drawP<page>-<slot>.png unless its name
                        ' already starts with both prefixes tested here. For example, drawP4-1.png
                        ' that now belongs to page 3, slot 1 fails the test against "drawP3" and
                        ' becomes drawP3-1.png.
                        If Strings.Left(Path.GetFileName(DrawPath(i, j)), 6) <> "drawP" & j Or Strings.Left(Path.GetFileName(DrawPath(i, j)), 8) <> "drawP" & j & "-" & i + 1 Then
                            File.Copy(DrawPath(i, j), EnvPath & "/DrawTemp/drawP" & j & "-" & i + 1 & ".png", True)
                            DrawPath(i, j) = EnvPath & "/DrawTemp/drawP" & j & "-" & i + 1 & ".png"
                        Else
                            File.Copy(DrawPath(i, j), EnvPath & "/DrawTemp/" & Path.GetFileName(DrawPath(i, j)), True)
                            DrawPath(i, j) = EnvPath & "/DrawTemp/" & Path.GetFileName(DrawPath(i, j))
                        End If
                    End If

                    ' A cut photo is looked up by its file name in Temp2, so it must have been
                    ' stored in DrawTemp. It is then renamed CutImageP<page>-<slot>.jpg by the
                    ' same rule as drawings.
                    If PhotoCutSave(i, j) <> "" Then
                        FilePath(i, j) = EnvPath & "/Temp2/" & Path.GetFileName(FilePath(i, j))
                        If Strings.Left(Path.GetFileName(FilePath(i, j)), 10) <> "CutImageP" & j Or Strings.Left(Path.GetFileName(FilePath(i, j)), 12) <> "CutImageP" & j & "-" & i + 1 Then
                            File.Copy(FilePath(i, j), EnvPath & "/DrawTemp/CutImageP" & j & "-" & i + 1 & ".jpg", True)
                            FilePath(i, j) = EnvPath & "/DrawTemp/CutImageP" & j & "-" & i + 1 & ".jpg"
                        Else
                            File.Copy(FilePath(i, j), EnvPath & "/DrawTemp/" & Path.GetFileName(FilePath(i, j)), True)
                            FilePath(i, j) = EnvPath & "/DrawTemp/" & Path.GetFileName(FilePath(i, j))
                        End If
                    End If

                    ' The Mame cut image follows the same rule, using the CutImageM prefix.
                    If MameCutSave(i, j) <> "" Then
                        MamePath(i, j) = EnvPath & "/Temp2/" & Path.GetFileName(MamePath(i, j))
                        If Strings.Left(Path.GetFileName(MamePath(i, j)), 10) <> "CutImageM" & j Or Strings.Left(Path.GetFileName(MamePath(i, j)), 12) <> "CutImageM" & j & "-" & i + 1 Then
                            File.Copy(MamePath(i, j), EnvPath & "/DrawTemp/CutImageM" & j & "-" & i + 1 & ".jpg", True)
                            MamePath(i, j) = EnvPath & "/DrawTemp/CutImageM" & j & "-" & i + 1 & ".jpg"
                        Else
                            File.Copy(MamePath(i, j), EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(i, j)), True)
                            MamePath(i, j) = EnvPath & "/DrawTemp/" & Path.GetFileName(MamePath(i, j))
                        End If
                    End If
                Next
            Next
            ' Temp2 only serves as staging for this method and is removed once every referenced
            ' file has been copied back.
            Directory.Delete(EnvPath & "/Temp2", True)
        End If

        ' Marks the shared state as changed for the caller before the dialog closes.
        ChangeTag = "変更"
        Me.Close()
    End Sub

End Class
