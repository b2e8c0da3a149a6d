' Reads a saved photo album from a line-based text file into the form's fields and per-page
' arrays, then turns the stored file names into usable paths. FileLoad reads only the first line
' to choose the format and hands the full read to Load_wpf4_5. Afterwards it treats the untitled
' marker in PathName as the shared failure signal before it refreshes the pages. Load_wpf4_5 reads
' its sections in a fixed order, each one page by page over MaxPage pages with three slots per
' page, so a missing or extra line shifts every later field. After reading, it clears paths whose
' folders no longer exist, copies drawing, cut and image files into working folders under EnvPath,
' and rebases the arrays onto those folders before inFindPath runs.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "データロード"
    ''' <summary>
    ''' Loads the album at PathName (a .wpf, or the b_file.wpf of an unpacked .wpb) and shows its
    ''' first page. A file without one of the tags that Load_wpf4_5 reads leaves an untitled album.
    ''' </summary>
    Private Sub FileLoad()
        ' The file is opened here only to read its first line. The Catch swallows open and read
        ' errors, which leaves FileCheck empty so the file is rejected below.
        Dim fn As Short = FreeFile()
        Dim FileCheck As String = ""
        Try
            FileOpen(fn, PathName, OpenMode.Input)
            If Not EOF(fn) Then FileCheck = LineInput(fn)
        Catch ex As Exception
        End Try
        FileClose(fn)
        ' The first line must match one of the four header tags exactly. An empty or unreadable
        ' file falls through to the error message and the untitled marker.
        Select Case FileCheck
            Case "ファイルチェック：wpf4", "ファイルチェック：wpf4b", "ファイルチェック：wpf5", "ファイルチェック：wpf5b"
                Load_wpf4_5()
            Case Else
                MsgBox("ファイル形式が異なるため読み込みできません", MsgBoxStyle.OkOnly, "読み込みエラー")
                PathName = "（無題）"
        End Select
        ' The field handlers marked the album changed while it was read.
        ChangeTag = ""
        ' The window title is the assembly name plus the file name without its extension. For
        ' example, a PathName of C:\a\site.wpf gives "<assembly> - site". When Load_wpf4_5 has set
        ' PathName to PathNameB, the title shows that path instead.
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & Path.GetFileNameWithoutExtension(PathName)
        ' Both a rejected header and a failure inside Load_wpf4_5 leave PathName at the untitled
        ' marker, so this one check skips all image and page setup after any failed load.
        If PathName = "（無題）" Then
            PathNameB = ""
            Exit Sub
        End If
        ' ImgExist checks the photos and sketches of the current Page.
        For Page = 1 To MaxPage
            ImgExist()
        Next
        ' Page is a shared field that the loop above left at MaxPage + 1. It is reset to 1 so that
        ' the calls below act on the first page.
        Page = 1
        ImgCash()
        LayoutChange()
        PageReflesh()
    End Sub

    Private Sub Load_wpf4_5()
        Dim fn As Short
        Dim MojiWk As String
        Dim MojiWk2 As String = ""
        Dim i As Short
        Dim n As Short
        Dim FileCheck As String

        ' Refresh repaints the form now, so the status text shows before the long blocking read
        ' starts.
        lblStatus.Text = "ファイルロード中．．．   "
        Me.Refresh()

        Try
            fn = FreeFile()
            FileOpen(fn, PathName, OpenMode.Input)
            FileCheck = LineInput(fn)
            MojiWk = LineInput(fn)
            ' MaxPage is converted implicitly from the line. A non-numeric line throws, and the
            ' outer Catch rejects the whole file. Every later per-page loop depends on this count.
            MaxPage = MojiWk
            MojiWk = LineInput(fn)
            TxtNoYear.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtKou.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtTitle.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtPlace.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtAddress.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtCoName.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtYear1.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtYear2.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtMonth1.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtMonth2.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtDate1.Text = MojiWk
            MojiWk = LineInput(fn)
            TxtDate2.Text = MojiWk

            MojiWk = LineInput(fn)
            OldPathName = MojiWk
            Dim wPathBase As String
            ' In both branches wPathBase ends up as the path recorded in the file. Its extension
            ' decides whether slot names point into EnvPath/Temp (.wpb) or resolve relative to
            ' that recorded path.
            If OldPathName <> PathName Then
                wPathBase = OldPathName
            Else
                wPathBase = PathName
            End If

            ' The album comment runs until the sentinel line. Exit Do always ends the loop, so the
            ' While test is never what stops it. For example, the lines "a", "b" and then the
            ' sentinel build "a" & vbCrLf & "b" & vbCrLf.
            Do
                MojiWk = LineInput(fn)
                If MojiWk = "コメント終了サイン" Then Exit Do
                MojiWk2 = MojiWk2 & MojiWk & vbCrLf
            Loop While MojiWk <> "コメント終了サイン"
            ' Drops the last vbCrLf. A sentinel right after the header leaves the comment empty.
            If MojiWk2 <> "" Then MojiWk2 = Strings.Left(MojiWk2, Len(MojiWk2) - 2)
            TxtCom.Text = MojiWk2

            'ファイル名
            Dim BaseUri As New System.Uri(wPathBase)
            Dim RelUri As System.Uri
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    If MojiWk <> "" Then
                        If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                            FilePath(i, n) = EnvPath & "/Temp/" & MojiWk
                        Else
                            ' A relative name resolves against the recorded album path. For
                            ' example, with a base of C:\albums\site.wpf, the name img/p1.jpg
                            ' gives C:\albums\img\p1.jpg. UnescapeDataString then decodes any
                            ' percent escapes left in that local path.
                            RelUri = New System.Uri(BaseUri, MojiWk)
                            FilePath(i, n) = RelUri.LocalPath
                            FilePath(i, n) = System.Uri.UnescapeDataString(FilePath(i, n))
                        End If
                    Else
                        FilePath(i, n) = ""
                    End If
                Next
            Next n

            ' Each of the three slot texts per page is a block ended by the sentinel. Each block
            ' needs at least one line before its sentinel, because an empty block makes Left get a
            ' length of -2, which throws and sends the load to the Catch.
            MojiWk2 = ""
            For n = 1 To MaxPage
                For i = 0 To 2
                    Do
                        MojiWk = LineInput(fn)
                        If MojiWk <> "コメント終了サイン" Then
                            MojiWk2 = MojiWk2 & MojiWk & vbCrLf
                        Else
                            Exit Do
                        End If
                    Loop
                    MojiWk2 = Strings.Left(MojiWk2, Len(MojiWk2) - 2)
                    TextData(i, n) = MojiWk2
                    MojiWk2 = ""
                Next
            Next n

            ' In wpf4 and wpf4b files each slot has eight single-line text-box values. In wpf5
            ' files each of the eight is a multi-line block ended by the sentinel, which allows
            ' line breaks.
            If "ファイルチェック：wpf4" = FileCheck Or "ファイルチェック：wpf4b" = FileCheck Then
                'サブタイトル
                For n = 1 To MaxPage
                    For i = 0 To 2
                        'Wpf4形式
                        'テキストボックス
                        For TxtLineIdx As Short = 0 To 7
                            MojiWk = LineInput(fn)
                            TextTmp(TxtLineIdx, i, n) = MojiWk
                        Next
                    Next
                Next n
            Else
                MojiWk2 = ""
                For n = 1 To MaxPage
                    For i = 0 To 2
                        'テキストボックス
                        For CntLineIndex As Short = 0 To 7
                            Do
                                MojiWk = LineInput(fn)
                                If MojiWk <> "コメント終了サイン" Then
                                    MojiWk2 = MojiWk2 & MojiWk & vbCrLf
                                Else
                                    Exit Do
                                End If
                            Loop
                            MojiWk2 = Strings.Left(MojiWk2, Len(MojiWk2) - 2)
                            TextTmp(CntLineIndex, i, n) = MojiWk2
                            MojiWk2 = ""
                        Next
                    Next
                Next n
            End If

            ' The photo title follows the same split: one line per slot in wpf4 formats, and a
            ' block ended by the sentinel in wpf5 formats.
            If "ファイルチェック：wpf4" = FileCheck Or "ファイルチェック：wpf4b" = FileCheck Then
                'サブタイトル
                For n = 1 To MaxPage
                    For i = 0 To 2
                        'Wpf4形式
                        'テキストボックス
                        MojiWk = LineInput(fn)
                        PhotoTitle(i, n) = MojiWk
                    Next
                Next n
            Else
                MojiWk2 = ""
                For n = 1 To MaxPage
                    For i = 0 To 2
                        'テキストボックス
                        Do
                            MojiWk = LineInput(fn)
                            If MojiWk <> "コメント終了サイン" Then
                                MojiWk2 = MojiWk2 & MojiWk & vbCrLf
                            Else
                                Exit Do
                            End If
                        Loop
                        MojiWk2 = Strings.Left(MojiWk2, Len(MojiWk2) - 2)
                        PhotoTitle(i, n) = MojiWk2
                        MojiWk2 = ""

                    Next
                Next n
            End If

            ' Blank lines before each turn value are skipped, so the value is always the next
            ' non-empty line. Reaching the end of the file here throws and rejects the load.
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    If MojiWk = "" Then
                        Do While MojiWk = ""
                            MojiWk = LineInput(fn)
                        Loop
                    End If
                    PhotoTurn(i, n) = MojiWk
                Next
            Next n

            'サイズ
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    FileSize(i, n) = MojiWk
                Next
            Next n

            'レイアウト
            For n = 1 To MaxPage
                MojiWk = LineInput(fn)
                PageLayout(n) = MojiWk
            Next

            ' Twelve single-line text fields follow, in this exact order.
            MojiWk = LineInput(fn)
            txtTitle2.Text = MojiWk

            MojiWk = LineInput(fn)
            txtKouNo.Text = MojiWk

            MojiWk = LineInput(fn)
            txtNendo.Text = MojiWk

            MojiWk = LineInput(fn)
            txtKouName.Text = MojiWk

            MojiWk = LineInput(fn)
            txtKouKasyo.Text = MojiWk

            MojiWk = LineInput(fn)
            txtKouAdd.Text = MojiWk

            MojiWk = LineInput(fn)
            txtKouki.Text = MojiWk

            MojiWk = LineInput(fn)
            txtChaku.Text = MojiWk

            MojiWk = LineInput(fn)
            txtShun.Text = MojiWk

            MojiWk = LineInput(fn)
            txtSekou.Text = MojiWk

            MojiWk = LineInput(fn)
            txtNengo.Text = MojiWk

            MojiWk = LineInput(fn)
            txtStartPage.Text = MojiWk

            MojiWk = LineInput(fn)
            ' Each line converts implicitly to Boolean. Values such as "True" or "False" work, and
            ' any other text throws into the Catch.
            RdbPrintNo.Checked = MojiWk

            MojiWk = LineInput(fn)
            RdbPrintYes.Checked = MojiWk

            'ライン
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    TextLine(i, n) = MojiWk
                Next
            Next n

            'マメファイルパス
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    If MojiWk <> "" Then
                        If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                            MamePath(i, n) = EnvPath & "/Temp/" & MojiWk
                        Else
                            RelUri = New System.Uri(BaseUri, MojiWk)
                            MamePath(i, n) = RelUri.LocalPath
                            MamePath(i, n) = System.Uri.UnescapeDataString(MamePath(i, n))
                        End If
                    Else
                        MamePath(i, n) = ""
                    End If
                Next
            Next n

            'マメ順番
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    MameTurn(i, n) = MojiWk
                Next
            Next n

            'マメサイズ
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    MameSize(i, n) = MojiWk
                Next
            Next n

            'マメ座標
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    Mamezu(i, n) = MojiWk
                Next
            Next n

            'DrawPath
            'ファイル名
            BaseUri = New System.Uri(PathName)
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    If MojiWk <> "" Then
                        If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                            DrawPath(i, n) = EnvPath & "/Temp/" & MojiWk
                        Else
                            RelUri = New System.Uri(BaseUri, MojiWk)
                            DrawPath(i, n) = RelUri.LocalPath
                            DrawPath(i, n) = System.Uri.UnescapeDataString(DrawPath(i, n))
                        End If
                    Else
                        DrawPath(i, n) = ""
                    End If
                Next
            Next n

            'サイズ
            For n = 1 To MaxPage
                For i = 0 To 2
                    MojiWk = LineInput(fn)
                    DrawSize(i, n) = MojiWk
                Next
            Next n

            ' Only wpf5 and wpf5b files carry the trimming flags and the two lists of cut-image
            ' paths. For wpf4 files these three sections are not read at all.
            If "ファイルチェック：wpf5" = FileCheck Or "ファイルチェック：wpf5b" = FileCheck Then
                'トリミング状態
                For n = 1 To MaxPage
                    For i = 0 To 2
                        MojiWk = LineInput(fn)
                        PT_Change(i, n) = MojiWk
                    Next
                Next n

                'ファイル名
                BaseUri = New System.Uri(PathName)

                For n = 1 To MaxPage
                    For i = 0 To 2
                        MojiWk = LineInput(fn)
                        If MojiWk <> "" Then
                            If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                                PhotoCutSave(i, n) = EnvPath & "/Temp/" & MojiWk
                            Else
                                RelUri = New System.Uri(BaseUri, MojiWk)
                                PhotoCutSave(i, n) = RelUri.LocalPath
                                PhotoCutSave(i, n) = System.Uri.UnescapeDataString(PhotoCutSave(i, n))
                            End If
                        Else
                            PhotoCutSave(i, n) = ""
                        End If

                    Next
                Next n
                'ファイル名
                BaseUri = New System.Uri(PathName)

                For n = 1 To MaxPage
                    For i = 0 To 2
                        MojiWk = LineInput(fn)
                        If MojiWk <> "" Then
                            If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                                MameCutSave(i, n) = EnvPath & "/Temp/" & MojiWk
                            Else
                                RelUri = New System.Uri(BaseUri, MojiWk)
                                MameCutSave(i, n) = RelUri.LocalPath
                                MameCutSave(i, n) = System.Uri.UnescapeDataString(MameCutSave(i, n))
                            End If
                        Else
                            MameCutSave(i, n) = ""
                        End If

                    Next
                Next n
            End If

            ' The file is closed before the path checks, because every line has now been consumed.
            FileClose(fn)

            'ファイルパスをチェック
            Dim FileNameBase As String = ""
            Dim MsgFlg As Boolean = False
            Dim MsgFlg2 As Boolean = False
            Dim MsgFlg3 As Boolean = False
            ' Each drawing path whose folder no longer exists is cleared, and MsgFlg is raised.
            ' DrawData becomes True if any drawing survives, and FileNameBase keeps the folder of
            ' the last surviving entry.
            DrawData = False
            For n = 0 To MaxPage
                For i = 0 To 2
                    If DrawPath(i, n) <> "" Then
                        If System.IO.Directory.Exists(Path.GetDirectoryName(DrawPath(i, n))) = False Then
                            DrawPath(i, n) = ""
                            MsgFlg = True
                        Else
                            FileNameBase = Path.GetDirectoryName(DrawPath(i, n))
                            DrawData = True
                        End If
                    End If
                Next
            Next n

            ' The same folder check applies to the photo and sketch cut images. MsgFlg2 records
            ' any entry that was cleared, and MsgFlg3 records any that survived.
            For n = 0 To MaxPage
                For i = 0 To 2
                    If PhotoCutSave(i, n) <> "" Then
                        If System.IO.Directory.Exists(Path.GetDirectoryName(PhotoCutSave(i, n))) = False Then
                            PhotoCutSave(i, n) = ""
                            MsgFlg2 = True
                        Else
                            FileNameBase = Path.GetDirectoryName(PhotoCutSave(i, n))
                            MsgFlg3 = True
                        End If
                    End If
                    If MameCutSave(i, n) <> "" Then
                        If System.IO.Directory.Exists(Path.GetDirectoryName(MameCutSave(i, n))) = False Then
                            MameCutSave(i, n) = ""
                            MsgFlg2 = True
                        Else
                            FileNameBase = Path.GetDirectoryName(MameCutSave(i, n))
                            MsgFlg3 = True
                        End If
                    End If
                Next
            Next n

            ' Each kind of missing data gets one message, however many entries were cleared.
            If MsgFlg = True Then MsgBox("描画データが規定の保存場所に存在しないため読み込みできません。", vbExclamation, "ファイルオープンエラー")
            If MsgFlg2 = True Then MsgBox("トリミングデータが規定の保存場所に存在しないため読み込みできません。", vbExclamation, "ファイルオープンエラー")

            ' When any drawing or cut image survived, files whose names start with drawP or CutIma
            ' are copied, with overwrite, from FileNameBase (or EnvPath/Temp for a .wpb) into
            ' EnvPath/DrawTemp. Surviving paths are then rebased there by file name alone. For
            ' example, C:\albums\drawP1.png becomes EnvPath & "/DrawTemp/drawP1.png".
            If DrawData = True Or MsgFlg3 = True Then
                If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                    FileNameBase = EnvPath & "/Temp"
                End If
                System.IO.Directory.CreateDirectory(EnvPath & "/DrawTemp")
                Dim di As New DirectoryInfo(FileNameBase)
                Dim fi As FileInfo
                For Each fi In di.GetFiles
                    If Strings.Left(fi.Name, 5) = "drawP" Or Strings.Left(fi.Name, 6) = "CutIma" Then
                        fi.CopyTo(EnvPath & "/DrawTemp/" & fi.Name, True)
                    End If
                Next
                For n = 0 To MaxPage
                    For i = 0 To 2
                        If DrawPath(i, n) <> "" Then
                            DrawPath(i, n) = EnvPath & "/DrawTemp/" & Path.GetFileName(DrawPath(i, n))
                        End If
                        If PhotoCutSave(i, n) <> "" Then
                            PhotoCutSave(i, n) = EnvPath & "/DrawTemp/" & Path.GetFileName(PhotoCutSave(i, n))
                            'フォトと保存を入れ替える
                            Dim wPath As String = PhotoCutSave(i, n)
                            PhotoCutSave(i, n) = FilePath(i, n)
                            FilePath(i, n) = wPath
                        End If
                        If MameCutSave(i, n) <> "" Then
                            MameCutSave(i, n) = EnvPath & "/DrawTemp/" & Path.GetFileName(MameCutSave(i, n))
                            'マメと保存を入れ替える
                            Dim wPath As String = MameCutSave(i, n)
                            MameCutSave(i, n) = MamePath(i, n)
                            MamePath(i, n) = wPath
                        End If
                    Next
                Next n
            End If

            ' Every non-empty entry in the four path lists is rebased onto ImgTemp by file name
            ' alone, except the cut images that a trimmed slot shows from DrawTemp. Only files
            ' starting with "image" are copied there.
            If System.IO.Path.GetExtension(wPathBase) = ".wpb" Then
                'Tempから画像をコピー（PDF化の為）
                FileNameBase = EnvPath & "/Temp"
                System.IO.Directory.CreateDirectory(EnvPath & "/ImgTemp")
                Dim di2 As New DirectoryInfo(FileNameBase)
                Dim fi2 As FileInfo
                For Each fi2 In di2.GetFiles
                    If Strings.Left(fi2.Name, 5) = "image" Then
                        fi2.CopyTo(EnvPath & "/ImgTemp/" & fi2.Name, True)
                    End If
                Next
                '格納ファイル名変更
                For n = 0 To MaxPage
                    For i = 0 To 2
                        ' A trimmed slot's FilePath is its cut image in DrawTemp, and stays there.
                        If FilePath(i, n) <> "" And PhotoCutSave(i, n) = "" Then
                            FilePath(i, n) = EnvPath & "/ImgTemp/" & Path.GetFileName(FilePath(i, n))
                        End If
                        ' For a trimmed slot, PhotoCutSave now holds the original photo name, so
                        ' that name is what gets pointed at ImgTemp.
                        If PhotoCutSave(i, n) <> "" Then
                            PhotoCutSave(i, n) = EnvPath & "/ImgTemp/" & Path.GetFileName(PhotoCutSave(i, n))
                        End If
                        If MamePath(i, n) <> "" And MameCutSave(i, n) = "" Then
                            MamePath(i, n) = EnvPath & "/ImgTemp/" & Path.GetFileName(MamePath(i, n))
                        End If
                        If MameCutSave(i, n) <> "" Then
                            MameCutSave(i, n) = EnvPath & "/ImgTemp/" & Path.GetFileName(MameCutSave(i, n))
                        End If
                    Next
                Next n
            End If
            lblStatus.Text = ""

            ' inFindPath runs only after every path array is final and the status label is
            ' cleared.
            inFindPath()   '画像読込（ループ処理あり）

            ' PathNameB, when set, replaces the path that was just read. FileLoad then builds the
            ' window title from it.
            If PathNameB <> "" Then
                PathName = PathNameB
            End If

        Catch ex As Exception
            ' Any failure in the read, such as a conversion, end of file, Uri or file copy error,
            ' lands here. Setting the untitled marker makes FileLoad skip its page setup. Values
            ' already assigned before the failure are not reset here.
            FileClose(fn)
            lblStatus.Text = ""
            MsgBox("ファイルが壊れているか互換性がない為、読み込みできません。", MsgBoxStyle.OkOnly, "ファイルロードエラー")
            PathName = "（無題）"
            Exit Sub
        End Try

    End Sub

#End Region

End Class
