' Prints index mount sheets. Each sheet holds up to six album pages in three columns and two rows,
' and each page is a column of photo frames with captions, an optional page number and optional
' handwritten overlays. The PrintPage handler reads the page data from form-level arrays indexed
' by slot and page, such as paths, rotation, overlay paths, caption RTF and layout code. It
' advances the shared counter PrtPage as it draws, so the job must start with PrtPage on the first
' page to print. Each call draws one sheet and asks for another unless it stopped at LastPrtPage
' or the next page is an empty MaxPage.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form

	'--------------------------------------------------------------------------------
	'　索引台紙印刷
	'--------------------------------------------------------------------------------
	Private Sub PrtIndexPage_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrtIndexPage.PrintPage
		Dim j As Short
		Dim Cnt As Short
		' Yoko counts the six page positions on the sheet; it is only a loop counter, and the
		' drawn page always comes from PrtPage.
		Dim Yoko As Short
		' Ximg and Yimg are the fitted photo size in millimetres, and ImgRate is width over height
		' after rotation.
		Dim Ximg, Yimg As Single
		Dim ImgRate As Single
		' tmpbmp holds the full-size photo only until the scaled copy is made in the form-level
		' tmpImg array, which is indexed by slot and reused on every page.
		Dim tmpbmp As Bitmap
        Dim drwBmp As Bitmap    '手書きビットマップ
		' X_Pos and Y_Pos are the top-left of the current page column in millimetres, and Ypos is
		' the top of the frame being drawn in that column.
		Dim X_Pos, Y_Pos As Short
		Dim Ypos As Short
        Dim penBlack As Pen     '黒ペン作成
		Dim FontName As String
		
		Dim tmpPath As String
		
		
		' Every coordinate, size and pen width below is in millimetres, so a 52 by 38 frame prints
		' 52 mm wide at any printer resolution, and the 0.2 pen is 0.2 mm.
		e.Graphics.PageUnit = GraphicsUnit.Millimeter	'単位をミリ
		
		'黒ペン作成
		penBlack = New Pen(Color.Black, 0.2)
		
		' One string is built from the three photo paths and the plain text of the three text and
		' title entries of the current page; it is empty only when the page has neither photo nor
		' text.
		tmpPath = FilePath(1, PrtPage) & FilePath(2, PrtPage) & FilePath(0, PrtPage)
		
		For j = 0 To 2
            ' RTxtWord converts RTF to text here: setting Rtf and reading Text drops the
            ' formatting, so only visible characters count in the emptiness test.
            RTxtWord.Rtf = TextData(j, PrtPage)
            tmpPath = tmpPath & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(j, PrtPage)
            tmpPath = tmpPath & RTxtWord.Text
		Next 
		' An empty page that is also MaxPage draws nothing and leaves HasMorePages False, so no
		' further sheet is requested; an empty page anywhere else is still printed.
		If tmpPath = "" And PrtPage = MaxPage Then Exit Sub
		
		' The first page sits 23 mm from the left and 5 mm from the top; later positions move 62
		' mm right, and the second row starts at 145 mm.
		X_Pos = 23
		Y_Pos = 5
		' D_TitleF is the font face for the page numbers, captions and blank-slot text.
		FontName = D_TitleF	 'P.N.フォント設定
		For Yoko = 0 To 5
			' PageLayout chooses the frames: 0 gives three landscape 52 by 38 frames, 1 gives two
			' portrait 38 by 52 frames, 2 gives landscape then portrait, and 3 gives portrait then
			' landscape; any other value draws nothing but still uses up a position.
			Select Case PageLayout(PrtPage)
				'標準2枚
				Case 0 ' 52*38
					'上のライン書く
					e.Graphics.DrawLine(penBlack, X_Pos - 7, Y_Pos, X_Pos, Y_Pos)
					'ページ番号書く
                    If D_PagePrint = True Then
                        ' Numbers count from D_CountStart, so with D_CountStart 1 the first page
                        ' prints P.1, and with D_CountStart 10 page 3 prints P.12.
                        PrtString(e.Graphics, "P." & (D_CountStart + PrtPage - 1), New Font(FontName, 7), Brushes.Black, X_Pos - 7, Y_Pos + 1)
                    End If
                    Cnt = 0
                    ' The 46 mm step gives frames at Y_Pos, Y_Pos+46 and Y_Pos+92 for slots 0, 1
                    ' and 2, and each 38 mm frame leaves room below for its caption and the rule
                    ' at +42.
                    For Ypos = Y_Pos To Y_Pos + 92 Step 46
                        e.Graphics.DrawRectangle(penBlack, X_Pos, Ypos, 52, 38)     '枠
                        e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 42, X_Pos + 52, Ypos + 42) 'タイトル用の線
                        ' Trapping begins only when this statement first runs, so a failure in the
                        ' emptiness test at the top is not caught by FlmError; after that it stays
                        ' active for the rest of the sheet, including the test after the loop.
                        On Error GoTo FlmError
                        If FilePath(Cnt, PrtPage) <> "" Then
                            tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                            ' The photo is rescaled to a width of 200*PrintImgQ pixels, with the
                            ' height following its aspect ratio; with PrintImgQ 2, a 3000 by 2000
                            ' photo becomes 400 by 267.
                            tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                            ' The full-size bitmap is released at once, and only the scaled copy
                            ' is kept.
                            tmpbmp.Dispose()
                            ' PhotoTurn gives clockwise quarter turns applied after scaling;
                            ' values 1 and 3 swap width and height, which is why the ratio is
                            ' measured only afterwards.
                            Select Case PhotoTurn(Cnt, PrtPage)
                                Case 0
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                                Case 1
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                                Case 2
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                                Case 3
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End Select
                            ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                            ' The photo is fitted into the 50 by 36 inner area: from 1.33 wide the
                            ' width is 50 and the height shrinks a further 4.5 percent, and
                            ' otherwise the height is 36; a 3:2 photo prints 50 by 31.8, a 4:3
                            ' photo 50 by 35.8, and a 3:4 photo 27 by 36.
                            If ImgRate >= 1.33 Then
                                Ximg = 50 : Yimg = (50 / ImgRate) * 0.955
                            Else
                                Ximg = 36 * ImgRate : Yimg = 36
                            End If
                            ' The photo is centred on the point 25, 18 from the inner corner one
                            ' millimetre inside the frame, so the 27 mm portrait above starts at
                            ' X_Pos+12.5.
                            e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 1 + (25 - (Ximg / 2)), Ypos + 1 + (18 - (Yimg / 2)), Ximg, Yimg)      '写真
                            If DrawPath(Cnt, PrtPage) <> "" Then
                                ' The overlay is stretched over the whole 50 by 36 inner area
                                ' whatever size the photo was fitted to, so it lines up with the
                                ' frame and not with the photo.
                                drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                                ' Nearest-neighbour keeps the overlay pixels hard-edged, and the
                                ' mode goes back to Default straight after so the next photo is
                                ' smoothed as usual.
                                e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                                e.Graphics.DrawImage(drwBmp, X_Pos + 1, Ypos + 1, 50, 36)     '手書き
                                drwBmp.Dispose()
                                e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                            End If
                        Else
                            ' An empty slot shows the D_Yohaku text in grey near the frame centre
                            ' only when D_Blank is set; otherwise it stays an empty outline.
                            If D_Blank = True Then
                                PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 23, Ypos + 18)
                            End If
                        End If
                        ' The caption is TextTmp entry 8 for this slot and page, turned into plain
                        ' text and placed 1 mm below the frame, above the rule.
                        RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                        PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 39)
                        Cnt = Cnt + 1
                    Next 
				' The two portrait frames are indented 7 mm so the 38 mm width sits centred in the
				' 52 mm column; the top rule therefore runs to X_Pos+7.
				Case 1 ' 38*52
					e.Graphics.DrawLine(penBlack, X_Pos - 7, Y_Pos, X_Pos + 7, Y_Pos)
					'ページ番号書く
					If D_PagePrint = True Then
						PrtString(e.Graphics, "P." & (D_CountStart + PrtPage - 1), New Font(FontName, 7), Brushes.Black, X_Pos - 7, Y_Pos + 1)
					End If
                    Cnt = 0
                    ' Frames sit at Y_Pos and Y_Pos+78 for slots 0 and 1, and slot 2 is not drawn
                    ' in this layout; each 52 mm frame has its caption at +53 and its rule at +56.
                    For Ypos = Y_Pos To Y_Pos + 78 Step 78
                        e.Graphics.DrawRectangle(penBlack, X_Pos + 7, Ypos, 38, 52)
                        ' The rule spans the full 52 mm column even though the frame above it is
                        ' indented.
                        e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 56, X_Pos + 52, Ypos + 56) 'タイトル用の線
                        On Error GoTo FlmError
                        If FilePath(Cnt, PrtPage) <> "" Then
                            tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                            tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                            tmpbmp.Dispose()
                            Select Case PhotoTurn(Cnt, PrtPage)
                                Case 0
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                                Case 1
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                                Case 2
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                                Case 3
                                    tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                            End Select
                            ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                            ' The photo is fitted into the 36 by 50 inner area: from 0.75 wide the
                            ' width is 36 and the height is 36/ratio divided by 0.96, and
                            ' otherwise the height is 50 and the width is 50*ratio*0.96; a 3:4
                            ' photo fills 36 by 50 exactly, a 4:3 photo prints 36 by 28.1, and a
                            ' 0.6 photo prints 28.8 by 50.
                            If ImgRate >= 0.75 Then
                                Ximg = 36 : Yimg = (36 / ImgRate) / 0.96
                            Else
                                Ximg = (50 * ImgRate) * 0.96 : Yimg = 50
                            End If
                            ' The photo is centred on the point 18, 25 from the inner corner at
                            ' X_Pos+8, one millimetre inside the indented frame.
                            e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 8 + (18 - (Ximg / 2)), Ypos + 1 + (25 - (Yimg / 2)), Ximg, Yimg)      '写真
                            If DrawPath(Cnt, PrtPage) <> "" Then
                                drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                                e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                                e.Graphics.DrawImage(drwBmp, X_Pos + 8, Ypos + 1, 36, 50)      '手書き
                                drwBmp.Dispose()
                                e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                            End If
                        Else
                            If D_Blank = True Then
                                ' Blank text for a portrait frame goes near its centre at
                                ' X_Pos+25, Ypos+23.
                                PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 25, Ypos + 23)
                            End If
                        End If
                        RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                        PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 53)
                        Cnt = Cnt + 1
                    Next
				' Written out frame by frame: slot 0 is landscape at Y_Pos and slot 1 is portrait
				' below it, each fitted by the same rules as the matching layout above.
				Case 2 ' 52*38 38*52
					e.Graphics.DrawLine(penBlack, X_Pos - 7, Y_Pos, X_Pos + 7, Y_Pos)
					'ページ番号書く
					If D_PagePrint = True Then
						PrtString(e.Graphics, "P." & (D_CountStart + PrtPage - 1), New Font(FontName, 7), Brushes.Black, X_Pos - 7, Y_Pos + 1)
					End If
                    Cnt = 0
                    Ypos = Y_Pos
                    e.Graphics.DrawRectangle(penBlack, X_Pos, Ypos, 52, 38)         '枠
                    e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 42, X_Pos + 52, Ypos + 42) 'タイトル用の線
                    On Error GoTo FlmError
                    If FilePath(Cnt, PrtPage) <> "" Then
                        tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                        tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                        tmpbmp.Dispose()
                        Select Case PhotoTurn(Cnt, PrtPage)
                            Case 0
                                tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            Case 1
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Case 2
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            Case 3
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End Select
                        ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                        If ImgRate >= 1.33 Then
                            Ximg = 50 : Yimg = (50 / ImgRate) * 0.955
                        Else
                            Ximg = 36 * ImgRate : Yimg = 36
                        End If
                        e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 1 + (25 - (Ximg / 2)), Ypos + 1 + (18 - (Yimg / 2)), Ximg, Yimg)      '写真
                        If DrawPath(Cnt, PrtPage) <> "" Then
                            drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                            e.Graphics.DrawImage(drwBmp, X_Pos + 1, Ypos + 1, 50, 36)     '手書きイメージ
                            drwBmp.Dispose()
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 23, Ypos + 18)
                        End If
                    End If
                    RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                    PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 39)
                    Cnt = 1
                    ' The 78 mm drop matches the second frame of layout 1, so portrait frames line
                    ' up across pages of different layouts.
                    Ypos = Ypos + 78
                    e.Graphics.DrawRectangle(penBlack, X_Pos + 7, Ypos, 38, 52)
                    e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 56, X_Pos + 52, Ypos + 56) 'タイトル用の線
                    On Error GoTo FlmError
                    If FilePath(Cnt, PrtPage) <> "" Then
                        tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                        tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                        tmpbmp.Dispose()
                        Select Case PhotoTurn(Cnt, PrtPage)
                            Case 0
                                tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            Case 1
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Case 2
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            Case 3
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End Select
                        ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                        If ImgRate >= 0.75 Then
                            Ximg = 36 : Yimg = (36 / ImgRate) / 0.96
                        Else
                            Ximg = (50 * ImgRate) * 0.96 : Yimg = 50
                        End If
                        e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 8 + (18 - (Ximg / 2)), Ypos + 1 + (25 - (Yimg / 2)), Ximg, Yimg)      '写真
                        If DrawPath(Cnt, PrtPage) <> "" Then
                            drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                            e.Graphics.DrawImage(drwBmp, X_Pos + 8, Ypos + 1, 36, 50)           '手書き
                            drwBmp.Dispose()
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 25, Ypos + 23)
                        End If
                    End If
                    RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                    PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 53)
                ' Slot 0 is portrait at Y_Pos and slot 1 is landscape below it.
                Case 3 ' 38*52 52*38
					e.Graphics.DrawLine(penBlack, X_Pos - 7, Y_Pos, X_Pos + 7, Y_Pos)
					'ページ番号書く
					If D_PagePrint = True Then
						PrtString(e.Graphics, "P." & (D_CountStart + PrtPage - 1), New Font(FontName, 7), Brushes.Black, X_Pos - 7, Y_Pos + 1)
					End If
                    Cnt = 0
                    Ypos = Y_Pos
                    e.Graphics.DrawRectangle(penBlack, X_Pos + 7, Ypos, 38, 52)
                    e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 56, X_Pos + 52, Ypos + 56) 'タイトル用の線
                    On Error GoTo FlmError
                    If FilePath(Cnt, PrtPage) <> "" Then
                        tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                        tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                        tmpbmp.Dispose()
                        Select Case PhotoTurn(Cnt, PrtPage)
                            Case 0
                                tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            Case 1
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Case 2
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            Case 3
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End Select
                        ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                        If ImgRate >= 0.75 Then
                            Ximg = 36 : Yimg = (36 / ImgRate) / 0.96
                        Else
                            Ximg = (50 * ImgRate) * 0.96 : Yimg = 50
                        End If
                        e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 8 + (18 - (Ximg / 2)), Ypos + 1 + (25 - (Yimg / 2)), Ximg, Yimg)      '写真
                        If DrawPath(Cnt, PrtPage) <> "" Then
                            drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                            e.Graphics.DrawImage(drwBmp, X_Pos + 8, Ypos + 1, 36, 50)           '手書き
                            drwBmp.Dispose()
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 25, Ypos + 23)
                        End If
                    End If
                    RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                    PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 53)
                    Cnt = 1
                    ' The 92 mm drop clears the portrait frame and its caption at +56, and matches
                    ' the third frame of layout 0 so the bottom frames align.
                    Ypos = Ypos + 92
                    e.Graphics.DrawRectangle(penBlack, X_Pos, Ypos, 52, 38)
                    e.Graphics.DrawLine(penBlack, X_Pos, Ypos + 42, X_Pos + 52, Ypos + 42) 'タイトル用の線
                    On Error GoTo FlmError
                    If FilePath(Cnt, PrtPage) <> "" Then
                        tmpbmp = New Bitmap(FilePath(Cnt, PrtPage))
                        tmpImg(Cnt) = New Bitmap(tmpbmp, 200 * PrintImgQ, 200 * PrintImgQ / (tmpbmp.Width / tmpbmp.Height))
                        tmpbmp.Dispose()
                        Select Case PhotoTurn(Cnt, PrtPage)
                            Case 0
                                tmpImg(Cnt).RotateFlip(RotateFlipType.RotateNoneFlipNone)
                            Case 1
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Case 2
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate180FlipNone)
                            Case 3
                                tmpImg(Cnt).RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End Select
                        ImgRate = tmpImg(Cnt).Width / tmpImg(Cnt).Height
                        If ImgRate >= 1.33 Then
                            Ximg = 50 : Yimg = (50 / ImgRate) * 0.955
                        Else
                            Ximg = 36 * ImgRate : Yimg = 36
                        End If
                        e.Graphics.DrawImage(tmpImg(Cnt), X_Pos + 1 + (25 - (Ximg / 2)), Ypos + 1 + (18 - (Yimg / 2)), Ximg, Yimg)      '写真
                        If DrawPath(Cnt, PrtPage) <> "" Then
                            drwBmp = New Bitmap(DrawPath(Cnt, PrtPage))     '手書きイメージを読み込む
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor  '補間方法をドット表示に
                            e.Graphics.DrawImage(drwBmp, X_Pos + 1, Ypos + 1, 50, 36)      '手書き
                            drwBmp.Dispose()
                            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Default
                        End If
                    Else
                        If D_Blank = True Then
                            PrtString(e.Graphics, D_Yohaku, New Font(FontName, 8), Brushes.DimGray, X_Pos + 23, Ypos + 18)
                        End If
                    End If
                    RTxtWord.Rtf = TextTmp(8, Cnt, PrtPage)
                    PrtString(e.Graphics, RTxtWord.Text, New Font(FontName, 8), Brushes.Black, X_Pos, Ypos + 39)
            End Select
			' Stopping at LastPrtPage returns before PrtPage advances and without setting
			' HasMorePages, so this sheet ends the job even if positions remain.
			If PrtPage = LastPrtPage Then Exit Sub '終了
			
			' PrtPage advances once for each position used, so the next call resumes with the page
			' after the last one drawn here.
			PrtPage = PrtPage + 1
			' Positions run 23, 85, 147 along the top row, then jump to 23, 145 for the second
			' row; after the sixth page X_Pos is moved on but no longer used.
			If X_Pos = 147 And Y_Pos = 5 Then
				X_Pos = 23
				Y_Pos = 145
			Else
				X_Pos = X_Pos + 62
			End If
		Next 
		
		' PrtPage now names the first page of the next sheet, and the same emptiness test decides
		' whether that sheet is needed.
		tmpPath = FilePath(1, PrtPage) & FilePath(2, PrtPage) & FilePath(0, PrtPage)
		For j = 0 To 2
            RTxtWord.Rtf = TextData(j, PrtPage)
            tmpPath = tmpPath & RTxtWord.Text
            RTxtWord.Rtf = PhotoTitle(j, PrtPage)
            tmpPath = tmpPath & RTxtWord.Text
		Next 
		If tmpPath = "" And PrtPage = MaxPage Then Exit Sub
		
		' Otherwise another PrintPage call is requested, which starts the next sheet from the
		' advanced PrtPage.
		e.HasMorePages = True
        ' Returning here keeps normal flow out of the error handler below.
        Exit Sub
' Any runtime error after the first On Error line lands here and resumes at the statement after
' the one that failed, so one unreadable photo or overlay file does not stop the sheet. The scaled
' photos are dropped first, so the statements after a photo that could not be read find no photo
' of an earlier slot or page to draw, and its slot stays empty.
FlmError:
        Array.Clear(tmpImg, 0, tmpImg.Length)
        Resume Next
    End Sub
End Class
