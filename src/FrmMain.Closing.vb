Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim FileAtr As Short
        Dim ZZ As Short
        Dim Tmp As String
        Dim TmpText As String

        TabCon.Focus()
        ' The prompt appears only when ChangeTag holds this exact text, which CoverText_Changed
        ' sets on any edit of a cover field.
        If ChangeTag = "変更" Then
            ' The answers are Yes, No or Cancel. No falls to Case Else and closes without saving.
            Select Case MsgBox(System.IO.Path.GetFileNameWithoutExtension(PathName) & " の内容は変更されています。" & vbCrLf & "変更を保存しますか？", _
                    MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    ' Cxl is cleared before saving so that only FileUpdate can set it during this
                    ' close.
                    Cxl = False
                    Me.Refresh()
                    Call FileUpdate()

                    ' A True Cxl after FileUpdate is taken as a cancelled save. The flag is reset
                    ' for the next attempt, and the close is cancelled so the user stays on the
                    ' form.
                    If Cxl = True Then Cxl = False : e.Cancel = True
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                Case Else
            End Select

        End If
        ' A cancelled close leaves the album open with its settings and working folders.
        If e.Cancel = True Then Exit Sub

        ' TmpText collects the lines of each multi-line comment block read below.
        TmpText = ""

        FileAtr = CShort(FreeFile())
        ' The existing file is read in full, and its values replace the D_ values held in memory.
        ' The window geometry and D_SText are the only values written below that come from the
        ' live form. A missing file, too few lines, or non-numeric text in a CShort or CBool line
        ' throws an exception here.
        FileOpen(FileAtr, EnvPath & "/setup.ini", OpenMode.Input)

        ' The first six lines are read and discarded because they are rewritten from the current
        ' window state.
        Tmp = LineInput(FileAtr) 'Ver.
        Tmp = LineInput(FileAtr) 'LocateX
        Tmp = LineInput(FileAtr) 'LocateY
        Tmp = LineInput(FileAtr) 'SizeW
        Tmp = LineInput(FileAtr) 'SizeH
        Tmp = LineInput(FileAtr) 'Max

        Tmp = LineInput(FileAtr)
        D_Path = Tmp

        Tmp = LineInput(FileAtr)
        D_CoName = Tmp

        Tmp = LineInput(FileAtr)
        D_SaveType = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        ' PrintLine writes Booleans as True or False, and CBool parses that text back.
        D_PagePrint = CBool(Tmp)

        Tmp = LineInput(FileAtr)
        D_Blank = CBool(Tmp)

        Tmp = LineInput(FileAtr)
        D_Yohaku = Tmp

        Tmp = LineInput(FileAtr)
        D_CountStart = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PrintSize = Tmp

        Tmp = LineInput(FileAtr)
        D_PrintSizeC = Tmp

        Tmp = LineInput(FileAtr)
        Ryomen = CBool(Tmp)

        Tmp = LineInput(FileAtr)
        D_PhotoStyle = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PhotoLine = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_TextStyle = Tmp

        Tmp = LineInput(FileAtr)
        D_TextLine = Tmp

        Tmp = LineInput(FileAtr)
        D_CoverP = Tmp

        Tmp = LineInput(FileAtr)
        D_HojoLine = CShort(Tmp)


        Tmp = LineInput(FileAtr)
        D_Title = Tmp

        Tmp = LineInput(FileAtr)
        D_KouNo = Tmp

        Tmp = LineInput(FileAtr)
        D_Nendo = Tmp

        Tmp = LineInput(FileAtr)
        D_Kou = Tmp

        Tmp = LineInput(FileAtr)
        D_Dai = Tmp

        Tmp = LineInput(FileAtr)
        D_Gou = Tmp

        Tmp = LineInput(FileAtr)
        D_KouName = Tmp

        Tmp = LineInput(FileAtr)
        D_KouKasyo = Tmp

        Tmp = LineInput(FileAtr)
        D_KouAdd = Tmp

        Tmp = LineInput(FileAtr)
        D_Kouki = Tmp

        Tmp = LineInput(FileAtr)
        D_Chaku = Tmp

        Tmp = LineInput(FileAtr)
        D_Shun = Tmp

        Tmp = LineInput(FileAtr)
        D_Sekou = Tmp

        Tmp = LineInput(FileAtr)
        D_Nengo = Tmp

        Tmp = LineInput(FileAtr)
        D_CoverF = Tmp

        Tmp = LineInput(FileAtr)
        D_CoverText = Tmp

        Tmp = LineInput(FileAtr)
        D_TitleF = Tmp

        Tmp = LineInput(FileAtr)
        D_TitleK = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_TextF = Tmp

        Tmp = LineInput(FileAtr)
        D_PDF_CoverF = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PDF_CoverText = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PDF_TitleF = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PDF_TitleK = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_PDF_TextF = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        PrintImgQ = CShort(Tmp)

        Tmp = LineInput(FileAtr)
        D_FileName = CBool(Tmp)

        ' A comment block runs until a line that equals the end marker. Each line gets vbCrLf
        ' appended, so the lines "a" and "b" followed by the marker give "a" vbCrLf "b" vbCrLf.
        Do
            '1頁
            Tmp = LineInput(FileAtr)
            If Tmp = "コメント終了サイン" Then
                Exit Do
            Else
                TmpText = TmpText & Tmp & vbCrLf
            End If

        Loop Until Tmp = "コメント終了サイン"

        ' Drops the final vbCrLf, so "a" vbCrLf "b" vbCrLf becomes "a" vbCrLf "b". An empty
        ' D_Text1 is saved as one blank line, read back as vbCrLf alone, and trimmed to an empty
        ' string.
        TmpText = Strings.Left(TmpText, Len(TmpText) - 2)
        D_Text1 = TmpText
        TmpText = ""

        ' The second block uses the same marker and comes directly after the first one.
        Do
            '2頁
            Tmp = LineInput(FileAtr)
            If Tmp = "コメント終了サイン" Then
                Exit Do
            Else
                TmpText = TmpText & Tmp & vbCrLf
            End If
        Loop Until Tmp = "コメント終了サイン"

        TmpText = Strings.Left(TmpText, Len(TmpText) - 2)
        D_Text2 = TmpText
        TmpText = ""


        ' The file is closed before it is reopened for output at the same path.
        FileClose(FileAtr)

        W_Locate.X = Me.Location.X
        W_Locate.Y = Me.Location.Y
        W_SizeW = CShort(Me.Width)
        W_SizeH = CShort(Me.Height)
        ' W_Max records whether the form is maximized, separately from its location and size.
        If Me.WindowState = FormWindowState.Maximized Then
            W_Max = True
        Else
            W_Max = False
        End If

        FileAtr = CShort(FreeFile())
        ' Output mode replaces the whole file, so the write order below must match the read order
        ' above line for line.
        FileOpen(FileAtr, EnvPath & "/setup.ini", OpenMode.Output)
        ' A fixed version string goes on the first line. The read above skips that line.
        PrintLine(FileAtr, "5.0.0")
        PrintLine(FileAtr, W_Locate.X)
        PrintLine(FileAtr, W_Locate.Y)
        PrintLine(FileAtr, W_SizeW)
        PrintLine(FileAtr, W_SizeH)
        PrintLine(FileAtr, W_Max)

        PrintLine(FileAtr, D_Path)
        PrintLine(FileAtr, D_CoName)
        PrintLine(FileAtr, D_SaveType)
        PrintLine(FileAtr, D_PagePrint)
        PrintLine(FileAtr, D_Blank)
        PrintLine(FileAtr, D_Yohaku)
        PrintLine(FileAtr, D_CountStart)
        PrintLine(FileAtr, D_PrintSize)
        PrintLine(FileAtr, D_PrintSizeC)
        PrintLine(FileAtr, Ryomen)
        PrintLine(FileAtr, D_PhotoStyle)
        PrintLine(FileAtr, D_PhotoLine)
        PrintLine(FileAtr, D_TextStyle)
        PrintLine(FileAtr, D_TextLine)
        PrintLine(FileAtr, D_CoverP)
        PrintLine(FileAtr, D_HojoLine)
        PrintLine(FileAtr, D_Title)
        PrintLine(FileAtr, D_KouNo)
        PrintLine(FileAtr, D_Nendo)
        PrintLine(FileAtr, D_Kou)
        PrintLine(FileAtr, D_Dai)
        PrintLine(FileAtr, D_Gou)
        PrintLine(FileAtr, D_KouName)
        PrintLine(FileAtr, D_KouKasyo)
        PrintLine(FileAtr, D_KouAdd)
        PrintLine(FileAtr, D_Kouki)
        PrintLine(FileAtr, D_Chaku)
        PrintLine(FileAtr, D_Shun)
        PrintLine(FileAtr, D_Sekou)
        PrintLine(FileAtr, D_Nengo)
        PrintLine(FileAtr, D_CoverF)
        PrintLine(FileAtr, D_CoverText)
        PrintLine(FileAtr, D_TitleF)
        PrintLine(FileAtr, D_TitleK)
        PrintLine(FileAtr, D_TextF)
        PrintLine(FileAtr, D_PDF_CoverF)
        PrintLine(FileAtr, D_PDF_CoverText)
        PrintLine(FileAtr, D_PDF_TitleF)
        PrintLine(FileAtr, D_PDF_TitleK)
        PrintLine(FileAtr, D_PDF_TextF)
        PrintLine(FileAtr, PrintImgQ)
        PrintLine(FileAtr, D_FileName)
        ' D_Text1 can contain line breaks, so it may span several lines. The marker line that
        ' follows is what lets the reader find where the block ends.
        PrintLine(FileAtr, D_Text1)
        PrintLine(FileAtr, "コメント終了サイン")
        PrintLine(FileAtr, D_Text2)
        PrintLine(FileAtr, "コメント終了サイン") 'コメント終わり

        ' The 24 entries D_SText(0) to D_SText(23) come after the second marker. The read above
        ' stops at that marker and never reaches these lines, so these values always come from
        ' memory.
        For ZZ = 0 To 23 '23まで
            PrintLine(FileAtr, D_SText(ZZ))
        Next ZZ

        FileClose(FileAtr)

        ' The working folders are removed recursively. Any exception is swallowed so that the form
        ' still closes when a folder cannot be deleted.
        If System.IO.Directory.Exists(EnvPath & "/Temp") Then
            Try
                System.IO.Directory.Delete(EnvPath & "/Temp", True)
            Catch Exc As Exception
            End Try
        End If

        If System.IO.Directory.Exists(EnvPath & "/DrawTemp") Then
            Try
                System.IO.Directory.Delete(EnvPath & "/DrawTemp", True)
            Catch Exc As Exception
            End Try
        End If

        If System.IO.Directory.Exists(EnvPath & "/ImgTemp") Then
            Try
                System.IO.Directory.Delete(EnvPath & "/ImgTemp", True)
            Catch Exc As Exception
            End Try
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Opens FrmSetup modally and disposes of it once it closes. The D_ values as they stand
    ''' afterwards are then pushed onto the main form.
    ''' </summary>
    Private Sub Setupdia()
        Dim dig_setup As FrmSetup

        dig_setup = New FrmSetup
        dig_setup.ShowDialog()
        dig_setup.Dispose()

        ' The two text boxes are filled only when they are empty, so anything the user already
        ' typed is kept, while the labels below are always overwritten. Setting TxtCoName here
        ' raises TextChanged, which marks the album as changed.
        If TxtCoName.Text = "" Then
            TxtCoName.Text = D_CoName
        End If

        If TxtFilePath.Text = "" Then
            TxtFilePath.Text = D_Path
        End If

        lblD_Title.Text = D_Title
        lblD_KouNo.Text = D_KouNo
        lblD_KouName.Text = D_KouName
        lblD_KouKasyo.Text = D_KouKasyo
        lblD_KouAdd.Text = D_KouAdd
        lblD_Kouki.Text = D_Kouki
        lblD_Chaku.Text = D_Chaku
        lblD_Shun.Text = D_Shun
        lblD_Sekou.Text = D_Sekou
        txtNengo.Text = D_Nengo

        '短縮PRINT一覧を再表示
        MenuTanReload()

        ' D_FileName controls whether the three photo name labels are shown.
        If D_FileName = False Then
            lblPhotoName1.Visible = False
            lblPhotoName2.Visible = False
            lblPhotoName3.Visible = False
        Else
            lblPhotoName1.Visible = True
            lblPhotoName2.Visible = True
            lblPhotoName3.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Shared by the twelve cover text boxes. Any edit sets the flag that the closing prompt
    ''' checks, and it changes the caption to the assembly name, a dash, the album file name without
    ''' its extension, and a trailing "  *". For example, PathName "Site.alb" gives
    ''' "&lt;assembly&gt; - Site  *".
    ''' </summary>
    Private Sub CoverText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoYear.TextChanged, TxtKou.TextChanged, TxtTitle.TextChanged, TxtPlace.TextChanged, TxtAddress.TextChanged, TxtYear1.TextChanged, TxtMonth1.TextChanged, TxtDate1.TextChanged, TxtYear2.TextChanged, TxtMonth2.TextChanged, TxtDate2.TextChanged, TxtCoName.TextChanged
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & System.IO.Path.GetFileNameWithoutExtension(PathName) & "  *"

    End Sub

    ''' <summary>
    ''' Chr(13) is Enter. Marking the key handled stops the box from processing that character, and
    ''' focus moves to the next field in the ring.
    ''' </summary>
    Private Sub TxtNoYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoYear.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtKou.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The ring continues from TxtKou to TxtTitle.
    ''' </summary>
    Private Sub TxtKou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKou.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtTitle.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The ring continues from TxtTitle to TxtPlace.
    ''' </summary>
    Private Sub Txttitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTitle.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtPlace.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The ring continues from TxtPlace to TxtAddress.
    ''' </summary>
    Private Sub TxtPlace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPlace.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtAddress.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The ring continues from TxtAddress to the first date group, starting with its year field.
    ''' </summary>
    Private Sub TxtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAddress.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtYear1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The first date group is filled in year, month, day order.
    ''' </summary>
    Private Sub TxtYear1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtYear1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtMonth1.Focus()
        End If

    End Sub

    Private Sub TxtMonth1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMonth1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtDate1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' After the first date group's day field, Enter moves to the year field of the second date
    ''' group.
    ''' </summary>
    Private Sub TxtDate1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDate1.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtYear2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The second date group follows the same year, month, day order.
    ''' </summary>
    Private Sub TxtYear2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtYear2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtMonth2.Focus()
        End If

    End Sub

    Private Sub TxtMonth2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMonth2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtDate2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' After the second date group's day field, Enter moves to the company name field.
    ''' </summary>
    Private Sub TxtDate2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDate2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtCoName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter on TxtCoName closes the ring by returning focus to TxtNoYear, the first cover field.
    ''' </summary>
    Private Sub TxtConame_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCoName.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TxtNoYear.Focus()
        End If

    End Sub


End Class
