' Builds the main form's three text panels at load time, restores the saved settings into its
' labels and edit boxes, and then opens the album named on the command line, if there is one.
' FrmMain_Load does this in a fixed order. It creates the rule lines, the rich-text rows and the
' frame labels, reads PathName from the command line and resets the page globals, then calls
' SetupLoad and copies the D_ values into the controls. Next it fills the font list and stores
' page 1's default RTF, shows the start dialog or the SS layout, and restores the window bounds.
' FileOpen_Path picks a loader from the extension: a .wpf goes straight to FileLoad, while a .wpb
' is first unzipped into EnvPath/Temp, with IsInsideFolder keeping every entry under that folder.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Title boxes for the three panels. FrmMain_Load creates them at tops 58, 270 and 482, which
    ''' are 212 pixels apart, the same pitch as the panels. Their clicks and those of the matching
    ''' TTxtBox frames go to RTxtPhotoTitle1_Click to RTxtPhotoTitle3_Click.
    ''' </summary>
    Dim RTxtPhotoTitle1 As RoundTripRichTextBox
    Dim RTxtPhotoTitle2 As RoundTripRichTextBox
    Dim RTxtPhotoTitle3 As RoundTripRichTextBox

#Region " Windows フォーム デザイナ で生成されたコード "

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-------------------
        ' フォームサイズ設定
        '-------------------
        SS = False
        ' The Screen label stays visible while the controls are built and is hidden below, before
        ' the start dialog opens.
        Screen.Width = 648
        Screen.Height = 632
        Screen.Visible = True
        '------
        DragList.Location = New Point(650, 170)
        ' Eight 1-pixel black labels act as ruled lines, 21 pixels apart. In panel 1 they run from
        ' 109 to 109+7*21 = 256, and panels 2 and 3 repeat this 212 pixels lower (321 and 533).
        For i As Integer = 0 To 7
            Line1(i) = New Label()
            Me.Controls.Add(Line1(i))
            Line1(i).Top = 109 + (21 * i)
            Line1(i).Left = 374
            Line1(i).Width = 259
            Line1(i).Height = 1
            Line1(i).BackColor = Color.Black
            ' A click on a ruled line goes to the same handler as the text rows and the frame of
            ' that panel, so a click anywhere in the panel behaves the same.
            AddHandler Line1(i).Click, AddressOf Text1_Click
        Next
        For i As Integer = 0 To 7
            Line2(i) = New Label()
            Me.Controls.Add(Line2(i))
            Line2(i).Top = 321 + (21 * i)
            Line2(i).Left = 374
            Line2(i).Width = 259
            Line2(i).Height = 1
            Line2(i).BackColor = Color.Black
            AddHandler Line2(i).Click, AddressOf Text2_Click
        Next
        For i As Integer = 0 To 7
            Line3(i) = New Label()
            Me.Controls.Add(Line3(i))
            Line3(i).Top = 533 + (21 * i)
            Line3(i).Left = 374
            Line3(i).Width = 259
            Line3(i).Height = 1
            Line3(i).BackColor = Color.Black
            AddHandler Line3(i).Click, AddressOf Text3_Click
        Next
        For i As Integer = 0 To 7
            Me.RTxtLabel1(i) = New RoundTripRichTextBox()
            Me.Controls.Add(Me.RTxtLabel1(i))
            ' Each row sits just above its rule line: row 0 has top 92-2 = 90 and height 19, so
            ' its bottom edge is at 109, where Line1(0) is drawn.
            Me.RTxtLabel1(i).Top = 92 + (21 * i) - 2
            Me.RTxtLabel1(i).Left = 372
            Me.RTxtLabel1(i).Width = 263
            Me.RTxtLabel1(i).Height = 19
            Me.RTxtLabel1(i).BorderStyle = BorderStyle.None
            Me.RTxtLabel1(i).ForeColor = Color.Black
            Me.RTxtLabel1(i).Enabled = False
            Me.RTxtLabel1(i).ScrollBars = RichTextBoxScrollBars.None
            Me.RTxtLabel1(i).Multiline = False
            Me.RTxtLabel1(i).AutoSize = True

            AddHandler Me.RTxtLabel1(i).Click, AddressOf Text1_Click
            'L2
            Me.RTxtLabel2(i) = New RoundTripRichTextBox()
            Me.Controls.Add(Me.RTxtLabel2(i))
            ' Panel 2 keeps the same fit: row 0 has top 304-2 = 302, plus height 19 gives 321, the
            ' top of Line2(0).
            Me.RTxtLabel2(i).Top = 304 + (21 * i) - 2
            Me.RTxtLabel2(i).Left = 372
            Me.RTxtLabel2(i).Width = 263
            Me.RTxtLabel2(i).Height = 19
            Me.RTxtLabel2(i).BorderStyle = BorderStyle.None
            Me.RTxtLabel2(i).Enabled = False
            Me.RTxtLabel2(i).ScrollBars = RichTextBoxScrollBars.None
            Me.RTxtLabel2(i).Multiline = False
            Me.RTxtLabel2(i).AutoSize = True

            AddHandler Me.RTxtLabel2(i).Click, AddressOf Text2_Click
            'L3
            Me.RTxtLabel3(i) = New RoundTripRichTextBox()
            Me.Controls.Add(Me.RTxtLabel3(i))
            ' Panel 3 also fits: row 0 has top 516-2 = 514, plus height 19 gives 533, the top of
            ' Line3(0).
            Me.RTxtLabel3(i).Top = 516 + (21 * i) - 2
            Me.RTxtLabel3(i).Left = 372
            Me.RTxtLabel3(i).Width = 263
            Me.RTxtLabel3(i).Height = 19
            Me.RTxtLabel3(i).BorderStyle = BorderStyle.None
            Me.RTxtLabel3(i).Enabled = False
            Me.RTxtLabel3(i).ScrollBars = RichTextBoxScrollBars.None
            Me.RTxtLabel3(i).Multiline = False
            Me.RTxtLabel3(i).AutoSize = True

            AddHandler Me.RTxtLabel3(i).Click, AddressOf Text3_Click
        Next
        '
        Me.RTxtPhotoTitle1 = New RoundTripRichTextBox()
        Me.Controls.Add(Me.RTxtPhotoTitle1)
        Me.RTxtPhotoTitle1.Top = 58
        Me.RTxtPhotoTitle1.Left = 372
        Me.RTxtPhotoTitle1.Width = 263
        Me.RTxtPhotoTitle1.Height = 22
        Me.RTxtPhotoTitle1.BorderStyle = BorderStyle.None
        Me.RTxtPhotoTitle1.Enabled = False
        Me.RTxtPhotoTitle1.ScrollBars = RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle1.Multiline = False
        Me.RTxtPhotoTitle1.AutoSize = True
        AddHandler Me.RTxtPhotoTitle1.Click, AddressOf RTxtPhotoTitle1_Click

        Me.RTxtPhotoTitle2 = New RoundTripRichTextBox()
        Me.Controls.Add(Me.RTxtPhotoTitle2)
        Me.RTxtPhotoTitle2.Top = 270
        Me.RTxtPhotoTitle2.Left = 372
        Me.RTxtPhotoTitle2.Width = 263
        Me.RTxtPhotoTitle2.Height = 22
        Me.RTxtPhotoTitle2.BorderStyle = BorderStyle.None
        Me.RTxtPhotoTitle2.Enabled = False

        Me.RTxtPhotoTitle2.ScrollBars = RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle2.Multiline = False
        Me.RTxtPhotoTitle2.AutoSize = True
        AddHandler Me.RTxtPhotoTitle2.Click, AddressOf RTxtPhotoTitle2_Click

        Me.RTxtPhotoTitle3 = New RoundTripRichTextBox()
        Me.Controls.Add(Me.RTxtPhotoTitle3)
        Me.RTxtPhotoTitle3.Top = 482
        Me.RTxtPhotoTitle3.Left = 372
        Me.RTxtPhotoTitle3.Width = 263
        Me.RTxtPhotoTitle3.Height = 22
        Me.RTxtPhotoTitle3.BorderStyle = BorderStyle.None
        Me.RTxtPhotoTitle3.Enabled = False

        Me.RTxtPhotoTitle3.ScrollBars = RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle3.Multiline = False
        Me.RTxtPhotoTitle3.AutoSize = True
        AddHandler Me.RTxtPhotoTitle3.Click, AddressOf RTxtPhotoTitle3_Click

        ' Frame labels for each panel. TxtBox k starts at 83+212k with height 176, and TTxtBox k
        ' starts at 52+212k with height 29. For k = 0 the title frame covers 52 to 81 and the body
        ' frame covers 83 to 259. Controls.Add puts each new control lower in z-order, so these
        ' frames, added last, lie behind the rows and lines created earlier.
        For itmp As Integer = 0 To 2
            TxtBox(itmp) = New Label()
            Me.Controls.Add(TxtBox(itmp))
            TxtBox(itmp).Top = 83 + (212 * itmp)
            TxtBox(itmp).Left = 371
            TxtBox(itmp).Width = 265
            TxtBox(itmp).Height = 176
            TxtBox(itmp).BorderStyle = BorderStyle.Fixed3D

            TTxtBox(itmp) = New Label()
            Me.Controls.Add(TTxtBox(itmp))
            TTxtBox(itmp).Top = 52 + 212 * itmp
            TTxtBox(itmp).Left = 371
            TTxtBox(itmp).Width = 265
            TTxtBox(itmp).Height = 29
            TTxtBox(itmp).BorderStyle = BorderStyle.Fixed3D

        Next

        AddHandler TxtBox(0).Click, AddressOf Text1_Click
        AddHandler TxtBox(1).Click, AddressOf Text2_Click
        AddHandler TxtBox(2).Click, AddressOf Text3_Click

        AddHandler TTxtBox(0).Click, AddressOf RTxtPhotoTitle1_Click
        AddHandler TTxtBox(1).Click, AddressOf RTxtPhotoTitle2_Click
        AddHandler TTxtBox(2).Click, AddressOf RTxtPhotoTitle3_Click

        ' These calls set the final z-order of the R boxes above the controls built in this
        ' method. Each BringToFront puts its box on top, so RTxtBoxR3, called last, ends up
        ' topmost.
        Me.RTxtBoxR1.SendToBack()
        Me.RTxtPhotoTitleR1.BringToFront()
        Me.RTxtPhotoTitleR2.BringToFront()
        Me.RTxtPhotoTitleR3.BringToFront()
        Me.RTxtBoxR1.BringToFront()
        Me.RTxtBoxR2.BringToFront()
        Me.RTxtBoxR3.BringToFront()

        '----------------------------------------
        ' コマンドライン（ファイル選択）からの
        'ファイル名を取得
        '-----------------------------------------
        PathName = Command()
        If Microsoft.VisualBasic.Left(PathName, 1) = """" Then
            PathName = Microsoft.VisualBasic.Left(PathName, Len(PathName) - 1)
            PathName = Microsoft.VisualBasic.Right(PathName, Len(PathName) - 1)
        End If


        '----------------------------------
        'グローバル変数の初期化
        '-----------------------------------
        Page = 1  '選択ページ
        MaxPage = 1  '最終ページ
        PageLayout(Page) = 0  '選択ページのレイアウト
        NowLayout = 1  '選択されているレイアウト（1～9）

        '--------------------
        '  帳票描写領域にDropイベントを設定
        '--------------------

        PctPhoto1.AllowDrop = True
        PctPhoto2.AllowDrop = True
        PctPhoto3.AllowDrop = True
        PctMame1.AllowDrop = True
        PctMame2.AllowDrop = True
        PctMame3.AllowDrop = True


        ' After these lines the name labels and small pictures belong to their photo box. Their
        ' positions are then measured from that box, and they are drawn and clipped inside it.
        lblPhotoName1.Parent = PctPhoto1
        lblPhotoName2.Parent = PctPhoto2
        lblPhotoName3.Parent = PctPhoto3
        PctMame1.Parent = PctPhoto1
        PctMame2.Parent = PctPhoto2
        PctMame3.Parent = PctPhoto3

        '----------------------
        ' 登録情報の読み込み
        '----------------------
        SetupLoad()
        If Len(D_CoverF) < 3 Then
            D_CoverF = "ＭＳ ゴシック"
        End If
        If Len(D_CoverText) < 3 Then
            D_CoverText = "ＭＳ 明朝"
        End If

        If Len(D_TitleF) < 3 Then
            D_TitleF = "ＭＳ ゴシック"
        End If
        If Len(D_TextF) < 3 Then
            D_TextF = "ＭＳ 明朝"
        End If

        ' Each saved value goes to both the display label and the edit box that shows it, so the
        ' two start out the same.
        Me.TxtCoName.Text = D_CoName

        Me.TxtFilePath.Text = D_Path

        Me.L_KouNo.Text = D_KouNo
        Me.L_Nendo.Text = D_Nendo
        Me.L_Chaku.Text = D_Chaku
        Me.L_KouAdd.Text = D_KouAdd
        Me.L_KouKasyo.Text = D_KouKasyo
        Me.L_Kouki.Text = D_Kouki
        Me.L_KouName.Text = D_KouName
        Me.L_Nengo1.Text = D_Nengo
        Me.L_Nengo2.Text = D_Nengo
        Me.L_Nengo3.Text = D_Nengo
        Me.L_Sekou.Text = D_Sekou
        Me.L_Shun.Text = D_Shun

        ''----------------
        ''基礎設定テキスト
        ''----------------
        Me.lblD_Title.Text = D_Title

        Me.txtTitle2.Text = D_Title
        Me.lblD_KouNo.Text = D_KouNo

        Me.txtKouNo.Text = D_KouNo
        Me.txtNendo.Text = D_Nendo

        Me.lblD_KouName.Text = D_KouName
        Me.txtKouName.Text = D_KouName
        Me.lblD_KouKasyo.Text = D_KouKasyo
        Me.txtKouKasyo.Text = D_KouKasyo
        Me.lblD_KouAdd.Text = D_KouAdd
        Me.txtKouAdd.Text = D_KouAdd
        Me.lblD_Kouki.Text = D_Kouki


        Me.txtKouki.Text = D_Kouki

        Me.lblD_Chaku.Text = D_Chaku
        Me.txtChaku.Text = D_Chaku
        Me.lblD_Shun.Text = D_Shun
        Me.txtShun.Text = D_Shun
        Me.lblD_Sekou.Text = D_Sekou
        Me.txtSekou.Text = D_Sekou

        Me.txtNengo.Text = D_Nengo
        Me.txtStartPage.Text = D_CountStart

        ' Only one of the two radio buttons is checked, depending on whether page numbers are
        ' printed.
        If D_PagePrint = False Then
            RdbPrintNo.Checked = True
        Else
            RdbPrintYes.Checked = True

        End If


        '--------------------
        ' テキストLine配列の初期化（はじめて初期化）
        '--------------------
        For i As Integer = 0 To ConstMaxP
            For j As Short = 0 To 2
                TextLine(j, i) = 8
                For k As Short = 0 To 8
                    TextTmpF(k, j, i) = 12 'フォントサイズ
                Next
            Next
        Next

        '-----------------------------
        ' フォント情報を取得する
        '-----------------------------
        Dim thisfont As New System.Drawing.Text.InstalledFontCollection()
        Dim FontFamilys() As System.Drawing.FontFamily

        '目的のフォントが存在するときはTrueが返されるので、cmbFontへ格納
        Dim ffam As System.Drawing.FontFamily

        FontFamilys = thisfont.Families
        For Each ffam In FontFamilys
            If ffam.IsStyleAvailable(FontStyle.Regular) = True Then

                cmbFont.Items.Add(ffam.Name)
            End If
        Next

        '-------------------------
        ' チビテキの既定フォントを設定
        '-------------------------
        Me.RTxtPhotoTitleR1.Font = New Font(D_TitleF, 12)
        Me.RTxtPhotoTitleR2.Font = New Font(D_TitleF, 12)
        Me.RTxtPhotoTitleR3.Font = New Font(D_TitleF, 12)
        '-------------------------
        ' 本テキストの既定フォントを設定
        '-------------------------
        Me.RTxtBoxR1.Font = New Font(D_TextF, 12)
        Me.RTxtBoxR2.Font = New Font(D_TextF, 12)
        Me.RTxtBoxR3.Font = New Font(D_TextF, 12)
        '既定フォントの選択肢を選択
        For i As Short = 0 To cmbFont.Items.Count - 1
            If cmbFont.Items(i) = Me.RTxtBoxR1.Font.Name Then
                cmbFont.SelectedIndex = i
            End If
        Next

        cmbSize.SelectedIndex = 4
        cmbStyle.SelectedIndex = 0


        'ページID '1'
        '本テキスト１,２,３,撮影時期,位置
        For j As Short = 0 To 2
            TextData(j, 1) = Me.RTxtBoxR1.Rtf
            PhotoTitle(j, 1) = Me.RTxtPhotoTitleR1.Rtf
        Next

        Screen.Visible = False
        ' When D_FileName is False, the photo file name labels are hidden.
        If D_FileName = False Then
            lblPhotoName1.Visible = False
            lblPhotoName2.Visible = False
            lblPhotoName3.Visible = False
        End If
        '------------------------------------
        ' SSスタートでない場合起動時フォームを表示
        '------------------------------------
        If (SS = False) Then
            Dim AboutDialog As FrmAboutStart
            AboutDialog = New FrmAboutStart()
            AboutDialog.ShowDialog()
            RegCon() '登録コントロール
        Else
            L_Sekou.Visible = False
            TxtCoName.Visible = False
            TxtCoName.Text = "サンプル建材 合同会社"
            Mnu_Help.Visible = False
            Mnu_Regist.Visible = False
            ToolStripSeparator10.Visible = False
            ToolStripSeparator11.Visible = False

        End If
        '----------
        '再表示位置のセット
        '---------

        Me.Refresh()
        Me.Location = New Point(W_Locate.X, W_Locate.Y)
        Me.AutoScroll = True
        Me.Width = W_SizeW
        Me.Height = W_SizeH
        If W_Max = True Then
            Me.WindowState = FormWindowState.Maximized
            Me.Width = 1024
            Me.Height = 744
        End If

        MenuTanReload()

        ' With no path the form starts untitled. "（無題）" has no extension, so the caption reads as
        ' the assembly name, " - " and that text, and ChangeTag is cleared.
        If (PathName <> "") Then
            FileOpen_Path()

        Else
            PathName = "（無題）"
            ChangeTag = ""
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & _
                " - " & System.IO.Path.GetFileNameWithoutExtension(PathName)
        End If

    End Sub


    ''' <summary>
    ''' Opens the album named by PathName, for the command line (FrmMain_Load) and for File > Open
    ''' (FileOpen_Sub): a .wpf is loaded, a .wpb is first unpacked into EnvPath/Temp.
    ''' </summary>
    Private Sub FileOpen_Path()
        ' ZipBufferBytes is SByte because the java.io and java.util.zip streams read into signed
        ' byte arrays.
        Dim ZipBufferBytes() As SByte
        Dim ZipBytesRead As Integer
        Dim EntryPath As String
        Dim OutPath As String
        Dim OutFolder As String
        Dim OutFileName As String
        Dim fis As java.io.FileInputStream = Nothing
        Dim fos As java.io.FileOutputStream = Nothing
        If (Path.GetExtension(PathName) = ".wpf") Then '読み込み時拡張子が.wpfであれば
            FileLoad()
        Else
            If (Path.GetExtension(PathName) = ".wpb") Then '読み込み時拡張子が.wpbであれば
                Try
                    lblStatus.Text = "ファイル展開中．．．"

                    fis = New java.io.FileInputStream(PathName)
                    Dim zis As New java.util.zip.ZipInputStream(fis)
                    OutPath = EnvPath & "/Temp"

                    ' getNextEntry returns Nothing after the last entry, which ends the loop.
                    While True
                        Dim ze As java.util.zip.ZipEntry = zis.getNextEntry()
                        If ze Is Nothing Then
                            Exit While
                        End If
                        ' Directory entries are not created here; each file entry creates its
                        ' own folder chain below instead.
                        If ze.isDirectory() Then
                        Else
                            ' The entry's folder part is joined under OutPath. For example,
                            ' "img/p1.jpg" becomes OutPath/img/p1.jpg, while a bare "b_file.wpf"
                            ' has an empty folder part and lands directly in OutPath.
                            OutFileName = System.IO.Path.GetFileName(ze.getName())
                            OutFolder = System.IO.Path.Combine(OutPath, System.IO.Path.GetDirectoryName(ze.getName()))
                            EntryPath = System.IO.Path.Combine(OutFolder, OutFileName)
                            ' An entry whose resolved path falls outside OutPath, such as
                            ' "../x.wpf", is skipped without being written.
                            If IsInsideFolder(OutPath, EntryPath) Then
                                System.IO.Directory.CreateDirectory(OutFolder)

                                fos = New java.io.FileOutputStream(EntryPath)
                                ' Copies the current entry in chunks of up to 8192 bytes. read
                                ' returns -1 at the end of an entry, and the loop exits on any
                                ' value of 0 or less.
                                ReDim ZipBufferBytes(8191)
                                Do While True
                                    ZipBytesRead = zis.read(ZipBufferBytes, 0, ZipBufferBytes.Length())
                                    If ZipBytesRead <= 0 Then
                                        Exit Do
                                    End If
                                    fos.write(ZipBufferBytes, 0, ZipBytesRead)
                                Loop
                                fos.close()
                            End If
                        End If
                    End While
                    zis.close()
                    fis.close()
                    ' PathNameB keeps the archive's path, and PathName is pointed at the
                    ' b_file.wpf extracted into Temp. FileLoad then reads that file, so the
                    ' archive needs to contain it at its root.
                    PathNameB = PathName
                    PathName = EnvPath & "/Temp/b_file.wpf"
                    lblStatus.Text = ""
                    FileLoad()
                Catch ex As Exception
                    ' A damaged archive or a failed write leaves its streams open until closed here.
                    If fos IsNot Nothing Then fos.close()
                    If fis IsNot Nothing Then fis.close()
                    MsgBox("ファイルが壊れているか互換性がない為、読み込みできません。" & vbCr & ex.Message, MsgBoxStyle.Exclamation, "ファイルロードエラー")
                    PathName = "（無題）"
                    ChangeTag = ""
                    Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & _
                        " - " & System.IO.Path.GetFileNameWithoutExtension(PathName)
                End Try
            Else
                ' Any extension other than .wpf or .wpb is refused, and the form is reset to the
                ' untitled caption.
                MsgBox("ファイル形式が異なるため読み込みできません", MsgBoxStyle.OkOnly, "読み込みエラー")
                PathName = "（無題）"
                ChangeTag = ""
                Me.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & _
                    " - " & System.IO.Path.GetFileNameWithoutExtension(PathName)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns True only when targetPath resolves to a path strictly under basePath. GetFullPath
    ''' resolves ".." segments and turns "/" into the platform separator. The base always gets
    ''' exactly one trailing separator, so with base C:\env\Temp a target in C:\env\Temp2\a does not
    ''' match. The comparison ignores case.
    ''' </summary>
    Private Function IsInsideFolder(ByVal basePath As String, ByVal targetPath As String) As Boolean
        Dim fullBase As String = System.IO.Path.GetFullPath(basePath).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        Dim fullTarget As String = System.IO.Path.GetFullPath(targetPath)
        Return fullTarget.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Controls declared on the form and configured or shown and hidden by FrmMain_Load. WithEvents
    ''' allows handlers in other parts of the class to attach to them with Handles clauses.
    ''' </summary>
    Friend WithEvents PctPhoto1 As System.Windows.Forms.PictureBox
    Friend WithEvents PctPhoto2 As System.Windows.Forms.PictureBox
    Friend WithEvents PctPhoto3 As System.Windows.Forms.PictureBox
    Friend WithEvents Mnu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_Regist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents L_KouNo As System.Windows.Forms.Label
    Friend WithEvents PctMame1 As System.Windows.Forms.PictureBox
    Friend WithEvents PctMame2 As System.Windows.Forms.PictureBox
    Friend WithEvents PctMame3 As System.Windows.Forms.PictureBox
    Friend WithEvents L_Kouki As System.Windows.Forms.Label
    Friend WithEvents L_KouAdd As System.Windows.Forms.Label
    Friend WithEvents L_KouKasyo As System.Windows.Forms.Label
    Friend WithEvents L_KouName As System.Windows.Forms.Label
    Friend WithEvents TxtCoName As System.Windows.Forms.TextBox
    Friend WithEvents L_Sekou As System.Windows.Forms.Label
    Friend WithEvents L_Nendo As System.Windows.Forms.Label
    Friend WithEvents L_Nengo1 As System.Windows.Forms.Label
    Friend WithEvents L_Nengo3 As System.Windows.Forms.Label
    Friend WithEvents L_Nengo2 As System.Windows.Forms.Label
    Friend WithEvents L_Shun As System.Windows.Forms.Label
    Friend WithEvents L_Chaku As System.Windows.Forms.Label
    Friend WithEvents TxtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblD_Title As System.Windows.Forms.Label
    Friend WithEvents txtNendo As System.Windows.Forms.TextBox
    Friend WithEvents txtKouNo As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNengo As System.Windows.Forms.TextBox
    Friend WithEvents txtSekou As System.Windows.Forms.TextBox
    Friend WithEvents txtShun As System.Windows.Forms.TextBox
    Friend WithEvents txtChaku As System.Windows.Forms.TextBox
    Friend WithEvents txtKouki As System.Windows.Forms.TextBox
    Friend WithEvents txtKouAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtKouKasyo As System.Windows.Forms.TextBox
    Friend WithEvents txtKouName As System.Windows.Forms.TextBox
    Friend WithEvents lblD_Sekou As System.Windows.Forms.Label
    Friend WithEvents lblD_Shun As System.Windows.Forms.Label
    Friend WithEvents lblD_Chaku As System.Windows.Forms.Label
    Friend WithEvents lblD_Kouki As System.Windows.Forms.Label
    Friend WithEvents lblD_KouAdd As System.Windows.Forms.Label
    Friend WithEvents lblD_KouKasyo As System.Windows.Forms.Label
    Friend WithEvents lblD_KouName As System.Windows.Forms.Label
    Friend WithEvents lblD_KouNo As System.Windows.Forms.Label
    Friend WithEvents txtStartPage As System.Windows.Forms.TextBox
    Friend WithEvents RdbPrintYes As System.Windows.Forms.RadioButton
    Friend WithEvents RdbPrintNo As System.Windows.Forms.RadioButton
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Screen As System.Windows.Forms.Label
    Friend WithEvents lblPhotoName1 As System.Windows.Forms.Label
    Friend WithEvents lblPhotoName3 As System.Windows.Forms.Label
    Friend WithEvents lblPhotoName2 As System.Windows.Forms.Label
End Class
