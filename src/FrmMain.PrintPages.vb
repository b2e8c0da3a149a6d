' Draws each printed sheet for PrtDocPage: every page shows photo slots with a frame, a fitted and
' rotated image, an optional overlay image, an optional small inset picture, a justified title and
' ruled, justified body lines, all placed by one of four layouts chosen through PageLayout. All
' positions are in millimetres, and an outer loop draws the sheet as up to two halves, shifting
' every x by hoseiX, so A3 output carries two consecutive pages side by side and other sizes carry
' one. Page content comes from FrmMain arrays indexed by slot and PrtPage, and rich text is
' measured and drawn one character at a time through the RTxtWord and LblText controls, used here
' as scratch space. PrtPage, RyoumenH and tmpImg are fields kept across calls: the handler draws
' starting at the current PrtPage, advances it, and sets HasMorePages only when a following page
' is worth printing.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per sheet. On entry PrtPage names the page to draw. On exit it names the next page
    ''' to draw when HasMorePages is True. RyoumenH goes up by one for every page half drawn, and
    ''' its parity controls the back-side offsets.
    ''' </summary>
    Private Sub PrtDocPage_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrtDocPage.PrintPage

        ' Every coordinate, size and pen width below is in millimetres on this Graphics. A pen
        ' width of 0.1 is a tenth of a millimetre, while Font sizes stay in points.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' A single pen is reconfigured for each group of lines and frames. Its colour, width and
        ' dash style carry over from one group to the next, so whatever is drawn later inherits
        ' the settings of the last group that set them.
        Dim pai As New Pen(Color.Black, 0.1)
        Dim j, it As Integer
        Dim i As Short
        Dim hoseiX As Short
        ' hoseiP starts at 0 on every call and is assigned only when RyoumenH is odd. Once set, it
        ' keeps its value for the second half of the same sheet.
        Dim hoseiP As Short
        Dim Ht As Short
        ' DrawData is built only for an emptiness test. Nothing is drawn from it.
        Dim DrawData As String
        Dim FontF As String
        ' WW sums the measured widths of one body line, so that line can be stretched to the fixed
        ' text width.
        Dim WW As Single
        ' HH has two jobs: it sums the widths of the title characters, and in the body loops it is
        ' the index of the text line being drawn.
        Dim HH As Single
        ' Wcm is the running x of the next character, starting at 138 mm on the left edge of the
        ' text column.
        Dim Wcm As Single
        ' Hcm is the bottom y limit of the ruled body lines for the current slot.
        Dim Hcm As Short
        ' WX is the horizontal shift used when PT_Change swaps the photo and text sides. Text and
        ' inset shift by 124, photos by 62.
        Dim WX As Short

        ' The first pass, with hoseiX 0, draws the left half of the sheet. The second pass, with
        ' hoseiX 200, draws the right half. Non-A3 sizes leave through Exit For after the first
        ' pass, so they get one page per sheet.
        For hoseiX = 0 To 200 Step 200
            If RyoumenH Mod 2 = 1 Then
                If Ryomen = True Then
                    ' A back side moves everything positioned with hoseiX 10 mm to the left,
                    ' within its own half of an A3 sheet. Because hoseiX is also the loop
                    ' variable, Next continues from this value plus 200, past the right half.
                    hoseiX = hoseiX - 10
                End If
            End If
            ' Page content counts as present when any of the three image paths is set, or when the
            ' plain text of any body text or photo title is not empty. Loading the RTF into
            ' RTxtWord and reading Text drops the formatting, so RTF that holds only formatting
            ' counts as empty.
            DrawData = FilePath(1, PrtPage) & FilePath(2, PrtPage) & FilePath(0, PrtPage)
            For i = 0 To 2
                RTxtWord.Rtf = TextData(i, PrtPage)
                DrawData = DrawData & RTxtWord.Text
                RTxtWord.Rtf = PhotoTitle(i, PrtPage)
                DrawData = DrawData & RTxtWord.Text
            Next

            ' An empty last page ends the call before anything is drawn and without setting
            ' HasMorePages, so the job stops there. On the right half of an A3 sheet this leaves
            ' that half blank.
            If DrawData = "" And PrtPage = LastPrtPage Then
                Exit Sub
            End If

            ' Layout 0 stacks three rows at a 91 mm pitch. Layouts 1 to 3 use only slots 0 and 1,
            ' at a 128 mm or 145 mm pitch. Any other value draws no slots, but the page number and
            ' page advance below still run.
            Select Case PageLayout(PrtPage)
                Case Is = 0 '1:3
                    ' Ht is the baseline y of the title in the current row: 16 mm for row 0, then
                    ' 107 and 198 after each 91 mm step.
                    Ht = 16
                    For j = 0 To 2
                        WX = 0
                        ' With PT_Change set, the text column moves from 139–198 mm to 15–74 mm,
                        ' and the photo frame moves 62 mm right, from 14–136 mm to 76–198 mm, so
                        ' the two sides trade places.
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If

                        Wcm = 138
                        HH = 0
                        ' Index 8 of the first dimension of TextTmp holds the slot's title. The
                        ' body lines below read indices from 0 upward.
                        RTxtWord.Rtf = TextTmp(8, j, PrtPage)
                        ' The first pass only measures. Each character is selected in turn and put
                        ' into LblText with its own font, and the label's Width is added to HH.
                        ' The loop also visits position TextLength, one past the last character.
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            HH = HH + LblText.Width
                        Next
                        ' The second pass draws the same characters, now spaced by the total width
                        ' that the first pass measured.
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            ' Each character is drawn one point smaller than its rich-text font
                            ' and in its own colour. It is lifted above the baseline Ht by the
                            ' label height times 0.254.
                            PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, Ht - LblText.Height * 0.254)
                            ' Each advance is scaled so that the whole title spans 59 mm. For
                            ' example, label widths summing to 236 give 59/236 = 0.25 mm per unit,
                            ' so a character 20 units wide moves the next one 5 mm right.
                            Wcm = Wcm + LblText.Width * (59 / HH)
                        Next
                        Ht = Ht + 91
                        FontF = D_TitleF
                        ' A D_TextLine of 0 still draws the lines, but in white, so on white paper
                        ' they do not show.
                        If D_TextLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        ' The width grows by 0.2 mm per step of D_TextLine. For example, 3 gives
                        ' 0.6 mm.
                        pai.Width = D_TextLine * 0.2
                        ' Values of D_TextStyle outside 1 to 4 leave the dash style that the pen
                        ' already had.
                        Select Case D_TextStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select
                        ' The underline sits 1 mm below the row's title baseline, at 17 + 91·j,
                        ' and runs from 139 mm to 198 mm, matching the 59 mm span that the title
                        ' was stretched to.
                        e.Graphics.DrawLine(pai, 139 + hoseiX - WX, 17 + 91 * j, 198 + hoseiX - WX, 17 + 91 * j)
                    Next


                    ' From here FontF is used only for the placeholder text of empty photo slots.
                    ' The body characters keep their own rich-text fonts.
                    FontF = D_TextF
                    ' 84 mm is the lowest ruled line for row 0. Each later row resets Hcm to 84
                    ' plus 91 per row.
                    Hcm = 84
                    For j = 0 To 2
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If
                        HH = 0
                        ' An inset picture takes the bottom of the text column, so the body area
                        ' ends 19 mm higher, and both ends of the line range move up another 5 mm.
                        If Mamezu(j, PrtPage) = 1 Then
                            Hcm = Hcm - 19
                        End If
                        For it = 28 + 91 * j - Mamezu(j, PrtPage) * 5 + (8 - TextLine(j, PrtPage)) To Hcm - Mamezu(j, PrtPage) * 5 Step (Hcm - (30 + 91 * j) - (8 - TextLine(j, PrtPage))) / (TextLine(j, PrtPage) - 1)
                            ' The ruled line is drawn with the pen as the title loop left it, so
                            ' body lines share the title's line setting and style.
                            e.Graphics.DrawLine(pai, 139 + hoseiX - WX, it, 198 + hoseiX - WX, it)
                            Wcm = 138
                            WW = 0
                            ' HH counts 0, 1, 2 … across the lines of this slot, so the k-th ruled
                            ' line shows the k-th stored body line.
                            RTxtWord.Rtf = TextTmp(HH, j, PrtPage)
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                ' Every body line is measured on its own, so each line, short or
                                ' long, is stretched across the full 59 mm from 138 mm.
                                WW = WW + LblText.Width
                            Next

                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, it - LblText.Height * 0.254)
                                Wcm = Wcm + LblText.Width * (59 / WW)
                            Next
                            HH += 1
                        Next
                        ' Hcm is reset for the next row here, so the inset reduction made for one
                        ' row never carries into the next.
                        Hcm = 84 + (j + 1) * 91
                    Next

                    ' From here on a runtime error, such as an image file that cannot be opened,
                    ' jumps to Err2. Its Resume Next carries on with the statement after the
                    ' failing one, so the rest of the page is still drawn and the slot of an image
                    ' that cannot be read stays empty. The setting stays in force for the rest of
                    ' this call.
                    On Error GoTo Err2
                    ' Photo frames and images come after the text in this layout. The pen is now
                    ' set from the photo settings, and the inset boxes after this loop inherit
                    ' them.
                    For j = 0 To 2
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 62
                        End If

                        If D_PhotoLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        pai.Width = D_PhotoLine * 0.2
                        Select Case D_PhotoStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select
                        ' The frame is 122 × 88 mm from 14 mm across and 5 + 91·j down, so its
                        ' centre is at (75, 49 + 91·j). The photo fitted below is centred on that
                        ' same point.
                        e.Graphics.DrawRectangle(pai, 14 + hoseiX + WX, j * 91 + 5, 122, 88)

                        ' A slot with no image path shows only its frame and, when D_Blank is on,
                        ' the D_Yohaku text.
                        If FilePath(j, PrtPage) <> "" Then
                            '写真
                            Dim BM As New Bitmap(FilePath(j, PrtPage))
                            ' The file is scaled to 400·PrintImgQ pixels wide, keeping its aspect
                            ' ratio. For example, with PrintImgQ 2, a 4000 × 3000 source becomes
                            ' 800 × 600. A Bitmap opened from a file keeps that file open until it
                            ' is disposed, so BM is released as soon as the scaled copy exists.
                            tmpImg(j) = New Bitmap(BM, 400 * PrintImgQ, 400 * PrintImgQ / (BM.Width / BM.Height))
                            BM.Dispose()
                            ' PhotoTurn 1, 2 and 3 turn the image by 90°, 180° and 270° clockwise.
                            ' Any other value leaves it as loaded. The aspect ratio is read only
                            ' after turning, so a quarter turn swaps the fit rule.
                            If PhotoTurn(j, PrtPage) = 0 Then
                                tmpImg(j).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 1 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 2 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 3 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If

                            Dim MuX As Single
                            Dim MiX, MiY As Single
                            MuX = tmpImg(j).Width / tmpImg(j).Height
                            ' Wide images, with a ratio of at least 1.33, get the full 120 mm
                            ' width: a 4:3 image becomes 120 × 86.0 mm. Narrower ones get 86 mm of
                            ' height and 90·ratio of width: a square becomes 90 × 86 mm, and a 3:4
                            ' portrait becomes 67.5 × 86 mm.
                            If MuX >= 1.33 Then
                                MiX = 120
                                MiY = 120 / MuX * 0.955
                            Else
                                MiX = 90 * MuX
                                MiY = 86
                            End If

                            Dim Img2 As Bitmap
                            Img2 = New Bitmap(tmpImg(j))
                            ' The image is centred by offsetting half its size from (75, 49 +
                            ' 91·j), the frame centre.
                            e.Graphics.DrawImage(Img2, 15 + hoseiX + (60 - (MiX / 2)) + WX, j * 91 + 6 + (43 - (MiY / 2)), MiX, MiY)
                            ' The copy is released once drawn, so a slot whose photo could not be read
                            ' finds only a released copy of the slot before, which draws nothing.
                            Img2.Dispose()
                            ' The overlay always fills the whole 120 × 86 mm photo area, whatever
                            ' size the fitted photo has. It is drawn only when the slot also has a
                            ' photo, because it sits inside the photo branch.
                            If DrawPath(j, PrtPage) <> "" Then
                                Dim Img3 As Bitmap
                                Img3 = New Bitmap(DrawPath(j, PrtPage))
                                ' Nearest-neighbour scaling keeps the overlay's pixel edges hard
                                ' instead of blurred. The mode is restored right after, so the
                                ' next photo is scaled with the default interpolation.
                                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                                e.Graphics.DrawImage(Img3, 15 + hoseiX + WX, j * 91 + 6, 120, 86)
                                Img3.Dispose()
                                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                            End If

                        Else
                            '写真枠
                            If D_Blank = True Then
                                ' The placeholder text starts near the middle of the empty frame,
                                ' 46 mm below the row top.
                                PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, j * 91 + 46)
                            End If
                        End If
                    Next

                    On Error GoTo Err2
                    For j = 0 To 2
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            ' An inset belongs to the text column, so a swap moves it by the
                            ' text's 124 mm, not the photo's 62 mm.
                            WX = 124
                        End If
                        If Mamezu(j, PrtPage) = 1 Then
                            ' The inset box, 46 × 32 mm, sits at the bottom of the text column,
                            ' from 61 + 91·j down. It is drawn with the pen as the photo loop left
                            ' it, so it uses the photo line setting and style.
                            e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, j * 91 + 61, 46, 32)
                        End If
                        ' An inset image path is used only while Mamezu is 1 for that slot. A path
                        ' with Mamezu 0 is ignored.
                        If MamePath(j, PrtPage) <> "" And Mamezu(j, PrtPage) = 1 Then
                            Dim BM As New Bitmap(MamePath(j, PrtPage))
                            ' Insets are scaled to 320·PrintImgQ pixels wide, which is smaller
                            ' than the photos' 400, and then turned by MameTurn in the same
                            ' quarter steps as PhotoTurn.
                            tmpImg(j) = New Bitmap(BM, 320 * PrintImgQ, 320 * PrintImgQ / (BM.Width / BM.Height))

                            BM.Dispose()
                            If MameTurn(j, PrtPage) = 0 Then
                                tmpImg(j).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            ElseIf MameTurn(j, PrtPage) = 1 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf MameTurn(j, PrtPage) = 2 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf MameTurn(j, PrtPage) = 3 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If

                            Dim MuX As Single
                            Dim MiX, MiY As Single
                            MuX = tmpImg(j).Width / tmpImg(j).Height
                            ' Wide insets, with a ratio of at least 1.33, are 44.5 mm wide: a 4:3
                            ' inset becomes 44.5 × 31.0 mm. Others are 31 mm tall: a square
                            ' becomes 31 × 31 mm, a 3:4 portrait 23.25 × 31 mm.
                            If MuX >= 1.33 Then
                                MiX = 44.5
                                MiY = 44.5 / MuX * 0.93
                            Else
                                MiX = 31 * MuX
                                MiY = 31
                            End If

                            Dim Img2 As Bitmap
                            Img2 = New Bitmap(tmpImg(j))
                            ' The inset is centred on (168, 77 + 91·j), the centre of the 46 × 32
                            ' mm box.
                            e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, j * 91 + 61 + (16 - (MiY / 2)), MiX, MiY)
                            Img2.Dispose()
                        End If
                    Next
                ' Two rows, 128 mm apart, each with a portrait frame of 88 × 122 mm. Photos,
                ' overlays and insets are drawn first, then titles and body text over them.
                Case Is = 1 '2:2
                    FontF = D_TitleF
                    On Error GoTo Err2
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 62
                        End If
                        If D_PhotoLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        pai.Width = D_PhotoLine * 0.2
                        Select Case D_PhotoStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select

                        ' For these portrait frames the fit rule below is based on a 3:4 ratio
                        ' instead of 4:3.
                        If FilePath(j, PrtPage) <> "" Then
                            '写真
                            Dim BM2 As New Bitmap(FilePath(j, PrtPage))
                            tmpImg(j) = New Bitmap(BM2, 400 * PrintImgQ, 400 * PrintImgQ / (BM2.Width / BM2.Height))
                            BM2.Dispose()
                            If PhotoTurn(j, PrtPage) = 0 Then
                                tmpImg(j).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 1 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 2 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf PhotoTurn(j, PrtPage) = 3 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If

                            Dim MuX As Single
                            Dim MiX, MiY As Single
                            MuX = tmpImg(j).Width / tmpImg(j).Height
                            ' Images with a ratio of at least 0.75 are 86 mm wide and 90/ratio
                            ' tall: a 3:4 portrait becomes 86 × 120 mm, a square 86 × 90 mm.
                            ' Taller images get 120 mm of height and 120·ratio·0.955 of width.
                            If MuX >= 0.75 Then
                                MiX = 86
                                MiY = 90 / MuX
                            Else
                                MiX = 120 * MuX * 0.955
                                MiY = 120
                            End If

                            Dim Img2 As Bitmap
                            Img2 = New Bitmap(tmpImg(j))
                            ' The image is centred on (74, 77 + 128·j), the centre of the portrait
                            ' frame drawn at 30, 16 + 128·j.
                            e.Graphics.DrawImage(Img2, 31 + hoseiX + (43 - (MiX / 2)) + WX, j * 128 + 17 + (60 - (MiY / 2)), MiX, MiY)
                            Img2.Dispose()
                            If DrawPath(j, PrtPage) <> "" Then
                                Dim Img3 As Bitmap

                                Img3 = New Bitmap(DrawPath(j, PrtPage))
                                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                                ' The overlay is drawn 154 × 120 mm from x = −3, wider than the
                                ' frame.
                                e.Graphics.DrawImage(Img3, -3 + hoseiX + WX, j * 128 + 17, 154, 120)
                                Img3.Dispose()
                                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                                ' Two white strips, from −3 to 31 mm and from 117 to 157 mm, then
                                ' cover the parts of the overlay outside the frame, leaving only
                                ' the 86 mm over the photo visible. Anything drawn earlier in
                                ' those strips is covered too.
                                e.Graphics.FillRectangle(Brushes.White, New Rectangle(-3 + hoseiX + WX, 128 * j + 16, 34, 122))
                                e.Graphics.FillRectangle(Brushes.White, New Rectangle(117 + hoseiX + WX, 128 * j + 16, 40, 122))
                            End If
                        Else
                            If D_Blank = True Then
                                PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, j * 128 + 73)
                            End If
                        End If
                        ' The frame is drawn after the white strips. Otherwise the strip ending at
                        ' 31 mm would erase its left edge at 30 mm.
                        e.Graphics.DrawRectangle(pai, 30 + hoseiX + WX, 128 * j + 16, 88, 122)
                    Next

                    On Error GoTo Err2
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If
                        If Mamezu(j, PrtPage) = 1 Then
                            ' In this layout the inset box starts at 88 + 128·j, 27 mm lower than
                            ' in the three-row layout, to match the taller row.
                            e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, j * 128 + 88, 46, 32)
                        End If
                        If MamePath(j, PrtPage) <> "" And Mamezu(j, PrtPage) = 1 Then
                            Dim BM3 As New Bitmap(MamePath(j, PrtPage))
                            tmpImg(j) = New Bitmap(BM3, 320 * PrintImgQ, 320 * PrintImgQ / (BM3.Width / BM3.Height))
                            BM3.Dispose()
                            If MameTurn(j, PrtPage) = 0 Then
                                tmpImg(j).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            ElseIf MameTurn(j, PrtPage) = 1 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            ElseIf MameTurn(j, PrtPage) = 2 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            ElseIf MameTurn(j, PrtPage) = 3 Then
                                tmpImg(j).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End If

                            Dim MuX As Single
                            Dim MiX, MiY As Single
                            MuX = tmpImg(j).Width / tmpImg(j).Height
                            If MuX >= 1.33 Then
                                MiX = 44.5
                                MiY = 44.5 / MuX * 0.93
                            Else
                                MiX = 31 * MuX
                                MiY = 31
                            End If

                            Dim Img2 As Bitmap
                            Img2 = New Bitmap(tmpImg(j))
                            e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, j * 128 + 88 + (16 - (MiY / 2)), MiX, MiY)
                            Img2.Dispose()
                        End If
                    Next

                    ' Title baselines are at 43 and 171 mm, with underlines 1 mm below each.
                    Ht = 43
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If
                        Wcm = 138
                        HH = 0
                        RTxtWord.Rtf = TextTmp(8, j, PrtPage)
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            HH = HH + LblText.Width
                        Next
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, Ht - LblText.Height * 0.254)
                            Wcm = Wcm + LblText.Width * (59 / HH)
                        Next
                        Ht = Ht + 128
                        FontF = D_TitleF
                        If D_TextLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        pai.Width = D_TextLine * 0.2
                        Select Case D_TextStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select
                        e.Graphics.DrawLine(pai, 139 + hoseiX - WX, 44 + 128 * j, 198 + hoseiX - WX, 44 + 128 * j)
                    Next

                    FontF = D_TextF
                    ' For j = 0, TextLine 8 and no inset, the lines run 55 to 111 with step 54/7
                    ' rounded to 8, giving 8 lines. Row 1 resets Hcm to 239 and starts at 183.
                    Hcm = 111
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If
                        HH = 0
                        If Mamezu(j, PrtPage) = 1 Then
                            Hcm = Hcm - 19
                        End If

                        ' The same spacing rule as the three-row layout, shifted to a start of 55
                        ' + 128·j and a step base of 57 + 128·j.
                        For it = 55 + 128 * j - Mamezu(j, PrtPage) * 5 + (8 - TextLine(j, PrtPage)) To Hcm - Mamezu(j, PrtPage) * 5 Step (Hcm - (57 + 128 * j) - (8 - TextLine(j, PrtPage))) / (TextLine(j, PrtPage) - 1)
                            e.Graphics.DrawLine(pai, 139 + hoseiX - WX, it, 198 + hoseiX - WX, it)
                            Wcm = 138
                            WW = 0
                            RTxtWord.Rtf = TextTmp(HH, j, PrtPage)
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                WW = WW + LblText.Width
                            Next
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, it - LblText.Height * 0.254)
                                Wcm = Wcm + LblText.Width * (59 / WW)
                            Next
                            HH += 1
                        Next
                        Hcm = 111 + (j + 1) * 128
                    Next
                ' Slot 0 is a landscape frame on top at y 15, and slot 1 a portrait frame below at
                ' y 144. Each is written out separately instead of in a loop, because their frame
                ' shapes and fit rules differ.
                Case Is = 2 '3:1
                    FontF = D_TextF
                    On Error GoTo Err2
                    If D_PhotoLine = 0 Then
                        pai.Color = Color.White
                    Else
                        pai.Color = Color.Black
                    End If
                    pai.Width = D_PhotoLine * 0.2
                    Select Case D_PhotoStyle
                        Case = 1
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        Case = 2
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                        Case = 3
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        Case = 4
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    End Select

                    ' WX is worked out inside both branches, so the placeholder of an empty slot
                    ' moves with PT_Change just as the photo would.
                    If FilePath(0, PrtPage) <> "" Then
                        WX = 0
                        If PT_Change(0, PrtPage) = True Then
                            WX = 62
                        End If
                        '写真
                        Dim BM2 As New Bitmap(FilePath(0, PrtPage))
                        tmpImg(0) = New Bitmap(BM2, 400 * PrintImgQ, 400 * PrintImgQ / (BM2.Width / BM2.Height))
                        BM2.Dispose()
                        If PhotoTurn(0, PrtPage) = 0 Then
                            tmpImg(0).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 1 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 2 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 3 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(0).Width / tmpImg(0).Height
                        If MuX >= 1.33 Then
                            MiX = 120
                            MiY = 120 / MuX * 0.955
                        Else
                            MiX = 90 * MuX
                            MiY = 86
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(0))
                        ' The landscape image is centred on (75, 59), the centre of the 122 × 88
                        ' mm frame at 14, 15.
                        e.Graphics.DrawImage(Img2, 15 + hoseiX + (60 - (MiX / 2)) + WX, 16 + (43 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                        If DrawPath(0, PrtPage) <> "" Then
                            Dim Img3 As Bitmap
                            Img3 = New Bitmap(DrawPath(0, PrtPage))
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                            e.Graphics.DrawImage(Img3, 15 + hoseiX + WX, 16, 120, 86)
                            Img3.Dispose()
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        WX = 0
                        If PT_Change(0, PrtPage) = True Then
                            WX = 62
                        End If
                        If D_Blank = True Then
                            ' The placeholder for the empty top frame starts at y 56, near its
                            ' middle.
                            PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, 56)
                        End If
                    End If
                    If FilePath(1, PrtPage) <> "" Then
                        WX = 0
                        If PT_Change(1, PrtPage) = True Then
                            WX = 62
                        End If

                        '写真
                        Dim BM2 As New Bitmap(FilePath(1, PrtPage))
                        tmpImg(1) = New Bitmap(BM2, 400 * PrintImgQ, 400 * PrintImgQ / (BM2.Width / BM2.Height))
                        BM2.Dispose()
                        If PhotoTurn(1, PrtPage) = 0 Then
                            tmpImg(1).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 1 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 2 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 3 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(1).Width / tmpImg(1).Height
                        If MuX >= 0.75 Then
                            MiX = 86
                            MiY = 90 / MuX
                        Else
                            MiX = 120 * MuX * 0.955
                            MiY = 120
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(1))
                        ' The portrait image is centred on (74, 205), the centre of the 88 × 122
                        ' mm frame at 30, 144.
                        e.Graphics.DrawImage(Img2, 31 + hoseiX + (43 - (MiX / 2)) + WX, 145 + (60 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                        If DrawPath(1, PrtPage) <> "" Then
                            Dim Img3 As Bitmap

                            Img3 = New Bitmap(DrawPath(1, PrtPage))
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                            e.Graphics.DrawImage(Img3, -3 + hoseiX + WX, 145, 154, 120)
                            Img3.Dispose()
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                            ' The white strips match the ones in the two-row layout, moved to the
                            ' lower frame's y of 145.
                            e.Graphics.FillRectangle(Brushes.White, New Rectangle(-3 + hoseiX + WX, 145, 34, 122))
                            e.Graphics.FillRectangle(Brushes.White, New Rectangle(117 + hoseiX + WX, 145, 40, 122))
                        End If
                    Else

                        WX = 0
                        If PT_Change(1, PrtPage) = True Then
                            WX = 62
                        End If
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, 201)
                        End If
                    End If
                    ' Both frames are drawn only after both images and the white strips, so no
                    ' strip can cover a frame edge.
                    WX = 0
                    If PT_Change(0, PrtPage) = True Then
                        WX = 62
                    End If
                    e.Graphics.DrawRectangle(pai, 14 + hoseiX + WX, 15, 122, 88)

                    WX = 0
                    If PT_Change(1, PrtPage) = True Then
                        WX = 62
                    End If
                    e.Graphics.DrawRectangle(pai, 30 + hoseiX + WX, 144, 88, 122)

                    On Error GoTo Err2
                    ' Each inset takes the 124 mm shift of its own slot's PT_Change, so the two
                    ' slots can be swapped independently.
                    WX = 0
                    If PT_Change(0, PrtPage) = True Then
                        WX = 124
                    End If
                    If Mamezu(0, PrtPage) = 1 Then
                        ' The top inset box sits at y 71, the bottom of the landscape row's text
                        ' column.
                        e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, 71, 46, 32)
                    End If
                    If MamePath(0, PrtPage) <> "" And Mamezu(0, PrtPage) = 1 Then
                        Dim BM3 As New Bitmap(MamePath(0, PrtPage))
                        tmpImg(0) = New Bitmap(BM3, 320 * PrintImgQ, 320 * PrintImgQ / (BM3.Width / BM3.Height))
                        BM3.Dispose()
                        If MameTurn(0, PrtPage) = 0 Then
                            tmpImg(0).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf MameTurn(0, PrtPage) = 1 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf MameTurn(0, PrtPage) = 2 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf MameTurn(0, PrtPage) = 3 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(0).Width / tmpImg(0).Height
                        If MuX >= 1.33 Then
                            MiX = 44.5
                            MiY = 44.5 / MuX * 0.93
                        Else
                            MiX = 31 * MuX
                            MiY = 31
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(0))
                        e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, 71 + (16 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                    End If

                    WX = 0
                    If PT_Change(1, PrtPage) = True Then
                        WX = 124
                    End If
                    If Mamezu(1, PrtPage) = 1 Then
                        ' The bottom inset box sits at y 216, 145 mm below the top one.
                        e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, 216, 46, 32)
                    End If
                    If MamePath(1, PrtPage) <> "" And Mamezu(1, PrtPage) = 1 Then
                        Dim BM3 As New Bitmap(MamePath(1, PrtPage))
                        tmpImg(1) = New Bitmap(BM3, 320 * PrintImgQ, 320 * PrintImgQ / (BM3.Width / BM3.Height))
                        BM3.Dispose()
                        If MameTurn(1, PrtPage) = 0 Then
                            tmpImg(1).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf MameTurn(1, PrtPage) = 1 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf MameTurn(1, PrtPage) = 2 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf MameTurn(1, PrtPage) = 3 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(1).Width / tmpImg(1).Height
                        If MuX >= 1.33 Then
                            MiX = 44.5
                            MiY = 44.5 / MuX * 0.93
                        Else
                            MiX = 31 * MuX
                            MiY = 31
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(1))
                        e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, 216 + (16 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                    End If

                    ' Title baselines are at 26 and 171 mm. The rows are 145 mm apart here, and so
                    ' are their underlines at 27 and 172 mm.
                    Ht = 26
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If

                        Wcm = 138
                        HH = 0
                        RTxtWord.Rtf = TextTmp(8, j, PrtPage)
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            HH = HH + LblText.Width
                        Next
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, Ht - LblText.Height * 0.254)
                            Wcm = Wcm + LblText.Width * (59 / HH)
                        Next
                        Ht = Ht + 145
                        FontF = D_TitleF
                        If D_TextLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        pai.Width = D_TextLine * 0.2
                        Select Case D_TextStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select
                        e.Graphics.DrawLine(pai, 139 + hoseiX - WX, 27 + 145 * j, 198 + hoseiX - WX, 27 + 145 * j)
                    Next

                    FontF = D_TextF
                    ' Row 0 rules from 38 mm down to 94. Row 1 resets Hcm to 239 and starts at
                    ' 183, so both rows keep the same 56 mm band for 8 lines.
                    Hcm = 94
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If

                        HH = 0
                        If Mamezu(j, PrtPage) = 1 Then
                            Hcm = Hcm - 19
                        End If

                        ' For j = 1, TextLine 8 and no inset, the loop runs 183 to 239 with step
                        ' (239 − 185)/7, rounded to 8, giving 8 lines.
                        For it = 38 + 145 * j - Mamezu(j, PrtPage) * 5 + (8 - TextLine(j, PrtPage)) To Hcm - Mamezu(j, PrtPage) * 5 Step (Hcm - (40 + 145 * j) - (8 - TextLine(j, PrtPage))) / (TextLine(j, PrtPage) - 1)
                            e.Graphics.DrawLine(pai, 139 + hoseiX - WX, it, 198 + hoseiX - WX, it)
                            Wcm = 138
                            WW = 0
                            RTxtWord.Rtf = TextTmp(HH, j, PrtPage)
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                WW = WW + LblText.Width
                            Next
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, it - LblText.Height * 0.254)
                                Wcm = Wcm + LblText.Width * (59 / WW)
                            Next
                            HH += 1
                        Next
                        Hcm = 94 + (j + 1) * 145
                    Next

                ' The mirror of layout 2: a portrait frame on top at y 16 and a landscape frame
                ' below at y 177.
                Case Is = 3 'begin Layout=4
                    FontF = D_TextF
                    On Error GoTo Err2
                    If D_PhotoLine = 0 Then
                        pai.Color = Color.White
                    Else
                        pai.Color = Color.Black
                    End If
                    pai.Width = D_PhotoLine * 0.2
                    Select Case D_PhotoStyle
                        Case = 1
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        Case = 2
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                        Case = 3
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        Case = 4
                            pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    End Select

                    If FilePath(0, PrtPage) <> "" Then
                        WX = 0
                        If PT_Change(0, PrtPage) = True Then
                            WX = 62
                        End If
                        '写真
                        Dim BM2 As New Bitmap(FilePath(0, PrtPage))
                        tmpImg(0) = New Bitmap(BM2, 400 * PrintImgQ, 400 * PrintImgQ / (BM2.Width / BM2.Height))
                        BM2.Dispose()
                        If PhotoTurn(0, PrtPage) = 0 Then
                            tmpImg(0).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 1 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 2 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf PhotoTurn(0, PrtPage) = 3 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(0).Width / tmpImg(0).Height
                        If MuX >= 0.75 Then
                            MiX = 86
                            MiY = 90 / MuX
                        Else
                            MiX = 120 * MuX * 0.955
                            MiY = 120
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(0))
                        ' The top portrait image is centred on (74, 77), the centre of the frame
                        ' at 30, 16.
                        e.Graphics.DrawImage(Img2, 31 + hoseiX + (43 - (MiX / 2)) + WX, 17 + (60 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                        If DrawPath(0, PrtPage) <> "" Then
                            Dim Img3 As Bitmap
                            Img3 = New Bitmap(DrawPath(0, PrtPage))
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                            e.Graphics.DrawImage(Img3, -3 + hoseiX + WX, 17, 154, 120)
                            Img3.Dispose()
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                            ' The white strips trim the top overlay to the portrait frame, as in
                            ' the two-row layout.
                            e.Graphics.FillRectangle(Brushes.White, New Rectangle(-3 + hoseiX + WX, 17, 34, 122))
                            e.Graphics.FillRectangle(Brushes.White, New Rectangle(117 + hoseiX + WX, 17, 40, 122))
                        End If
                    Else
                        WX = 0
                        If PT_Change(0, PrtPage) = True Then
                            WX = 62
                        End If
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, 73)
                        End If
                    End If
                    If FilePath(1, PrtPage) <> "" Then
                        WX = 0
                        If PT_Change(1, PrtPage) = True Then
                            WX = 62
                        End If

                        '写真
                        Dim BM2 As New Bitmap(FilePath(1, PrtPage))
                        tmpImg(1) = New Bitmap(BM2, 400 * PrintImgQ, 400 * PrintImgQ / (BM2.Width / BM2.Height))
                        BM2.Dispose()
                        If PhotoTurn(1, PrtPage) = 0 Then
                            tmpImg(1).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 1 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 2 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf PhotoTurn(1, PrtPage) = 3 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(1).Width / tmpImg(1).Height
                        If MuX >= 1.33 Then
                            MiX = 120
                            MiY = 120 / MuX * 0.955
                        Else
                            MiX = 90 * MuX
                            MiY = 86
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(1))
                        ' The bottom landscape image is centred on (75, 221), the centre of the
                        ' 122 × 88 mm frame at 14, 177.
                        e.Graphics.DrawImage(Img2, 15 + hoseiX + (60 - (MiX / 2)) + WX, 178 + (43 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                        If DrawPath(1, PrtPage) <> "" Then
                            Dim Img3 As New Bitmap(DrawPath(1, PrtPage))
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                            e.Graphics.DrawImage(Img3, 15 + hoseiX + WX, 178, 120, 86)
                            Img3.Dispose()
                            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        WX = 0
                        If PT_Change(1, PrtPage) = True Then
                            WX = 62
                        End If
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontF, 12), Brushes.DimGray, 68 + hoseiX + WX, 218)
                        End If
                    End If


                    WX = 0
                    If PT_Change(0, PrtPage) = True Then
                        WX = 62
                    End If
                    ' Frames come after the images and strips, as in layout 2.
                    e.Graphics.DrawRectangle(pai, 30 + hoseiX + WX, 16, 88, 122)

                    WX = 0
                    If PT_Change(1, PrtPage) = True Then
                        WX = 62
                    End If
                    e.Graphics.DrawRectangle(pai, 14 + hoseiX + WX, 177, 122, 88)

                    On Error GoTo Err2
                    WX = 0
                    If PT_Change(0, PrtPage) = True Then
                        WX = 124
                    End If
                    If Mamezu(0, PrtPage) = 1 Then
                        ' The top inset box sits at y 88, lower than in layout 2 because the top
                        ' row here is the taller portrait frame.
                        e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, 88, 46, 32)
                    End If
                    If MamePath(0, PrtPage) <> "" And Mamezu(0, PrtPage) = 1 Then
                        Dim BM3 As New Bitmap(MamePath(0, PrtPage))
                        tmpImg(0) = New Bitmap(BM3, 320 * PrintImgQ, 320 * PrintImgQ / (BM3.Width / BM3.Height))
                        BM3.Dispose()
                        If MameTurn(0, PrtPage) = 0 Then
                            tmpImg(0).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf MameTurn(0, PrtPage) = 1 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf MameTurn(0, PrtPage) = 2 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf MameTurn(0, PrtPage) = 3 Then
                            tmpImg(0).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(0).Width / tmpImg(0).Height
                        If MuX >= 1.33 Then
                            MiX = 44.5
                            MiY = 44.5 / MuX * 0.93
                        Else
                            MiX = 31 * MuX
                            MiY = 31
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(0))
                        e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, 88 + (16 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                    End If
                    WX = 0
                    If PT_Change(1, PrtPage) = True Then
                        WX = 124
                    End If
                    If Mamezu(1, PrtPage) = 1 Then
                        ' The bottom inset box sits at y 233.
                        e.Graphics.DrawRectangle(pai, 145 + hoseiX - WX, 233, 46, 32)
                    End If
                    If MamePath(1, PrtPage) <> "" And Mamezu(1, PrtPage) = 1 Then
                        Dim BM3 As New Bitmap(MamePath(1, PrtPage))
                        tmpImg(1) = New Bitmap(BM3, 320 * PrintImgQ, 320 * PrintImgQ / (BM3.Width / BM3.Height))
                        BM3.Dispose()
                        If MameTurn(1, PrtPage) = 0 Then
                            tmpImg(1).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                        ElseIf MameTurn(1, PrtPage) = 1 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf MameTurn(1, PrtPage) = 2 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf MameTurn(1, PrtPage) = 3 Then
                            tmpImg(1).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        Dim MuX As Single
                        Dim MiX, MiY As Single
                        MuX = tmpImg(1).Width / tmpImg(1).Height
                        If MuX >= 1.33 Then
                            MiX = 44.5
                            MiY = 44.5 / MuX * 0.93
                        Else
                            MiX = 31 * MuX
                            MiY = 31
                        End If

                        Dim Img2 As Bitmap
                        Img2 = New Bitmap(tmpImg(1))
                        e.Graphics.DrawImage(Img2, 146 + hoseiX + (22 - (MiX / 2)) - WX, 233 + (16 - (MiY / 2)), MiX, MiY)
                        Img2.Dispose()
                    End If

                    ' Title baselines are at 43 and 188 mm, 145 mm apart.
                    Ht = 43
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If

                        Wcm = 138
                        HH = 0
                        RTxtWord.Rtf = TextTmp(8, j, PrtPage)
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            HH = HH + LblText.Width
                        Next
                        For i = 0 To RTxtWord.TextLength
                            RTxtWord.SelectionStart = i
                            RTxtWord.SelectionLength = 1
                            LblText.Text = RTxtWord.SelectedText
                            LblText.Font = RTxtWord.SelectionFont
                            PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, Ht - LblText.Height * 0.254)
                            Wcm = Wcm + LblText.Width * (59 / HH)
                        Next
                        Ht = Ht + 145
                        FontF = D_TitleF
                        If D_TextLine = 0 Then
                            pai.Color = Color.White
                        Else
                            pai.Color = Color.Black
                        End If
                        pai.Width = D_TextLine * 0.2
                        Select Case D_TextStyle
                            Case = 1
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            Case = 2
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                            Case = 3
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                            Case = 4
                                pai.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                        End Select
                        e.Graphics.DrawLine(pai, 139 + hoseiX - WX, 44 + 145 * j, 198 + hoseiX - WX, 44 + 145 * j)
                    Next

                    FontF = D_TextF
                    ' Row 0 rules 55 to 111 mm. Row 1 resets Hcm to 256 and starts at 200.
                    Hcm = 111
                    For j = 0 To 1
                        WX = 0
                        If PT_Change(j, PrtPage) = True Then
                            WX = 124
                        End If

                        HH = 0
                        If Mamezu(j, PrtPage) = 1 Then
                            Hcm = Hcm - 19
                        End If

                        For it = 55 + 145 * j - Mamezu(j, PrtPage) * 5 + (8 - TextLine(j, PrtPage)) To Hcm - Mamezu(j, PrtPage) * 5 Step (Hcm - (57 + 145 * j) - (8 - TextLine(j, PrtPage))) / (TextLine(j, PrtPage) - 1)
                            e.Graphics.DrawLine(pai, 139 + hoseiX - WX, it, 198 + hoseiX - WX, it)
                            Wcm = 138
                            WW = 0
                            RTxtWord.Rtf = TextTmp(HH, j, PrtPage)
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                WW = WW + LblText.Width
                            Next
                            For i = 0 To RTxtWord.TextLength
                                RTxtWord.SelectionStart = i
                                RTxtWord.SelectionLength = 1
                                LblText.Text = RTxtWord.SelectedText
                                LblText.Font = RTxtWord.SelectionFont
                                PrtString(e.Graphics, LblText.Text, New System.Drawing.Font(LblText.Font.Name, LblText.Font.Size - 1, LblText.Font.Style), New SolidBrush(RTxtWord.SelectionColor), Wcm + hoseiX - WX, it - LblText.Height * 0.254)
                                Wcm = Wcm + LblText.Width * (59 / WW)
                            Next
                            HH += 1
                        Next
                        Hcm = 111 + (j + 1) * 145
                    Next

            End Select

            ' The scaled bitmaps left in tmpImg by this page are released before the next half or
            ' page. This runs for all three entries, even in layouts that filled only two.
            For j = 0 To 2
                tmpImg(j).Dispose()
            Next

            ' The page number is placed in absolute sheet coordinates and ignores hoseiX. It is
            ' shifted only by hoseiP.
            If D_PagePrint = True Then
                FontF = D_TextF
                If RyoumenH Mod 2 = 1 Then
                    If Ryomen = True Then
                        ' With Ryomen on and odd RyoumenH, the number moves from x 185 to x 4, the
                        ' other side of the page.
                        hoseiP = -181
                    End If
                    If D_PrintSize = "A3" Then
                        ' On A3 this overrides the Ryomen value, putting an odd-RyoumenH number at
                        ' x 214, just right of the 200 mm middle of the sheet.
                        hoseiP = 29
                    End If
                End If
                ' The printed number is D_CountStart + PrtPage − 1. For example, D_CountStart 1
                ' and PrtPage 3 print "- 3 -".
                PrtString(e.Graphics, "- " & (D_CountStart + PrtPage - 1) & " -", New Font(FontF, 10), Brushes.Black, 185 + hoseiP, 277)
            End If

            ' On A3, while pages remain, the page and parity counters move on and the loop
            ' continues to the right half, which draws the next page.
            If PrtPage < LastPrtPage And D_PrintSize = "A3" Then
                PrtPage = PrtPage + 1
                RyoumenH = RyoumenH + 1
            Else
                ' On A3 the last page ends the job here, on either half, without setting
                ' HasMorePages.
                If D_PrintSize = "A3" Then
                    Exit Sub
                End If
                ' Non-A3 sizes take one page per sheet: the counters advance and the half loop is
                ' left.
                PrtPage = PrtPage + 1
                RyoumenH = RyoumenH + 1
                Exit For
            End If

        Next
        ' PrtPage stands one past the page just drawn, so it is stepped back to test whether that
        ' page was the last. For example, with page 4 drawn and LastPrtPage 5, PrtPage goes 5 → 4
        ' → 5 again, and page 5 is checked below.
        PrtPage = PrtPage - 1
        If PrtPage < LastPrtPage Then
            PrtPage = PrtPage + 1
            ' The following page is checked for content the same way as at the top, so an empty
            ' page at the end is never started.
            DrawData = FilePath(1, PrtPage) & FilePath(2, PrtPage) & FilePath(0, PrtPage)
            For i = 0 To 2
                RTxtWord.Rtf = TextData(i, PrtPage)
                DrawData = DrawData & RTxtWord.Text
                RTxtWord.Rtf = PhotoTitle(i, PrtPage)
                DrawData = DrawData & RTxtWord.Text
            Next
            If DrawData = "" And PrtPage = LastPrtPage Then
                Exit Sub
            End If
            ' Only now is another PrintPage event requested, and PrtPage already names the page it
            ' will draw.
            e.HasMorePages = True
        End If

        ' Leaves before Err2, so the handler body only runs after an error.
        Exit Sub
Err2:
        ' Continues at the statement after the one that raised the error. The scaled bitmaps are
        ' dropped first, so the statements after an image file that could not be read find no
        ' bitmap of an earlier slot or page to draw, and its slot stays empty.
        Array.Clear(tmpImg, 0, tmpImg.Length)
        Resume Next
    End Sub
End Class
