' Prints the cover sheet by drawing, in millimetres, a fixed frame, rules and text taken from the
' form's text boxes and fields. Short fields are split into single characters and spread evenly
' across a fixed span. Free-text fields are first put into LblText so that its pixel width can
' choose a smaller print size. Date numbers are shifted left by their length so that they end near
' a fixed point. Every x coordinate gets D_Left added, which moves the whole layout sideways when
' that offset is set.
Imports System.Drawing.Printing

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub PrtCoverPage_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrtCoverPage.PrintPage

        '外枠線ペン
        '------------------------------------------------------------------------------------------------
        '枠線ペン
        '枠線色設定（黒）

        '単位はミリとする
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' With PageUnit set to millimetres, this 0.8 width is 0.8 mm. Each later change to
        ' myPen.Width applies only to the lines drawn after it.
        Dim myPen As New System.Drawing.Pen(Color.Black, 0.8!)

        '表紙（用紙がA3の場合）
        Dim D As Short

        Dim D_F(10) As String
        Dim D_FF As String
        Dim FF As String

        Dim D_Left As Short

        ' Only this combination sets D_Left. Otherwise it stays 0, and the layout sits at the x
        ' positions written below; with it, every x moves 210 mm to the right.
        If D_PrintSizeC = "A3" And D_CoverP = 1 Then
            D_Left = 210
        End If

        '外枠
        e.Graphics.DrawRectangle(myPen, 21 + D_Left, 24, 169, 244)
        ' The outer frame was drawn at 0.8 before this line; the two rules under the headings use
        ' 0.5.
        myPen.Width = 0.5
        '工事件名下の線
        e.Graphics.DrawLine(myPen, 64 + D_Left, 70, 155 + D_Left, 70)

        e.Graphics.DrawLine(myPen, 64 + D_Left, 243, 180 + D_Left, 243)

        myPen.Width = 0.2

        '工事内容
        e.Graphics.DrawLine(myPen, 63 + D_Left, 102, 180 + D_Left, 102)
        '工事場所
        e.Graphics.DrawLine(myPen, 63 + D_Left, 124, 180 + D_Left, 124)
        '発注者名
        e.Graphics.DrawLine(myPen, 63 + D_Left, 146, 180 + D_Left, 146)
        '工事場所
        e.Graphics.DrawLine(myPen, 63 + D_Left, 168, 180 + D_Left, 168)

        '工期線
        e.Graphics.DrawLine(myPen, 95 + D_Left, 190, 180 + D_Left, 190)
        e.Graphics.DrawLine(myPen, 95 + D_Left, 208, 180 + D_Left, 208)

        '-----------------------------------------------------------------------------------------
        '工事件名
        D_FF = D_CoverF
        ' D_FF holds the font name for all spread-out fields; it is switched to D_CoverText
        ' further down for the free-text fields.
        FF = txtTitle2.Text

        '一文字しか入っていないときは、文字が２文字になってしまう。全角２文字と認識されているのか？
        If Len(FF) = 1 Then
            ' Padding makes Len(FF) - 1 at least 1, so the step below never divides by zero. The
            ' space fills the second slot.
            FF = FF + " "
        End If

        ' Each pass copies the first remaining character into D_F(D) and drops it from FF, so D_F
        ' ends up holding the text in order and FF ends up empty. D_F has slots 0 to 10.
        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        '一文字しか入っていないときは、文字が２文字になってしまう。全角２文字と認識されているのか？
        Dim V_D As Short
        V_D = 0
        ' FF was used up by the split loop, so it is read again to get the length that the spacing
        ' needs.
        FF = txtTitle2.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        ' D is a Short, so the step 78 / (n - 1) is rounded to whole millimetres. With 4
        ' characters the step is 26, and they print at x 64, 90, 116 and 142. With empty text the
        ' step is -78, the loop never runs and nothing is printed.
        For D = 64 + D_Left To 144 + D_Left Step 78 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 24), Brushes.Black, D, 60)
            V_D = V_D + 1
        Next

        '工事番号
        FF = txtKouNo.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtKouNo.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        ' The same spreading over a narrower span, about 18 mm. With 3 characters the step is 9,
        ' giving x 35, 44 and 53, after which 62 passes the limit of 54.
        For D = 35 + D_Left To 54 + D_Left Step 18 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 96)
            V_D = V_D + 1

        Next
        '工事名
        FF = txtKouName.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtKouName.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 35 + D_Left To 54 + D_Left Step 18 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 118)
            V_D = V_D + 1

        Next
        '工事箇所
        FF = txtKouKasyo.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtKouKasyo.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 35 + D_Left To 54 + D_Left Step 18 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 140)
            V_D = V_D + 1

        Next
        '工種・工程
        FF = txtKouAdd.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtKouAdd.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 35 + D_Left To 54 + D_Left Step 18 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 162)
            V_D = V_D + 1

        Next
        '工期
        FF = txtKouki.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtKouki.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If


        For D = 35 + D_Left To 54 + D_Left Step 18 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 184)
            V_D = V_D + 1

        Next
        '施工業者
        FF = txtSekou.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtSekou.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If


        ' This span starts at 33 and uses 19 mm. With 2 characters the step is 19, giving x 33 and
        ' 52.
        For D = 33 + D_Left To 54 + D_Left Step 19 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 14), Brushes.Black, D, 237)
            V_D = V_D + 1

        Next
        '担当者
        FF = txtChaku.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtChaku.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        ' The two date-row labels use a 16 mm span at 12 pt. With 3 characters the step is 8,
        ' giving x 70, 78 and 86, on y 185 here and y 203 below.
        For D = 70 + D_Left To 89 + D_Left Step 16 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 12), Brushes.Black, D, 185)
            V_D = V_D + 1

        Next
        '施工日
        FF = txtShun.Text
        If Len(FF) = 1 Then
            FF = FF + " "
        End If

        For D = 0 To Len(FF) - 1
            D_F(D) = Microsoft.VisualBasic.Left(FF, 1)
            FF = Microsoft.VisualBasic.Right(FF, Len(FF) - 1)
        Next

        V_D = 0
        FF = txtShun.Text

        If Len(FF) = 1 Then
            FF = FF + " "
        End If


        For D = 70 + D_Left To 89 + D_Left Step 16 / (Len(FF) - 1)
            PrtString(e.Graphics, D_F(V_D), New System.Drawing.Font(D_FF, 12), Brushes.Black, D, 203)
            V_D = V_D + 1

        Next
        '担当者用----------------------------------------------------------------------------

        '年号
        PrtString(e.Graphics, txtNengo.Text, New System.Drawing.Font(D_FF, 12), Brushes.Black, 105 + D_Left, 185)
        ' The fixed year, month and day units sit at x 131, 153 and 174. The numbers drawn further
        ' down end just left of these.
        PrtString(e.Graphics, "年", New System.Drawing.Font(D_FF, 12), Brushes.Black, 131 + D_Left, 185)
        '月日
        PrtString(e.Graphics, "月", New System.Drawing.Font(D_FF, 12), Brushes.Black, 153 + D_Left, 185)
        PrtString(e.Graphics, "日", New System.Drawing.Font(D_FF, 12), Brushes.Black, 174 + D_Left, 185)

        '施工日用----------------------------------------------------------------------------

        '年号
        PrtString(e.Graphics, txtNengo.Text, New System.Drawing.Font(D_FF, 12), Brushes.Black, 105 + D_Left, 203)
        PrtString(e.Graphics, "年", New System.Drawing.Font(D_FF, 12), Brushes.Black, 131 + D_Left, 203)
        '月日
        PrtString(e.Graphics, "月", New System.Drawing.Font(D_FF, 12), Brushes.Black, 153 + D_Left, 203)
        PrtString(e.Graphics, "日", New System.Drawing.Font(D_FF, 12), Brushes.Black, 174 + D_Left, 203)

        ' The same txtNengo text is also printed on the number row at y 96, with txtNendo after
        ' it.
        PrtString(e.Graphics, txtNengo.Text, New System.Drawing.Font(D_FF, 12), Brushes.Black, 69 + D_Left, 96)
        PrtString(e.Graphics, txtNendo.Text, New System.Drawing.Font(D_FF, 12), Brushes.Black, 96 + D_Left, 96)
        '-----------------------------------------------------------------------------------------

        '発注者、工事件名、場所、住所

        D_FF = D_CoverText
        ' LblText only measures here: after its font and text are set, its Width in pixels picks
        ' the print size and a vertical nudge. It is reset after the last field.
        LblText.Font = New System.Drawing.Font(D_FF, 12)
        LblText.Text = TxtCoName.Text
        V_D = 0
        ' The width is measured at 12 pt, but text that fits under 330 px prints at 16 pt. This
        ' rule is repeated for the title, place and address fields.
        If LblText.Width < 330 Then
            D = 16
        Else
            ' The size drops 1 pt for every 33 px over 330, rounded into the Short D, down to 1 pt.
            ' For example, 396 px gives 16 - 2 = 14 pt, and 450 px gives 12 pt.
            D = Math.Max(1, 16 - (LblText.Width - 330) / 33)
            ' Past 450 px the text is also drawn 1 mm lower through V_D, which is added to y
            ' below.
            If LblText.Width > 450 Then
                V_D = 1
            End If
        End If
        ' V_D is reset to 0 before each field, so one field's nudge never carries over to the
        ' next.
        PrtString(e.Graphics, TxtCoName.Text, New System.Drawing.Font(D_FF, D), Brushes.Black, 63 + D_Left, 236 + V_D)

        LblText.Text = TxtTitle.Text
        V_D = 0
        If LblText.Width < 330 Then
            D = 16
        Else
            D = Math.Max(1, 16 - (LblText.Width - 330) / 33)
            If LblText.Width > 450 Then
                V_D = 1
            End If
        End If
        PrtString(e.Graphics, TxtTitle.Text, New System.Drawing.Font(D_FF, D), Brushes.Black, 63 + D_Left, 117 + V_D)
        LblText.Text = TxtPlace.Text
        V_D = 0
        If LblText.Width < 330 Then
            D = 16
        Else
            D = Math.Max(1, 16 - (LblText.Width - 330) / 33)
            If LblText.Width > 450 Then
                V_D = 1
            End If
        End If
        PrtString(e.Graphics, TxtPlace.Text, New System.Drawing.Font(D_FF, D), Brushes.Black, 63 + D_Left, 139 + V_D)
        LblText.Text = TxtAddress.Text
        V_D = 0
        If LblText.Width < 330 Then
            D = 16
        Else
            D = Math.Max(1, 16 - (LblText.Width - 330) / 33)
            If LblText.Width > 450 Then
                V_D = 1
            End If
        End If
        PrtString(e.Graphics, TxtAddress.Text, New System.Drawing.Font(D_FF, D), Brushes.Black, 63 + D_Left, 161 + V_D)
        LblText.Text = TxtKou.Text
        V_D = 0
        ' This field has less room, so the limits are tighter. At 260 px, 16 - 60 / 20 = 13 pt;
        ' the size stays at least 1 pt.
        If LblText.Width < 200 Then
            D = 16
        Else
            D = Math.Max(1, 16 - (LblText.Width - 200) / 20)
            If LblText.Width > 260 Then
                V_D = 1
            End If
        End If
        PrtString(e.Graphics, TxtKou.Text, New System.Drawing.Font(D_FF, D), Brushes.Black, 108 + D_Left, 95 + V_D)
        '-----------------------------------------------------------------------------------------

        LblText.Text = ""
        ' This restores the label after measuring. From here D is reused as an x coordinate for
        ' the date numbers.
        LblText.Font = New System.Drawing.Font("ＭＳ ゴシック", 12)

        '工期

        D = 127 + D_Left
        ' The loop runs Len + 1 times and moves D back 2.5 mm each pass. Since D is a Short, each
        ' result is rounded to even. Starting at 127 with two characters gives 124.5→124,
        ' 121.5→122 and 119.5→120, so longer text starts further left and ends near the same
        ' place.
        For V_D = 0 To Len(TxtYear1.Text)
            D = D - 2.5
        Next
        ' The year, month and day pairs use the same rule, with base points 127, 148 and 170, on
        ' rows y 184 and y 202.
        PrtString(e.Graphics, TxtYear1.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 184)

        D = 127 + D_Left
        For V_D = 0 To Len(TxtYear2.Text)
            D = D - 2.5
        Next
        PrtString(e.Graphics, TxtYear2.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 202)

        D = 148 + D_Left
        For V_D = 0 To Len(TxtMonth1.Text)
            D = D - 2.5
        Next
        PrtString(e.Graphics, TxtMonth1.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 184)

        D = 148 + D_Left
        For V_D = 0 To Len(TxtMonth2.Text)
            D = D - 2.5
        Next
        PrtString(e.Graphics, TxtMonth2.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 202)

        D = 170 + D_Left
        For V_D = 0 To Len(TxtDate1.Text)
            D = D - 2.5
        Next
        PrtString(e.Graphics, TxtDate1.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 184)

        D = 170 + D_Left
        For V_D = 0 To Len(TxtDate2.Text)
            D = D - 2.5
        Next
        PrtString(e.Graphics, TxtDate2.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 202)

        'No.の年
        D = 92 + D_Left
        For V_D = 0 To Len(TxtNoYear.Text)
            D = D - 2.5
        Next
        ' The number-row year uses the same right-aligning rule, starting from x 92.
        PrtString(e.Graphics, TxtNoYear.Text, New System.Drawing.Font(D_FF, 16), Brushes.Black, D, 95)
        '-----------------------------------------------------------------------------------------------------

        If D_HojoLine = 2 Then
            ' Only when D_HojoLine is 2 does the page get a marker at y 142 and two small corner
            ' ticks at y 65 and y 224 near the left edge. These are drawn with a 0.05 mm pen.
            PrtString(e.Graphics, "◀", New System.Drawing.Font("ＭＳ ゴシック", 9), Brushes.Black, 0 + D_Left, 142)
            myPen.Width = 0.05

            '枠の覆いに上１
            e.Graphics.DrawLine(myPen, 6 + D_Left, 65, 7 + D_Left, 65)
            e.Graphics.DrawLine(myPen, 7 + D_Left, 65, 7 + D_Left, 64)

            '枠の覆いに下１
            e.Graphics.DrawLine(myPen, 6 + D_Left, 224, 7 + D_Left, 224)
            e.Graphics.DrawLine(myPen, 7 + D_Left, 224, 7 + D_Left, 225)

        End If
        ' The pen is disposed only after the optional marks, because they still use it.
        myPen.Dispose()

    End Sub

End Class
