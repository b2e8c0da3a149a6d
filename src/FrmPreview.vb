''' <summary>
''' Shows PreviewPath large. The callers set the mode in MdlMain's globals: PreviewBool2 = True for
''' a file of the photo folder list (view only), MamePreview = True for the sketch of slot Btn_No,
''' and PreviewBool = False for the photo of slot Btn_No, on which lines are also drawn. OK keeps
''' the drawing and the trim in DrawTemp under the names the rest of the program carries; Cancel
''' changes nothing.
''' </summary>
Public Class FrmPreview
    Dim EnvPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"
    ' The drawing has the size of the slot's overlay, 1584 x 1188, and PicView shows it at half
    ' size. A portrait slot shows only the middle 892 columns of it (PageReflesh), in a 208 x 276
    ' box instead of 276 x 208.
    Dim Area As New Rectangle(0, 0, 1584, 1188)
    Dim Box As New Size(276, 208)
    Dim Overlay As Bitmap
    ' Src is the image as it is stored, before PhotoTurn or MameTurn. ShownImg is Src turned and
    ' scaled to ShownRect, the place where the slot shows it, in PicView's pixels.
    Dim Src As Bitmap
    Dim Turn As Short
    Dim ShownImg As Bitmap
    Dim ShownRect As Rectangle
    Dim Trimmed As Boolean, CutChanged As Boolean, DrawChanged As Boolean, DrawEmpty As Boolean
    Dim LastPt As Point, StartPt As Point, TrimRect As Rectangle
    Dim PenColor() As Color = {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.Black, Color.White}

    Private Sub FrmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CmbColor.SelectedIndex = 0
        Me.Text = "プレビュー - " & IO.Path.GetFileName(PreviewPath)
        Try
            Src = LoadImage(PreviewPath)
        Catch ex As Exception
            ' As the program's own loaders answer a file that is no image (ImgRead).
            MsgBox("未対応の形式です。", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground, "読み込みエラー")
            Me.Close()
            Exit Sub
        End Try
        If PreviewBool2 = True Then
            ' A file that is not in the album yet is only looked at.
            For Each c As Control In New Control() {RdoDraw, RdoTrim, Label1, CmbColor, BtnClear, BtnCut, BtnUndo, BtnOK}
                c.Visible = False
            Next
            BtnCxl.Text = "閉じる"
        ElseIf MamePreview = True Then
            ' A sketch has no drawing of its own: it is only trimmed.
            Turn = MameTurn(Btn_No, Page)
            RdoTrim.Checked = True
            RdoDraw.Enabled = False
            CmbColor.Enabled = False
            BtnClear.Enabled = False
        Else
            Turn = PhotoTurn(Btn_No, Page)
            ' Slot 1 stands upright in layouts 1 and 3, slot 2 in layouts 1 and 2.
            If (Btn_No = 0 And (PageLayout(Page) = 1 Or PageLayout(Page) = 3)) Or (Btn_No = 1 And (PageLayout(Page) = 1 Or PageLayout(Page) = 2)) Then
                Area = New Rectangle(346, 0, 892, 1188)
                Box = New Size(208, 276)
            End If
            Overlay = New Bitmap(1584, 1188)
            DrawEmpty = (DrawPath(Btn_No, Page) = "")
            If DrawEmpty = False Then
                Using g As Graphics = Graphics.FromImage(Overlay), d As Bitmap = LoadImage(DrawPath(Btn_No, Page))
                    g.DrawImage(d, 0, 0, 1584, 1188)
                End Using
            End If
        End If
        Trimmed = (PreviewBool2 = False And CutSave <> "")
        BtnUndo.Enabled = Trimmed
        ShowImage()
    End Sub

    ''' <summary>
    ''' The original of a trimmed photo or sketch (PhotoCutSave or MameCutSave), "" when untrimmed.
    ''' </summary>
    Private Property CutSave() As String
        Get
            Return If(MamePreview, MameCutSave(Btn_No, Page), PhotoCutSave(Btn_No, Page))
        End Get
        Set(ByVal value As String)
            If MamePreview Then MameCutSave(Btn_No, Page) = value Else PhotoCutSave(Btn_No, Page) = value
        End Set
    End Property

    ''' <summary>The image the slot shows (MamePath or FilePath): the cut one when trimmed.</summary>
    Private Property ImgPath() As String
        Get
            Return If(MamePreview, MamePath(Btn_No, Page), FilePath(Btn_No, Page))
        End Get
        Set(ByVal value As String)
            If MamePreview Then MamePath(Btn_No, Page) = value Else FilePath(Btn_No, Page) = value
        End Set
    End Property

    ''' <summary>Reads a copy of an image, so that its file stays free to be written again.</summary>
    Private Function LoadImage(ByVal fname As String) As Bitmap
        Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(fname)), img As Image = Image.FromStream(ms)
            Return New Bitmap(img)
        End Using
    End Function

    ''' <summary>Quarter turns clockwise, 0 to 3, as PhotoTurn and MameTurn count them.</summary>
    Private Function TurnType(ByVal n As Integer) As RotateFlipType
        Return New RotateFlipType() {RotateFlipType.RotateNoneFlipNone, RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate270FlipNone}(n And 3)
    End Function

    Private Sub ShowImage()
        ' The slot fits the image into 276 x 208 before it turns it (ImgRead) and centres it in
        ' its box.
        Dim r As Single = Src.Width / Src.Height
        Dim w As Single = 276, h As Single = 208
        If r >= 1.33 Then h = 276 / r Else w = 208 * r
        If Turn Mod 2 = 1 Then
            Dim t As Single = w : w = h : h = t
        End If
        Dim sx As Single = Area.Width / Box.Width / 2, sy As Single = Area.Height / Box.Height / 2
        ShownRect = New Rectangle(CInt(Area.X / 2 + (Box.Width - w) / 2 * sx), CInt((Box.Height - h) / 2 * sy), CInt(w * sx), CInt(h * sy))
        Using b As New Bitmap(Src)
            b.RotateFlip(TurnType(Turn))
            ShownImg = New Bitmap(b, ShownRect.Size)
        End Using
        PicView.Invalidate()
    End Sub

    Private Sub PicView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicView.Paint
        Dim a As New Rectangle(Area.X \ 2, 0, Area.Width \ 2, Area.Height \ 2)
        e.Graphics.SetClip(a)
        e.Graphics.FillRectangle(Brushes.White, a)
        If ShownImg IsNot Nothing Then e.Graphics.DrawImage(ShownImg, ShownRect)
        If Overlay IsNot Nothing Then e.Graphics.DrawImage(Overlay, 0, 0, 792, 594)
        e.Graphics.ResetClip()
        If TrimRect.Width > 0 Then
            Using p As New Pen(Color.Black)
                p.DashStyle = Drawing2D.DashStyle.Dash
                e.Graphics.DrawRectangle(p, TrimRect)
            End Using
        End If
    End Sub

    Private Sub PicView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicView.MouseDown
        LastPt = e.Location
        StartPt = e.Location
    End Sub

    Private Sub PicView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicView.MouseMove
        If e.Button <> MouseButtons.Left Or PreviewBool2 = True Then Exit Sub
        If RdoDraw.Checked Then
            ' Lines go onto the overlay at twice PicView's scale, and only where the slot shows it.
            Using g As Graphics = Graphics.FromImage(Overlay), p As New Pen(PenColor(CmbColor.SelectedIndex), 8)
                g.SetClip(Area)
                p.StartCap = Drawing2D.LineCap.Round
                p.EndCap = Drawing2D.LineCap.Round
                g.DrawLine(p, LastPt.X * 2, LastPt.Y * 2, e.X * 2, e.Y * 2)
            End Using
            LastPt = e.Location
            DrawChanged = True
            DrawEmpty = False
        Else
            ' The trim frame stays on the part of the image that the slot shows.
            TrimRect = Rectangle.FromLTRB(Math.Min(StartPt.X, e.X), Math.Min(StartPt.Y, e.Y), Math.Max(StartPt.X, e.X), Math.Max(StartPt.Y, e.Y))
            TrimRect.Intersect(ShownRect)
            TrimRect.Intersect(New Rectangle(Area.X \ 2, 0, Area.Width \ 2, Area.Height \ 2))
        End If
        PicView.Invalidate()
    End Sub

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        Overlay = New Bitmap(1584, 1188)
        DrawChanged = True
        DrawEmpty = True
        PicView.Invalidate()
    End Sub

    Private Sub BtnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCut.Click
        If TrimRect.Width < 2 Or TrimRect.Height < 2 Then Exit Sub
        ' The frame is taken from the turned image and the cut is turned back, so that the slot
        ' turns it by PhotoTurn or MameTurn as before.
        Using b As New Bitmap(Src)
            b.RotateFlip(TurnType(Turn))
            Dim kx As Single = b.Width / ShownRect.Width, ky As Single = b.Height / ShownRect.Height
            Dim r As New Rectangle(CInt((TrimRect.X - ShownRect.X) * kx), CInt((TrimRect.Y - ShownRect.Y) * ky), CInt(TrimRect.Width * kx), CInt(TrimRect.Height * ky))
            r.Intersect(New Rectangle(0, 0, b.Width, b.Height))
            Src = b.Clone(r, Imaging.PixelFormat.Format24bppRgb)
        End Using
        Src.RotateFlip(TurnType(4 - Turn))
        Trimmed = True
        CutChanged = True
        BtnUndo.Enabled = True
        TrimRect = Rectangle.Empty
        ShowImage()
    End Sub

    Private Sub BtnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUndo.Click
        ' Back to the original: the one kept in CutSave, or the file itself when it was trimmed
        ' only in this window.
        Src = LoadImage(If(CutSave <> "", CutSave, PreviewPath))
        CutChanged = (CutSave <> "")
        Trimmed = False
        BtnUndo.Enabled = False
        TrimRect = Rectangle.Empty
        ShowImage()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        IO.Directory.CreateDirectory(EnvPath & "/DrawTemp")
        If CutChanged = True Then
            If Trimmed = True Then
                ' e.g. CutImageP3-1.jpg for slot 1 of page 3; the first trim keeps the original.
                Dim CutFile As String = EnvPath & "/DrawTemp/CutImage" & If(MamePreview, "M", "P") & Page & "-" & (Btn_No + 1) & ".jpg"
                Src.Save(CutFile, Imaging.ImageFormat.Jpeg)
                If CutSave = "" Then CutSave = ImgPath
                ImgPath = CutFile
            Else
                ImgPath = CutSave
                CutSave = ""
            End If
        End If
        If DrawChanged = True Then
            If DrawEmpty = True Then
                DrawPath(Btn_No, Page) = ""
                DrawSize(Btn_No, Page) = ""
            Else
                DrawPath(Btn_No, Page) = EnvPath & "/DrawTemp/drawP" & Page & "-" & (Btn_No + 1) & ".png"
                Overlay.Save(DrawPath(Btn_No, Page), Imaging.ImageFormat.Png)
                DrawSize(Btn_No, Page) = Format(FileLen(DrawPath(Btn_No, Page)), "0,0")
            End If
        End If
        If CutChanged = True Or DrawChanged = True Then ChangeTag = "変更"
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub
End Class
