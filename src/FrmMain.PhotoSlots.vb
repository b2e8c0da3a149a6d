' Manages the three photo slots of the current page: dropping files or list items onto a slot,
' rotating and previewing its image, editing its text, and moving between pages. The shared field
' Btn_No selects the slot (0, 1 or 2) that common routines such as DragOpen, ImgRead, Preview_Draw
' and the text dialog act on, so every handler sets it before calling them. Per-slot data sits in
' arrays indexed by slot and Page, such as FilePath, PhotoTurn, PhotoCutSave, DrawPath, TextData
' and PhotoTitle. One dropped file goes straight into the slot through DragOpen, while several are
' first collected into DragList and passed to the FrmPhotoADD dialog through DragOpen2. After most
' edits the code sets ChangeTag, adds an asterisk to the window title, reloads images and redraws
' with PageReflesh.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.DateTime
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "ドラッグドロップ"
    ''' <summary>
    ''' Drop onto slot 1. PctPhoto2 and PctPhoto3 repeat this code with Btn_No 1 and 2. A drag from
    ''' LstFile is recognised by a non-empty Dragpath; any other drop is read as a list of file
    ''' paths.
    ''' </summary>
    Private Sub PctPhoto1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto1.DragDrop
        ' DragList is filled again from scratch on each drop. The form is disabled and kept on top
        ' while the files are checked, because the loop below calls DoEvents and input must not
        ' reach it meanwhile.
        DragList.Items.Clear()
        Enabled = False

        Me.TopMost = True
        Me.Refresh()

        ' Must be set before DragOpen, ListDrop or DragOpen2 run, since they act on the slot
        ' Btn_No names.
        Btn_No = 0

        If Dragpath <> "" Then
            ' A drag of exactly one selected list item loads Dragpath into this slot. With a
            ' multiple selection ListDrop takes over, and the DragList count check below decides
            ' whether DragOpen2 follows.
            If LstFile.SelectedItems.Count = 1 Then
                PreviewPath = Dragpath
                ' Cleared before DragOpen so the path of this drag is not taken as a pending list
                ' drag later.
                Dragpath = ""
                Enabled = True
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                ListDrop()
            End If
        Else
            Dim FileNames As String() = e.Data.GetData(DataFormats.FileDrop)

            ' A single dropped file is passed on without the extension check that the multi-file
            ' branch applies.
            If FileNames.Length = 1 Then
                Enabled = True
                PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                Dim Extent As String = ""
                Dim FrmAccessA As New FrmAccess
                FrmAccessA.Show()
                FrmAccessA.Text = "写真データ確認中"
                Dim I As Short
                For I = 0 To FileNames.Length - 1
                    ' Progress shows the share of files done before the current one. With 4 files
                    ' it reads 0, 25, 50 and 75, and the window closes without ever showing 100.
                    FrmAccessA.P_Bar.Value = Int(I / FileNames.Length * 100)
                    FrmAccessA.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    ' The last four characters, lower-cased, serve as the extension. "A.JPEG"
                    ' gives "jpeg" and "b.Png" gives ".png", and only the seven values below are
                    ' accepted.
                    Extent = Microsoft.VisualBasic.Right(FileNames(I), 4).ToLower

                    If Extent = ".jpg" Or Extent = "jpeg" Or Extent = ".bmp" Or Extent = ".gif" Or Extent = ".tif" Or Extent = "tiff" Or Extent = ".png" Then
                        Dim bmp As Bitmap
                        Try
                            bmp = New Bitmap(FileNames(I))
                        Catch ex As Exception
                            ' A file that is no image is skipped as well.
                            Continue For
                        End Try
                        Dim prupItem As PropertyItem
                        Dim item As String()
                        Dim ExifDateAndTime As String
                        Dim ExifData As String
                        ' The fallback text is "99" followed by the file name. It stays in place
                        ' unless a date property is found and parses.
                        ExifDateAndTime = "99" & Path.GetFileName(FileNames(I))
                        For Each prupItem In bmp.PropertyItems
                            ' Only the property with id 36867 and type 2 is used. Its bytes are
                            ' read as ASCII, and trailing null characters are trimmed before
                            ' parsing.
                            If prupItem.Id = 36867 And prupItem.Type = 2 Then
                                ExifData = System.Text.Encoding.ASCII.GetString(prupItem.Value)
                                ExifData = ExifData.Trim(vbNullChar)
                                ' A value starting with "0000" is skipped, so the fallback text is
                                ' kept.
                                If Microsoft.VisualBasic.Left(ExifData, 4) <> "0000" Then
                                    ' The invariant culture reads ":" as a colon whatever the
                                    ' current culture's time separator; a value not in exactly
                                    ' this pattern, such as a blank date, also keeps the value
                                    ' from above.
                                    Dim dateForm As DateTime
                                    If DateTime.TryParseExact(ExifData, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateForm) Then
                                        ' The date part is converted to text by VB's conversion in
                                        ' the current culture, followed by two-digit hour, minute
                                        ' and second. For "2019:05:03 07:04:09" the result is that
                                        ' culture's date text, then " 07:04:09". If several
                                        ' matching properties parse, the last one wins.
                                        ExifDateAndTime = dateForm.Date & " " & dateForm.Hour.ToString("00") & ":" & dateForm.Minute.ToString("00") & ":" & dateForm.Second.ToString("00")
                                    End If
                                End If
                            End If
                        Next
                        ' Disposed before the list row is added, which releases the image file
                        ' once its properties have been read.
                        bmp.Dispose()
                        ' Each row holds the full path, the file name and the date text as columns
                        ' 0, 1 and 2.
                        item = New String() {FileNames(I), Path.GetFileName(FileNames(I)), ExifDateAndTime}

                        DragList.Items.Add(New ListViewItem(item))
                    End If
                Next
                FrmAccessA.Close()
            End If
        End If

        ' The form is enabled again on every path that reaches this point. When no accepted image
        ' was collected, nothing is opened and the drop ends here.
        Enabled = True
        If DragList.Items.Count = 0 Then
            TopMost = False
            Exit Sub
        Else
            DragOpen2()
        End If
    End Sub

    ''' <summary>
    ''' Accepts a copy either for files dragged from outside or while a LstFile drag is in progress
    ''' (Dragpath set). Anything else is refused. The same rule is repeated for slots 2 and 3.
    ''' </summary>
    Private Sub PctPhoto1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Same as the slot 1 drop handler, targeting slot index 1.
    ''' </summary>
    Private Sub PctPhoto2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto2.DragDrop
        DragList.Items.Clear()
        Enabled = False
        Me.TopMost = True
        Me.Refresh()

        Btn_No = 1

        If Dragpath <> "" Then
            If LstFile.SelectedItems.Count = 1 Then
                PreviewPath = Dragpath
                Dragpath = ""
                Enabled = True
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                ListDrop()
            End If

        Else
            Dim FileNames As String() = e.Data.GetData(DataFormats.FileDrop)

            If FileNames.Length = 1 Then
                Enabled = True
                PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                Dim Extent As String = ""
                Dim FrmAccessA As New FrmAccess
                FrmAccessA.Show()
                FrmAccessA.Text = "写真データ確認中"
                Dim I As Short
                For I = 0 To FileNames.Length - 1
                    FrmAccessA.P_Bar.Value = Int(I / FileNames.Length * 100)
                    FrmAccessA.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    Extent = Microsoft.VisualBasic.Right(FileNames(I), 4).ToLower
                    If Extent = ".jpg" Or Extent = "jpeg" Or Extent = ".bmp" Or Extent = ".gif" Or Extent = ".tif" Or Extent = "tiff" Or Extent = ".png" Then

                        Dim bmp As Bitmap
                        Try
                            bmp = New Bitmap(FileNames(I))
                        Catch ex As Exception
                            Continue For
                        End Try
                        Dim prupItem As PropertyItem
                        Dim item As String()
                        Dim ExifDateAndTime As String
                        Dim ExifData As String
                        ExifDateAndTime = "99" & Path.GetFileName(FileNames(I))
                        For Each prupItem In bmp.PropertyItems
                            If prupItem.Id = 36867 And prupItem.Type = 2 Then
                                ExifData = System.Text.Encoding.ASCII.GetString(prupItem.Value)
                                ExifData = ExifData.Trim(vbNullChar)
                                If Microsoft.VisualBasic.Left(ExifData, 4) <> "0000" Then
                                    Dim dateForm As DateTime
                                    If DateTime.TryParseExact(ExifData, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateForm) Then
                                        ExifDateAndTime = dateForm.Date & " " & dateForm.Hour.ToString("00") & ":" & dateForm.Minute.ToString("00") & ":" & dateForm.Second.ToString("00")
                                    End If
                                End If
                            End If
                        Next
                        bmp.Dispose()
                        item = New String() {FileNames(I), Path.GetFileName(FileNames(I)), ExifDateAndTime}

                        DragList.Items.Add(New ListViewItem(item))
                    End If
                Next
                FrmAccessA.Close()
            End If
        End If

        Enabled = True
        If DragList.Items.Count = 0 Then
            TopMost = False
            Exit Sub
        Else
            DragOpen2()
        End If
    End Sub

    Private Sub PctPhoto2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Same as the slot 1 drop handler, targeting slot index 2.
    ''' </summary>
    Private Sub PctPhoto3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto3.DragDrop
        DragList.Items.Clear()
        Enabled = False
        Me.TopMost = True
        Me.Refresh()

        Btn_No = 2

        If Dragpath <> "" Then
            If LstFile.SelectedItems.Count = 1 Then
                PreviewPath = Dragpath
                Dragpath = ""
                Enabled = True
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                ListDrop()
            End If
        Else
            Dim FileNames As String() = e.Data.GetData(DataFormats.FileDrop)

            If FileNames.Length = 1 Then
                Enabled = True
                PreviewPath = e.Data.GetData(DataFormats.FileDrop)(0)
                TopMost = False
                DragOpen()
                Exit Sub
            Else
                Dim Extent As String = ""
                Dim FrmAccessA As New FrmAccess
                FrmAccessA.Show()
                FrmAccessA.Text = "写真データ確認中"
                Dim I As Short
                For I = 0 To FileNames.Length - 1
                    FrmAccessA.P_Bar.Value = Int(I / FileNames.Length * 100)
                    FrmAccessA.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    Extent = Microsoft.VisualBasic.Right(FileNames(I), 4).ToLower

                    If Extent = ".jpg" Or Extent = "jpeg" Or Extent = ".bmp" Or Extent = ".gif" Or Extent = ".tif" Or Extent = "tiff" Or Extent = ".png" Then
                        Dim bmp As Bitmap
                        Try
                            bmp = New Bitmap(FileNames(I))
                        Catch ex As Exception
                            Continue For
                        End Try
                        Dim prupItem As PropertyItem
                        Dim item As String()
                        Dim ExifDateAndTime As String
                        Dim ExifData As String
                        ExifDateAndTime = "99" & Path.GetFileName(FileNames(I))
                        For Each prupItem In bmp.PropertyItems
                            If prupItem.Id = 36867 And prupItem.Type = 2 Then
                                ExifData = System.Text.Encoding.ASCII.GetString(prupItem.Value)
                                ExifData = ExifData.Trim(vbNullChar)
                                If Microsoft.VisualBasic.Left(ExifData, 4) <> "0000" Then
                                    Dim dateForm As DateTime
                                    If DateTime.TryParseExact(ExifData, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateForm) Then
                                        ExifDateAndTime = dateForm.Date & " " & dateForm.Hour.ToString("00") & ":" & dateForm.Minute.ToString("00") & ":" & dateForm.Second.ToString("00")
                                    End If
                                End If
                            End If
                        Next
                        bmp.Dispose()
                        item = New String() {FileNames(I), Path.GetFileName(FileNames(I)), ExifDateAndTime}

                        DragList.Items.Add(New ListViewItem(item))
                    End If
                Next
                FrmAccessA.Close()
            End If
        End If
        Enabled = True
        If DragList.Items.Count = 0 Then
            TopMost = False
            Exit Sub
        Else
            DragOpen2()
        End If
    End Sub

    Private Sub PctPhoto3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PctPhoto3.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf Dragpath <> "" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub LstFile_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles LstFile.ItemDrag
        ' The path is the folder box plus the focused item. A drop on a slot reads it while
        ' DoDragDrop runs; a drag that ends elsewhere must not leave it for the next drop.
        Dragpath = TxtFilePath.Text & "/" & LstFile.FocusedItem.Text
        LstFile.DoDragDrop(Dragpath, DragDropEffects.All)
        Dragpath = ""
    End Sub

    ''' <summary>
    ''' Puts PreviewPath into slot Btn_No of the current page. Callers set both fields first.
    ''' </summary>
    Public Sub DragOpen()
        ' Confirmation is asked only when the slot already holds a different file. Answering No
        ' leaves every slot value untouched.
        If FilePath(Btn_No, Page) <> "" And FilePath(Btn_No, Page) <> PreviewPath Then
            Me.Activate()
            If MsgBox("読み込み済みのイメージを上書きしてもよろしいですか？", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "イメージ " & Btn_No + 1 & " 上書き確認") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Crop, drawing and rotation of the slot are reset even when the same file is dropped
        ' again, although that case does not raise the change flag.
        PhotoCutSave(Btn_No, Page) = ""
        DrawPath(Btn_No, Page) = ""
        PhotoTurn(Btn_No, Page) = 0
        ' The modified mark is set only when the path actually changes.
        If FilePath(Btn_No, Page) <> PreviewPath Then
            ChangeTag = "変更"
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If

        FilePath(Btn_No, Page) = PreviewPath
        Me.TopMost = False
        ' ImgCash re-reads all three slots of the page and ends with Btn_No reset to 0. For that
        ' reason, code that needs the target slot must run before this call.
        ImgCash()
        PageReflesh()
    End Sub

    ''' <summary>
    ''' Shows FrmPhotoADD modally for the files gathered in DragList. The title, layout and images
    ''' are refreshed only after the dialog closes.
    ''' </summary>
    Private Sub DragOpen2()
        Dim FrmPhotoADDA As New FrmPhotoADD
        FrmPhotoADDA.ShowDialog()

        Me.Refresh()
        Me.TopMost = False

        ' Depends on the dialog having set ChangeTag if it changed anything.
        If ChangeTag = "変更" Then
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If

        LayoutChange()
        ImgCash()
        PageReflesh()
    End Sub
#End Region

#Region "写真回転"

    ''' <summary>
    ''' Advances the slot's rotation one step through 0, 1, 2, 3 and back to 0. Four presses return
    ''' to the start, e.g. 3 becomes 0.
    ''' </summary>
    Private Sub ImgTurn()
        If PhotoTurn(Btn_No, Page) = 3 Then
            PhotoTurn(Btn_No, Page) = 0
        Else
            PhotoTurn(Btn_No, Page) += 1
        End If
        ' Only slot Btn_No is re-read, so the new PhotoTurn value takes effect before the page is
        ' redrawn.
        ImgRead()
        ChangeTag = "変更"
        Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        PageReflesh()
    End Sub

    ''' <summary>
    ''' Each rotate button only picks its slot and calls ImgTurn.
    ''' </summary>
    Private Sub BtnTurn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTurn1.Click
        Btn_No = 0
        ImgTurn()
    End Sub

    Private Sub BtnTurn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTurn2.Click
        Btn_No = 1
        ImgTurn()
    End Sub

    Private Sub BtnTurn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTurn3.Click
        Btn_No = 2
        ImgTurn()
    End Sub

#End Region

#Region "写真のプレビュー"

    ''' <summary>
    ''' Double-clicking opens the preview only when the slot holds a file.
    ''' </summary>
    Private Sub PctPhoto1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PctPhoto1.DoubleClick
        Me.PctPhoto1.Focus()

        If FilePath(0, Page) <> "" Then
            Btn_No = 0
            Preview_Draw()
        End If
    End Sub

    Private Sub BtnView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnView1.Click
        Btn_No = 0
        Preview_Draw()
    End Sub

    Private Sub PctPhoto2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PctPhoto2.DoubleClick
        Me.PctPhoto2.Focus()

        If FilePath(1, Page) <> "" Then
            Btn_No = 1
            Preview_Draw()
        End If
    End Sub

    Private Sub BtnView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnView2.Click
        Btn_No = 1
        Preview_Draw()
    End Sub

    Private Sub PctPhoto3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PctPhoto3.DoubleClick
        Me.PctPhoto3.Focus()

        If FilePath(2, Page) <> "" Then
            Btn_No = 2
            Preview_Draw()
        End If
    End Sub

    Private Sub BtnView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnView3.Click
        Btn_No = 2
        Preview_Draw()
    End Sub

    ''' <summary>
    ''' PreviewPath hands the slot's file to FrmPreview. PreviewBool is False while the modal
    ''' preview is open and True again after it closes.
    ''' </summary>
    Private Sub Preview_Draw()
        PreviewBool = False
        PreviewPath = FilePath(Btn_No, Page)
        Dim FrmPreviewA As New FrmPreview
        FrmPreviewA.ShowDialog()
        PreviewBool = True
        If ChangeTag = "変更" Then
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        ' Re-reads slot Btn_No after the preview, in case the dialog changed its settings, before
        ' the page is redrawn.
        ImgRead()

        PageReflesh()
    End Sub

#End Region

#Region "文字編集"
    ''' <summary>
    ''' Opens FrmTextEdit modally for slot 0. Text2 and Text3 differ only in the slot number.
    ''' </summary>
    Private Sub Text1()
        Btn_No = 0

        Dim FrmTextEditA As New FrmTextEdit
        FrmTextEditA.ShowDialog()

        If ChangeTag = "変更" Then
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        ' The Screen control is shown again once the dialog has closed.
        Screen.Visible = True

        PageReflesh()
    End Sub

    Private Sub Text2()
        Btn_No = 1
        Dim FrmTextEditA As New FrmTextEdit
        FrmTextEditA.ShowDialog()

        If ChangeTag = "変更" Then
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        Screen.Visible = True

        PageReflesh()
    End Sub

    Private Sub Text3()
        Btn_No = 2

        Dim FrmTextEditA As New FrmTextEdit
        FrmTextEditA.ShowDialog()

        If ChangeTag = "変更" Then
            Me.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " - " & IO.Path.GetFileNameWithoutExtension(PathName) & "  *"
        End If
        Screen.Visible = True

        PageReflesh()
    End Sub

    ''' <summary>
    ''' After the text dialog, the company name and folder boxes get the D_CoName and D_Path
    ''' defaults only if they are empty. The header labels are always refilled from the D_ fields.
    ''' </summary>
    Private Sub BtnText1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnText1.Click
        Text1()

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
        MenuTanReload()

        ' D_FileName switches the three photo name labels on or off together.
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

    Private Sub BtnText2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnText2.Click

        Text2()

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
        MenuTanReload()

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

    Private Sub BtnText3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnText3.Click
        Text3()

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
        MenuTanReload()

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

#End Region

#Region "ページ移動"
    'タイトルリッチテキストbox
    Private Sub RTxtPhotoTitleR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTxtPhotoTitleR1.KeyDown, RTxtPhotoTitleR2.KeyDown, RTxtPhotoTitleR3.KeyDown
        ' Key code 13 is Enter. Marking it handled keeps it out of the title box, and focus moves
        ' to TabCon.
        If e.KeyValue = 13 Then
            e.Handled = True
            TabCon.Focus()
        End If
    End Sub

#End Region

#Region "ページ移動"
    '頁移動にて事前に必要な情報をVARに書き込む
    Private Sub ImgCash()
        ' ImgRead works on the slot in Btn_No, so the loop walks Btn_No through 0, 1 and 2 and
        ' skips slots with no file path.
        Btn_No = 0
        Do
            If FilePath(Btn_No, Page) <> "" Then
                '画像読み込み
                ImgRead()
            End If
            Btn_No += 1
        Loop While Btn_No <= 2
        ' Btn_No is left at 0 and FindCxl cleared on exit, whatever slot the caller had set.
        Btn_No = 0
        FindCxl = False
    End Sub

    ''' <summary>
    ''' Jumps to page 1 even when it is already shown, reloading its images and layout.
    ''' </summary>
    Private Sub TopPage()
        Page = 1

        ' The status text is set and every navigation button disabled before the refresh paints
        ' them, so they cannot be clicked while the page loads.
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
        '変更点があった場合は前Pageにその情報を記憶させる
        ChangePage = True

        ImgCash()


        LayoutChange()
        PageReflesh()
        lblStatus.Text = ""
    End Sub
    ''' <summary>
    ''' Does nothing on page 1. Otherwise it steps back one page and reloads it the same way TopPage
    ''' does.
    ''' </summary>
    Private Sub PageBack()
        If Page <> 1 Then
            Page -= 1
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
            '変更点があった場合は前Pageにその情報を記憶させる
            ChangePage = True

            ImgCash()

            LayoutChange()
            PageReflesh()
            lblStatus.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Does nothing on page ConstMaxP. Otherwise it moves forward one page, creating blank text for
    ''' a page never visited before.
    ''' </summary>
    Private Sub NextPage()

        If Page <> ConstMaxP Then

            Page += 1
            lblStatus.Text = "ページ移動中．．．"
            ' MaxPage tracks the highest page reached. Only when a new page is first entered are
            ' its three text and title entries filled in.
            If MaxPage < Page Then
                MaxPage = Page
                Dim BoxNo As Short = 0
                Do
                    ' RTxtBoxR1 and RTxtPhotoTitleR1 are cleared and their Rtf taken, so each of
                    ' the three boxes stores the RTF text of an empty box rather than an empty
                    ' string.
                    RTxtBoxR1.Clear()
                    RTxtPhotoTitleR1.Clear()
                    TextData(BoxNo, Page) = RTxtBoxR1.Rtf
                    PhotoTitle(BoxNo, Page) = RTxtPhotoTitleR1.Rtf
                    BoxNo += 1
                Loop While BoxNo <= 2
            End If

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
            '変更点があった場合は前Pageにその情報を記憶させる
            ChangePage = True

            ' Same reload sequence as TopPage and PageBack: images first, then layout, then
            ' redraw.
            ImgCash()

            LayoutChange()
            PageReflesh()
            lblStatus.Text = ""
        End If
    End Sub
#End Region


End Class
