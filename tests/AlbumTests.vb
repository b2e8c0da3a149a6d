Imports System.Security.Cryptography

''' <summary>Albums saved as .wpf and .wpb through the File menu, and opened again.</summary>
Public Class AlbumTests

    Private ReadOnly Dir As String = Path.Combine(ConfigHome, "albums-" & Guid.NewGuid().ToString("N"))

    Private Shared Function Rtf(ByVal text As String) As String
        Using r As New RichTextBox With {.Text = text}
            Return r.Rtf
        End Using
    End Function

    Private Shared Function Plain(ByVal rtf As String) As String
        If String.IsNullOrEmpty(rtf) Then Return ""
        Using r As New RichTextBox With {.Rtf = rtf}
            Return r.Text
        End Using
    End Function

    Private Shared Function Content(ByVal file As String) As String
        If file = "" Then Return ""
        If Not IO.File.Exists(file) Then Return "missing " & file
        Using md5 As MD5 = MD5.Create()
            Return Convert.ToBase64String(md5.ComputeHash(IO.File.ReadAllBytes(file)))
        End Using
    End Function

    ''' <summary>What the user sees of the album: the images' contents, titles, captions,
    ''' sketches, layouts and cover.</summary>
    Private Shared Function Snapshot(ByVal main As FrmMain) As List(Of String)
        Dim s As New List(Of String) From {MaxPage.ToString(), main.TxtTitle.Text, main.TxtCoName.Text, main.txtKouName.Text}
        For n As Integer = 1 To MaxPage
            s.Add(PageLayout(n).ToString())
            For i As Integer = 0 To 2
                s.AddRange({Content(FilePath(i, n)), Content(PhotoCutSave(i, n)), Content(MamePath(i, n)), Mamezu(i, n).ToString(),
                            Plain(PhotoTitle(i, n)), Plain(TextData(i, n))})
            Next
        Next
        Return s
    End Function

    ''' <summary>Fills the new album of main: two pages, three photos (the third trimmed), titles,
    ''' captions, a sketch and a cover, set in the program's arrays and cover boxes as the photo,
    ''' text and trim jobs leave them; the page is then shown as the first-page button shows it.</summary>
    Private Function FillAlbum(ByVal main As FrmMain) As List(Of String)
        Dim shot As List(Of String) = Nothing
        Run(Sub()
                MaxPage = 2
                FilePath(0, 1) = MakePhoto(Path.Combine(Dir, "photos", "p1.jpg"), 400, 300, Color.Red)
                FilePath(1, 1) = MakePhoto(Path.Combine(Dir, "photos", "p2.jpg"), 300, 400, Color.Green)
                MamePath(0, 1) = MakePhoto(Path.Combine(Dir, "photos", "m1.jpg"), 200, 200, Color.Yellow)
                Mamezu(0, 1) = 1
                PhotoTitle(0, 1) = Rtf("足場組立状況")
                TextData(0, 1) = Rtf("北側より撮影" & vbLf & "2段目")
                PhotoTitle(1, 1) = Rtf("配筋検査")
                PhotoCutSave(0, 2) = MakePhoto(Path.Combine(Dir, "photos", "p3.jpg"), 400, 300, Color.Blue)
                FilePath(0, 2) = MakePhoto(Path.Combine(EnvPath, "DrawTemp", "CutImageP2-1.jpg"), 200, 150, Color.Navy)
                TextData(0, 2) = Rtf("完成")
                PageLayout(2) = 1
                main.TxtTitle.Text = "市道1号線舗装工事"
                main.TxtCoName.Text = "山田建設"
                main.txtKouName.Text = "舗装工"
                main.BtnToppage.PerformClick()
                shot = Snapshot(main)
            End Sub)
        Return shot
    End Function

    ''' <summary>Saves a filled album as name.wpf through File > Save, the format asked with
    ''' FrmSaveType; returns the path it was saved to (its own folder, for the trimmed photo).</summary>
    Private Function SaveWpf(ByVal main As FrmMain, ByVal name As String) As String
        Run(Sub()
                Answer(Of FrmSaveType)(Sub(f)
                                           f.RdbWpf.Checked = True
                                           f.BtnOK.PerformClick()
                                       End Sub)
                AnswerFileDialog(Path.Combine(Dir, name & ".wpf"))
                AnswerMsgBox(DialogResult.OK)
                main.Mnu_Save.PerformClick()
                Assert.Equal("galdatia - " & name, main.Text)
                Assert.Equal("", ChangeTag)
                ' The trimmed slot still shows its cut image after the save.
                Assert.Equal("CutImageP2-1.jpg", Path.GetFileName(FilePath(0, 2)))
                Assert.Equal(Path.Combine(Dir, "photos", "p3.jpg"), PhotoCutSave(0, 2))
                main.Close()
            End Sub)
        Return Path.Combine(Dir, name, name & ".wpf")
    End Function

    Private Sub Open(ByVal main As FrmMain, ByVal file As String)
        AnswerFileDialog(file)
        main.Mnu_Open.PerformClick()
    End Sub

    Private Shared Function Xdotool(ByVal args As String) As Boolean
        Using x As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            If x.WaitForExit(30000) Then Return x.ExitCode = 0
            x.Kill()
            Return False
        End Using
    End Function

    ''' <summary>Starts the program with album as its argument, as a double-clicked album starts
    ''' it, presses Return at the start dialog and waits for the window titled title.</summary>
    Private Shared Function StartShows(ByVal album As String, ByVal title As String) As Boolean
        Dim start As New ProcessStartInfo("mono", """" & New Uri(GetType(FrmMain).Assembly.CodeBase).LocalPath & """ " & album) With {.UseShellExecute = False}
        start.EnvironmentVariables("XDG_CONFIG_HOME") = ConfigHome
        Using app As Process = Process.Start(start)
            Try
                ' Without a window manager the key goes to the window under the pointer, where
                ' the start dialog shows; it is pressed until the dialog has closed.
                Xdotool("search --sync --onlyvisible --name ^galdatia$")
                For i As Integer = 1 To 30
                    If Xdotool("search --onlyvisible --name """ & "^" & title & "$""") Then Return True
                    If Xdotool("search --onlyvisible --name ^galdatia$") Then Xdotool("key Return")
                    Threading.Thread.Sleep(1000)
                Next
                Return False
            Finally
                app.Kill()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub WpfRoundTrip()
        Dim main As FrmMain = StartMain()
        Dim before As List(Of String) = FillAlbum(main)
        Dim album As String = SaveWpf(main, "album1")
        main = StartMain()
        Run(Sub()
                Open(main, album)
                Assert.Equal("galdatia - album1", main.Text)
                Assert.Equal("", ChangeTag)
                Assert.Equal(before, Snapshot(main))
                Assert.Equal("Page 1/ 2", main.LblPage.Text)
                Assert.NotNull(main.PctPhoto1.BackgroundImage)
                Assert.NotNull(main.PctMame1.Image)
                main.Close()
            End Sub)
        Assert.True(StartShows(album, "galdatia - album1"))
    End Sub

    <Fact>
    Public Sub WpbRoundTripAfterPhotosMoved()
        Dim main As FrmMain = StartMain()
        Dim before As List(Of String) = FillAlbum(main)
        Dim album As String = Path.Combine(Dir, "album2.wpb")
        Run(Sub()
                AnswerFileDialog(album)
                main.Mnu_BSave.PerformClick()
                Assert.Equal("galdatia - album2", main.Text)
                main.Close()
            End Sub)
        Directory.Move(Path.Combine(Dir, "photos"), Path.Combine(Dir, "photos-old"))
        main = StartMain()
        Run(Sub()
                Open(main, album)
                Assert.Equal("galdatia - album2", main.Text)
                Assert.Equal(album, PathNameB)
                Assert.Equal(before, Snapshot(main))
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingPhotoIsFoundInTheChosenFolder()
        Dim main As FrmMain = StartMain()
        FillAlbum(main)
        Dim album As String = SaveWpf(main, "album3")
        Dim moved As String = Path.Combine(Dir, "moved")
        Directory.Move(Path.Combine(Dir, "photos"), moved)
        main = StartMain()
        Run(Sub()
                Answer(Of PhotoOpenEr)(Sub(f)
                                           Assert.Equal(Path.Combine(Dir, "photos", "p1.jpg"), f.LblFileName.Text)
                                           AnswerFileDialog(Path.Combine(moved, "p1.jpg"))
                                           f.BtnFind.PerformClick()
                                       End Sub)
                Open(main, album)
                ' The other photo and the sketch are found in the folder of the chosen one.
                Assert.Equal(Path.Combine(moved, "p2.jpg"), FilePath(1, 1))
                Assert.Equal(Path.Combine(moved, "m1.jpg"), MamePath(0, 1))
                Assert.Equal("galdatia - album3  *", main.Text)
                AnswerMsgBox(DialogResult.No)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AlbumWithAnEmptyCommentOpens()
        Dim main As FrmMain = StartMain()
        Dim before As List(Of String) = FillAlbum(main)
        Dim album As String = SaveWpf(main, "album4")
        ' Without the comment's one line the end marker follows the header at once.
        Dim lines As List(Of String) = IO.File.ReadAllLines(album).ToList()
        lines.RemoveAt(15)
        Assert.Equal("コメント終了サイン", lines(15))
        IO.File.WriteAllLines(album, lines)
        main = StartMain()
        Run(Sub()
                Open(main, album)
                Assert.Equal("galdatia - album4", main.Text)
                Assert.Equal(before, Snapshot(main))
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub UnknownTagIsRefused()
        Dim main As FrmMain = StartMain()
        Dim file As String = Path.Combine(Dir, "old.wpf")
        Directory.CreateDirectory(Dir)
        IO.File.WriteAllText(file, "ファイルチェック：wpf3" & vbLf & "1" & vbLf)
        Run(Sub()
                Messages.Clear()
                AnswerMsgBox(DialogResult.OK)
                Open(main, file)
                Assert.Contains("ファイル形式が異なるため読み込みできません", Messages.Single())
                Assert.Equal("galdatia - （無題）", main.Text)
                main.Close()
            End Sub)
    End Sub

End Class
