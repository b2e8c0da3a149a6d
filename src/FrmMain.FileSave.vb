' Writes the photo album to disk in two forms: a plain line-based file, and a zip archive that
' bundles that file with every image it names. When drawing or cut data exist, FileSave first
' copies the files in EnvPath's DrawTemp folder next to the target file and repoints the MdlMain
' path arrays at those copies. It then calls FileWrite and swaps the trimmed slots back. FileSaveB
' instead renames every path to a bare entry name, runs FileWrite on a temporary file, restores
' the arrays from copies, and zips the temporary file with the source images. FileWrite reads the
' form's text boxes and the MdlMain arrays shared by both callers, and emits a fixed positional
' layout.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtKou As System.Windows.Forms.TextBox
    Friend WithEvents TxtNoYear As System.Windows.Forms.TextBox
    Friend WithEvents TxtPlace As System.Windows.Forms.TextBox
    Friend WithEvents TxtDate2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtMonth2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtYear2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDate1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtMonth1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtYear1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents TxtCom As System.Windows.Forms.TextBox

    '写真帳ファイル保存処理
    Private Sub FileSave(ByRef tmpPathName As String)
        ' Holds the target folder while files are copied, and later serves as the swap buffer when
        ' trimmed slots are restored.
        Dim tmpltxt As String

        ' td walks pages from 0 to MaxPage and Fncnt walks the three photo slots of a page.
        Dim td, Fncnt As Short
        '描画データ存在フォルダを一緒に保存する場合
        If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(tmpPathName) & "/描画データ") Then
            '既存の描画データは破棄
            tmpltxt = System.IO.Path.GetDirectoryName(tmpPathName)
            ' This branch runs when the target folder already has a 描画データ subfolder, for example
            ' when re-saving D:/work/album/album.wpf after a nested save by the branch below. The
            ' recursive delete wipes files from the earlier save, so the folder ends up holding
            ' only what DrawTemp holds now.
            System.IO.Directory.Delete(tmpltxt & "/描画データ", True)
            System.IO.Directory.CreateDirectory(tmpltxt & "/描画データ")
            '現在の描画データをコピー
            Dim di As New DirectoryInfo(EnvPath & "/DrawTemp")
            '指定されたディレクトリにあるすべてのファイルを取得する
            For Each f As System.IO.FileInfo In di.GetFiles
                'コピー先のディレクトリにファイルをコピーする
                'VBによるコピー元とコピー先のファイル名を変えれば別名でコピーできる。
                'コピー先に同じファイル名が存在しているときは、
                'OverwriteにTrueを指定すると上書きコピーされる。
                f.CopyTo(tmpltxt & "/描画データ/" & f.Name, True)
            Next
            '描画データのパスを基準パスに置き換え
            For td = 0 To MdlMain.MaxPage
                For Fncnt = 0 To 2
                    If MdlMain.DrawPath(Fncnt, td) <> "" Then
                        ' Only the file name is kept and re-rooted under the new folder, so the
                        ' path points at the copy that CopyTo placed there under its DrawTemp
                        ' name.
                        MdlMain.DrawPath(Fncnt, td) = tmpltxt & "/描画データ/" & System.IO.Path.GetFileName(MdlMain.DrawPath(Fncnt, td))
                    End If
                    'トリミング画像更新
                    If MdlMain.PhotoCutSave(Fncnt, td) <> "" Then
                        ' FilePath takes the value kept in PhotoCutSave and PhotoCutSave takes a
                        ' fixed name built from page and slot; for td=2, Fncnt=0 that is
                        ' .../描画データ/CutImageP2-1.jpg.
                        MdlMain.FilePath(Fncnt, td) = MdlMain.PhotoCutSave(Fncnt, td)
                        MdlMain.PhotoCutSave(Fncnt, td) = tmpltxt & "/描画データ" & "/CutImageP" & td & "-" & (Fncnt + 1) & ".jpg"
                    End If
                    If MdlMain.MameCutSave(Fncnt, td) <> "" Then
                        ' Same swap for the sketch slot, giving names such as CutImageM2-1.jpg.
                        MdlMain.MamePath(Fncnt, td) = MdlMain.MameCutSave(Fncnt, td)
                        MdlMain.MameCutSave(Fncnt, td) = tmpltxt & "/描画データ" & "/CutImageM" & td & "-" & (Fncnt + 1) & ".jpg"
                    End If
                Next Fncnt
            Next
        Else    '写真データだけの場合と追加してわたす場合
            '描画データの有無をチェック
            For td = 0 To MdlMain.MaxPage
                For Fncnt = 0 To 2
                    ' One slot with a drawing or a cut image, on any page, is enough to switch to
                    ' the nested-folder save; with none, the file is written straight to
                    ' tmpPathName and nothing is copied.
                    If MdlMain.DrawPath(Fncnt, td) <> "" Or MdlMain.PhotoCutSave(Fncnt, td) <> "" Or MdlMain.MameCutSave(Fncnt, td) <> "" Then DrawData = True
                Next Fncnt
            Next td
            If DrawData = True Then
                ' The folder is named after the file without its extension: D:/work/album.wpf
                ' gives D:/work/album, with D:/work/album/描画データ inside it.
                MsgBox("写真データに描画データもしくはトリミングデータが含まれているため、ファイル名と同名のフォルダ内に写真帳ファイルと描画データを保存します。", MsgBoxStyle.Information)
                '写真ファイル名で作成
                '名称保存
                tmpltxt = Path.GetDirectoryName(tmpPathName) & "/" & Path.GetFileNameWithoutExtension(tmpPathName)
                System.IO.Directory.CreateDirectory(tmpltxt)    '同名のフォルダを作成
                System.IO.Directory.CreateDirectory(tmpltxt & "/描画データ")
                ' tmpPathName is ByRef, so the caller sees the moved path D:/work/album/album.wpf.
                tmpPathName = tmpltxt & "/" & System.IO.Path.GetFileName(tmpPathName)

                '現在の描画データをコピー
                Dim di As New DirectoryInfo(EnvPath & "/DrawTemp")
                '指定されたディレクトリにあるすべてのファイルを取得する
                For Each f As System.IO.FileInfo In di.GetFiles
                    'コピー先のディレクトリにファイルをコピーする
                    'VBによるコピー元とコピー先のファイル名を変えれば別名でコピーできる。
                    'コピー先に同じファイル名が存在しているときは、
                    'OverwriteにTrueを指定すると上書きコピーされる。
                    f.CopyTo(tmpltxt & "/描画データ/" & f.Name, True)
                Next
                '描画データのパスを基準パスに置き換え
                For td = 0 To MdlMain.MaxPage
                    For Fncnt = 0 To 2
                        If MdlMain.DrawPath(Fncnt, td) <> "" Then
                            MdlMain.DrawPath(Fncnt, td) = tmpltxt & "/描画データ/" & System.IO.Path.GetFileName(MdlMain.DrawPath(Fncnt, td))
                        End If
                        'トリミング画像更新
                        If MdlMain.PhotoCutSave(Fncnt, td) <> "" Then
                            MdlMain.FilePath(Fncnt, td) = MdlMain.PhotoCutSave(Fncnt, td)
                            MdlMain.PhotoCutSave(Fncnt, td) = tmpltxt & "/描画データ" & "/CutImageP" & td & "-" & (Fncnt + 1) & ".jpg"
                        End If
                        If MdlMain.MameCutSave(Fncnt, td) <> "" Then
                            MdlMain.MamePath(Fncnt, td) = MdlMain.MameCutSave(Fncnt, td)
                            MdlMain.MameCutSave(Fncnt, td) = tmpltxt & "/描画データ" & "/CutImageM" & td & "-" & (Fncnt + 1) & ".jpg"
                        End If
                    Next Fncnt
                Next
            End If
        End If

        ' FileWrite relativises every path against MdlMain.PathName, not tmpPathName, so the
        ' stored relative paths match the written file's folder only when PathName points there.
        FileWrite(tmpPathName, "ファイルチェック：wpf5")
        ' The file holds the original photo in the photo list and the cut image in the cut list.
        ' The swap above is undone, so a trimmed slot shows its cut image again.
        For td = 0 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                If MdlMain.PhotoCutSave(Fncnt, td) <> "" Then
                    tmpltxt = MdlMain.FilePath(Fncnt, td)
                    MdlMain.FilePath(Fncnt, td) = MdlMain.PhotoCutSave(Fncnt, td)
                    MdlMain.PhotoCutSave(Fncnt, td) = tmpltxt
                End If
                If MdlMain.MameCutSave(Fncnt, td) <> "" Then
                    tmpltxt = MdlMain.MamePath(Fncnt, td)
                    MdlMain.MamePath(Fncnt, td) = MdlMain.MameCutSave(Fncnt, td)
                    MdlMain.MameCutSave(Fncnt, td) = tmpltxt
                End If
            Next Fncnt
        Next
    End Sub

    '写真帳ファイル書込（FileSave と FileSaveB が共用、FileCheck は1行目の形式）
    Private Sub FileWrite(ByVal tmpPathName As String, ByVal FileCheck As String)
        Dim GosubNo As Short
        Dim objFnum As Short
        Dim relativeUri As Uri 'この写真帳ファイルが存在する場所を基準としてそこからの相対パスを記録するために使用、尚元の写真データが削除されていてもよいように
        Dim Fncnt, TxtLineIdx As Short

        '写真帳ファイルオープン
        objFnum = FreeFile()    '書込用にオープン
        ' Output mode truncates an existing file, so a save fully replaces the previous contents.
        FileOpen(objFnum, tmpPathName, OpenMode.Output)
        '書込データ
        PrintLine(objFnum, FileCheck)    'あたり1行目、これがないとおなじようなProFでも写真帳と間違える。また5しか作成できない。
        '2
        PrintLine(objFnum, MaxPage)
        '3
        PrintLine(objFnum, TxtNoYear.Text)
        '4
        PrintLine(objFnum, TxtKou.Text)
        '5
        PrintLine(objFnum, TxtTitle.Text)
        '6
        PrintLine(objFnum, TxtPlace.Text)
        '7
        PrintLine(objFnum, TxtAddress.Text)
        '8
        PrintLine(objFnum, TxtCoName.Text)
        '9
        PrintLine(objFnum, TxtYear1.Text)
        '10
        PrintLine(objFnum, TxtYear2.Text)
        '11
        PrintLine(objFnum, TxtMonth1.Text)
        '12
        PrintLine(objFnum, TxtMonth2.Text)
        '13
        PrintLine(objFnum, TxtDate1.Text)
        '14
        PrintLine(objFnum, TxtDate2.Text)
        '15
        PrintLine(objFnum, MdlMain.PathName)
        '16
        PrintLine(objFnum, TxtCom.Text)
        '17 コメント終了サイン
        PrintLine(objFnum, "コメント終了サイン")
        ' New Uri requires PathName to be an absolute path, or it throws before any slot data is
        ' written. Every relative path below is computed from this base.
        relativeUri = New Uri(MdlMain.PathName)
        '写真データ書込   写真ファイルパスを相対化
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                If MdlMain.FilePath(Fncnt, GosubNo) <> "" Then
                    ' An absolute slot path stays as it is and a relative one resolves against
                    ' PathName's folder. With PathName C:/a/b.wpf, the path C:/a/img/x.jpg is
                    ' written as img/x.jpg.
                    Dim absoluteUri2 = New Uri(relativeUri, MdlMain.FilePath(Fncnt, GosubNo))
                    PrintLine(objFnum, relativeUri.MakeRelativeUri(absoluteUri2).ToString)
                Else
                    ' An empty slot still takes one line, so each section has exactly 3 × MaxPage
                    ' lines and later sections keep their positions; the layout carries no section
                    ' names.
                    PrintLine(objFnum, "")
                End If
            Next
        Next
        '写真データ以降
        '<写真データ部分書込み>
        'コメント　以降書き込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.TextData(Fncnt, GosubNo))
                ' Text values are each followed by this marker line, so a value that spans several
                ' lines still ends at a known point.
                PrintLine(objFnum, "コメント終了サイン")
            Next
        Next
        'テンプレコメント　写真帳ファイル追加
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                For TxtLineIdx = 0 To 7
                    ' Eight template lines per slot, each with a marker, make 48 lines per page;
                    ' MaxPage=2 gives 96.
                    PrintLine(objFnum, MdlMain.TextTmp(TxtLineIdx, Fncnt, GosubNo))
                    PrintLine(objFnum, "コメント終了サイン")
                Next
            Next
        Next
        'タイトル　以降書き込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.PhotoTitle(Fncnt, GosubNo))
                PrintLine(objFnum, "コメント終了サイン")
            Next
        Next
        'ページの向き
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.PhotoTurn(Fncnt, GosubNo))
            Next
        Next
        'インデックスサイズ書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.FileSize(Fncnt, GosubNo))
            Next
        Next
        'ページの向き変換時の向き　部分書き込み
        'ページの向き
        For GosubNo = 1 To MdlMain.MaxPage
            ' One layout value per page rather than per slot, so this section is only MaxPage
            ' lines long.
            PrintLine(objFnum, MdlMain.PageLayout(GosubNo))
        Next
        '新しい設定方式
        PrintLine(objFnum, txtTitle2.Text)
        ' Twelve text box values and then two radio button states follow the per-page blocks as
        ' single fixed lines.
        PrintLine(objFnum, txtKouNo.Text)
        PrintLine(objFnum, txtNendo.Text)
        PrintLine(objFnum, txtKouName.Text)
        PrintLine(objFnum, txtKouKasyo.Text)
        PrintLine(objFnum, txtKouAdd.Text)
        PrintLine(objFnum, txtKouki.Text)
        PrintLine(objFnum, txtChaku.Text)
        PrintLine(objFnum, txtShun.Text)
        PrintLine(objFnum, txtSekou.Text)
        PrintLine(objFnum, txtNengo.Text)
        PrintLine(objFnum, txtStartPage.Text)
        PrintLine(objFnum, RdbPrintNo.Checked)
        PrintLine(objFnum, RdbPrintYes.Checked)

        '写真帳行当り文字数 部分書き込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.TextLine(Fncnt, GosubNo))
            Next
        Next

        '真図データ
        '真図データパス書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                ' Sketch paths are relativised the same way as photo paths, and an empty slot
                ' again takes a blank line.
                If MdlMain.MamePath(Fncnt, GosubNo) <> "" Then
                    Dim absoluteUri2 = New Uri(relativeUri, MdlMain.MamePath(Fncnt, GosubNo))
                    PrintLine(objFnum, relativeUri.MakeRelativeUri(absoluteUri2).ToString)
                Else
                    PrintLine(objFnum, "")
                End If
            Next
        Next

        'ページの向き
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.MameTurn(Fncnt, GosubNo))
            Next
        Next

        '真図データインデックスサイズ書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.MameSize(Fncnt, GosubNo))
            Next
        Next

        '真図ID書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.Mamezu(Fncnt, GosubNo))
            Next
        Next

        '描画データ　パス書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                ' When called from FileSave these already point into the 描画データ folder, so they are
                ' usually written as 描画データ/name.
                If MdlMain.DrawPath(Fncnt, GosubNo) <> "" Then
                    'パスの相対化
                    Dim absoluteUri2 = New Uri(relativeUri, MdlMain.DrawPath(Fncnt, GosubNo))
                    PrintLine(objFnum, relativeUri.MakeRelativeUri(absoluteUri2).ToString)
                Else
                    PrintLine(objFnum, "")
                End If
            Next
        Next
        '描画データインデックスサイズ　描画データ書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.DrawSize(Fncnt, GosubNo))
            Next
        Next

        '描画デ挿入数　描画データ書込み
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                PrintLine(objFnum, MdlMain.PT_Change(Fncnt, GosubNo))
            Next
        Next
        'トリミングは写真と真図の両方

        'トリミングパス 真図パス
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2

                ' After FileSave's swap this holds the cut-image name while FilePath holds the
                ' original, matching the order described above FileSaveB.
                If MdlMain.PhotoCutSave(Fncnt, GosubNo) <> "" Then
                    'パスの相対化
                    Dim absoluteUri2 = New Uri(relativeUri, MdlMain.PhotoCutSave(Fncnt, GosubNo))
                    PrintLine(objFnum, relativeUri.MakeRelativeUri(absoluteUri2).ToString)
                Else
                    PrintLine(objFnum, "")
                End If
            Next
        Next
        For GosubNo = 1 To MdlMain.MaxPage
            For Fncnt = 0 To 2
                If MdlMain.MameCutSave(Fncnt, GosubNo) <> "" Then
                    'パスの相対化
                    Dim absoluteUri2 = New Uri(relativeUri, MdlMain.MameCutSave(Fncnt, GosubNo))
                    PrintLine(objFnum, relativeUri.MakeRelativeUri(absoluteUri2).ToString)
                Else
                    PrintLine(objFnum, "")
                End If
            Next
        Next
        FileClose(objFnum)
        ' Cleared only after the file is closed, so it is still set if writing throws part-way.
        ChangeTag = ""
        ' The window title uses PathName, not the written file name; for FileSaveB that is the
        ' .wpb path.
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName)
    End Sub

    '画像込み写真帳ファイル（.wpb）保存処理
    ' The archive holds b_file.wpf at its root, in FileSave's layout with the tag wpf5b, the .wpb
    ' path on line 15 and every path as a bare entry name. The files are stored under the
    ' prefixes that the loader copies from: image (photos and sketches), drawP (drawings) and
    ' CutIma (cut images).
    Private Sub FileSaveB(ByVal tmpPathName As String)
        ' Shallow copies of the five path arrays, so the Finally block can undo the renaming below
        ' even if FileWrite fails.
        Dim Keep() As Object = {FilePath.Clone(), MamePath.Clone(), DrawPath.Clone(), PhotoCutSave.Clone(), MameCutSave.Clone()}
        ' Maps each archive entry name to the source file it is zipped from.
        Dim Entries As New Dictionary(Of String, String)
        ' Returns "" for an empty slot and records nothing. Otherwise the name takes the source's
        ' extension, so C:/p/x.JPG with CutImageP3-2 gives CutImageP3-2.JPG. A repeated name
        ' replaces its earlier source.
        Dim EntryName = Function(Src As String, Name As String) As String
                            If Src = "" Then Return ""
                            Name = Name & Path.GetExtension(Src)
                            Entries(Name) = Src
                            Return Name
                        End Function
        ' GetTempFileName creates an empty file, which FileWrite then overwrites.
        Dim WpfTmp As String = Path.GetTempFileName()
        Dim n, i As Short
        Dim No, Cut As String
        Try
            For n = 1 To MaxPage
                For i = 0 To 2
                    ' Page and one-based slot, for example n=3, i=1 gives 3-2; this keeps every
                    ' entry name unique per slot.
                    No = n & "-" & (i + 1)
                    ' A trimmed slot shows the cut image (FilePath) and keeps the original in
                    ' PhotoCutSave; the file lists the original first, as FileSave does.
                    If PhotoCutSave(i, n) <> "" Then
                        Cut = PhotoCutSave(i, n)
                        ' The cut image currently shown becomes entry CutImageP3-2 in the cut
                        ' list, and the original moves into FilePath so it becomes imageP3-2
                        ' below.
                        PhotoCutSave(i, n) = EntryName(FilePath(i, n), "CutImageP" & No)
                        FilePath(i, n) = Cut
                    End If
                    FilePath(i, n) = EntryName(FilePath(i, n), "imageP" & No)
                    If MameCutSave(i, n) <> "" Then
                        Cut = MameCutSave(i, n)
                        MameCutSave(i, n) = EntryName(MamePath(i, n), "CutImageM" & No)
                        MamePath(i, n) = Cut
                    End If
                    MamePath(i, n) = EntryName(MamePath(i, n), "imageM" & No)
                    ' Drawings get the drawP prefix and no cut handling.
                    DrawPath(i, n) = EntryName(DrawPath(i, n), "drawP" & No)
                Next
            Next
            ' Bare names stay bare when made relative to PathName, which is the .wpb here.
            FileWrite(WpfTmp, "ファイルチェック：wpf5b")
        Finally
            ' Keep holds Object values; Option Strict Off allows these late-bound assignments back
            ' into the typed arrays.
            FilePath = Keep(0)
            MamePath = Keep(1)
            DrawPath = Keep(2)
            PhotoCutSave = Keep(3)
            MameCutSave = Keep(4)
        End Try
        ' FileMode.Create overwrites an existing .wpb. Disposing the archive also closes the
        ' stream and finishes the zip.
        Using Zip As New System.IO.Compression.ZipArchive(New FileStream(tmpPathName, FileMode.Create), System.IO.Compression.ZipArchiveMode.Create)
            ' The album file goes in under a fixed name, independent of the .wpb name.
            System.IO.Compression.ZipFileExtensions.CreateEntryFromFile(Zip, WpfTmp, "b_file.wpf")
            For Each Entry As KeyValuePair(Of String, String) In Entries
                ' Each source is read from its original location, so a file missing there stops
                ' the archive at that entry.
                System.IO.Compression.ZipFileExtensions.CreateEntryFromFile(Zip, Entry.Value, Entry.Key)
            Next
        End Using
        ' The temporary album file is only removed after the archive has been written.
        File.Delete(WpfTmp)
    End Sub

End Class
