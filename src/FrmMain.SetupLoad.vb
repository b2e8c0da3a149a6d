' Loads the form's settings from setup.ini under EnvPath into form-level fields, and rewrites the
' file with defaults when it is missing, has a first line other than "5.0.0", or fails to parse.
' The format is purely positional: one value per line in a fixed order, then two free-text blocks
' each ended by a sentinel line, then 24 trailing lines. Setupini must therefore write lines in
' exactly the order SetupLoad reads them, and any added setting has to be inserted at the same
' position in both methods and in the Catch copy of the reader. SetupLoad may call Setupini up to
' three times: when the file is absent, when the version differs, and after a read error.
Option Strict Off
Option Explicit On

Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class FrmMain

    Inherits System.Windows.Forms.Form

#Region "設定読込"
    '設定読込
    Private Sub SetupLoad()

        Dim RtnIni As String
        Dim RtnText As String
        Dim RecNum As Short
        Dim i As Short
        ' The path is built with "/" as separator; the same expression is repeated at each
        ' FileOpen, so a rename must change every occurrence.
        RtnIni = EnvPath & "/setup.ini"
        ' Setupini also creates the EnvPath directory, so a first run with no folder still ends
        ' with a readable file.
        If File.Exists(RtnIni) = False Then Call Setupini()

        RtnText = ""

        ' FreeFile returns the next unused VB file number, so each open uses a fresh handle rather
        ' than a fixed one.
        RecNum = FreeFile()

        ' Only the version line is read here, and the file is closed again so Setupini can reopen
        ' it for output. An empty file reads as no version.
        FileOpen(RecNum, EnvPath & "/setup.ini", OpenMode.Input)
        Dim buf As String = ""
        If Not EOF(RecNum) Then buf = LineInput(RecNum)
        FileClose(RecNum)

        ' A version mismatch replaces the whole file with defaults, discarding every stored value
        ' including both comment blocks and the 24 trailing lines.
        If buf <> "5.0.0" Then
            Call Setupini()
        End If

        ' Any failure inside this block, such as CShort on non-numeric text, a value above 32767,
        ' or LineInput reading past end of file on a short file, jumps to the Catch branch, which
        ' resets the file.
        Try
            RecNum = FreeFile()

            FileOpen(RecNum, EnvPath & "/setup.ini", OpenMode.Input)
            ' Discards the version line, already checked above.
            buf = LineInput(RecNum)

            '画面座標 X
            buf = LineInput(RecNum)
            ' CInt rounds half to even, so a stored "170.5" (possible because Setupini writes half
            ' the screen width minus 512, e.g. 1365 / 2 − 512) becomes 170.
            W_Locate.X = CInt(buf)

            '画面座標 Y
            buf = LineInput(RecNum)
            W_Locate.Y = CInt(buf)

            '画面サイズ W
            buf = LineInput(RecNum)
            W_SizeW = CShort(buf)

            '画面サイズ H
            buf = LineInput(RecNum)
            W_SizeH = CShort(buf)

            '全画面サイド
            buf = LineInput(RecNum)
            ' CBool accepts numeric text, where "0" is False and any other number is True, as well
            ' as the words True and False.
            W_Max = CBool(buf)

            'PATH
            buf = LineInput(RecNum)
            D_Path = buf

            '会社名
            buf = LineInput(RecNum)
            D_CoName = buf

            '保存先
            buf = LineInput(RecNum)
            ' CShort results must fit in −32768 to 32767; larger numbers throw and trigger the
            ' reset path.
            D_SaveType = CShort(buf)

            '両面印刷
            buf = LineInput(RecNum)
            D_PagePrint = CBool(buf)

            '白黒
            buf = LineInput(RecNum)
            D_Blank = CBool(buf)

            '余白
            buf = LineInput(RecNum)
            D_Yohaku = buf

            '連番開始
            buf = LineInput(RecNum)
            D_CountStart = CShort(buf)

            '発注時サイズ
            buf = LineInput(RecNum)
            D_PrintSize = buf

            '発注時サイズ(カバー)
            buf = LineInput(RecNum)
            D_PrintSizeC = buf

            '縦横
            buf = LineInput(RecNum)
            Ryomen = CBool(buf)

            '項目の間隔
            buf = LineInput(RecNum)
            D_PhotoStyle = CShort(buf)

            '項目行の間
            buf = LineInput(RecNum)
            D_PhotoLine = CShort(buf)

            '測点の文字
            buf = LineInput(RecNum)
            D_TextStyle = buf

            '測点の行間
            buf = LineInput(RecNum)
            D_TextLine = buf

            '表紙の写真
            buf = LineInput(RecNum)
            D_CoverP = buf

            '項目の行間(2の場合)
            buf = LineInput(RecNum)
            D_HojoLine = CShort(buf)

            '工事題目
            buf = LineInput(RecNum)
            D_Title = buf

            '工事番号
            buf = LineInput(RecNum)
            D_KouNo = buf

            '年度
            buf = LineInput(RecNum)
            D_Nendo = buf

            '工
            buf = LineInput(RecNum)
            D_Kou = buf

            '第
            buf = LineInput(RecNum)
            D_Dai = buf

            '号
            buf = LineInput(RecNum)
            D_Gou = buf

            '工事名
            buf = LineInput(RecNum)
            D_KouName = buf

            '工事箇所
            buf = LineInput(RecNum)
            D_KouKasyo = buf

            '住所文字
            buf = LineInput(RecNum)
            D_KouAdd = buf

            '工期
            buf = LineInput(RecNum)
            D_Kouki = buf

            '着手
            buf = LineInput(RecNum)
            D_Chaku = buf

            '竣工
            buf = LineInput(RecNum)
            D_Shun = buf

            '施工者
            buf = LineInput(RecNum)
            D_Sekou = buf

            '年号
            buf = LineInput(RecNum)
            D_Nengo = buf

            'カバーの写真
            buf = LineInput(RecNum)
            D_CoverF = buf

            'カバーの説明
            buf = LineInput(RecNum)
            D_CoverText = buf

            'タイトル
            buf = LineInput(RecNum)
            D_TitleF = buf

            'タイトルの別々
            buf = LineInput(RecNum)
            D_TitleK = CShort(buf)

            '説明
            buf = LineInput(RecNum)
            D_TextF = buf

            'カバー画像
            buf = LineInput(RecNum)
            D_PDF_CoverF = CShort(buf)

            'カバー説明
            buf = LineInput(RecNum)
            D_PDF_CoverText = CShort(buf)

            'タイトル
            buf = LineInput(RecNum)
            D_PDF_TitleF = CShort(buf)

            'タイトル項目
            buf = LineInput(RecNum)
            D_PDF_TitleK = CShort(buf)

            '説明
            buf = LineInput(RecNum)
            D_PDF_TextF = CShort(buf)

            'PDF画質
            buf = LineInput(RecNum)
            PrintImgQ = CShort(buf)

            'ファイル名に
            buf = LineInput(RecNum)
            D_FileName = CBool(buf)

            'CoText1
            Do
                ' Every line up to the sentinel belongs to the first comment; each is appended
                ' with CR LF so the text keeps its original line breaks.
                buf = LineInput(RecNum)
                If buf = "コメント終了サイン" Then
                    Exit Do
                Else
                    RtnText = RtnText & buf & Chr(13) & Chr(10)
                End If

            Loop Until buf = "コメント終了サイン"

            ' Removes the CR LF added after the last line, e.g. lines "a" and "b" give
            ' "a\r\nb\r\n", then "a\r\nb". If the sentinel comes immediately, the length is 0,
            ' Left gets −2 and throws, which leads into the Catch branch.
            RtnText = Strings.Left(RtnText, Len(RtnText) - 2)

            D_Text1 = RtnText

            'CoText2
            RtnText = ""

            Do
                ' Reads the second comment block the same way, so it starts on the line right
                ' after the first sentinel.
                buf = LineInput(RecNum)
                If buf = "コメント終了サイン" Then
                    Exit Do
                Else
                    RtnText = RtnText & buf & Chr(13) & Chr(10)
                End If

            Loop Until buf = "コメント終了サイン"

            RtnText = Strings.Left(RtnText, Len(RtnText) - 2)

            D_Text2 = RtnText
            '設定
            RtnText = ""
            ' Exactly 24 lines follow the second sentinel; D_SText must hold indices 0 through 23,
            ' and a file with fewer lines throws at end of file.
            i = 0

            Do
                buf = LineInput(RecNum)
                D_SText(i) = buf
                i += 1
            Loop Until i >= 24

            ' Closing here releases the handle so Setupini or a later load can open the file
            ' again.
            FileClose(RecNum)

        Catch ex As Exception
            '失敗したら初期化ini
            FileClose(RecNum)
            ' The handle is closed before Setupini reopens the same file for output, then the
            ' defaults are read back with the same sequence as above. This second read has no Try,
            ' so an error here propagates to the caller.
            Call Setupini()
            RtnText = ""

            RecNum = FreeFile()

            FileOpen(RecNum, EnvPath & "/setup.ini", OpenMode.Input)
            ' Skips the "5.0.0" line just written by Setupini.
            buf = LineInput(RecNum)

            '画面座標 X
            buf = LineInput(RecNum)
            W_Locate.X = CInt(buf)

            '画面座標 Y
            buf = LineInput(RecNum)
            W_Locate.Y = CInt(buf)

            '画面サイズ W
            buf = LineInput(RecNum)
            W_SizeW = CShort(buf)

            '画面サイズ H
            buf = LineInput(RecNum)
            W_SizeH = CShort(buf)

            '全画面サイド
            buf = LineInput(RecNum)
            W_Max = CBool(buf)

            'PATH
            buf = LineInput(RecNum)
            D_Path = buf

            '会社名
            buf = LineInput(RecNum)
            D_CoName = buf

            '保存先
            buf = LineInput(RecNum)
            D_SaveType = CShort(buf)

            '両面印刷
            buf = LineInput(RecNum)
            D_PagePrint = CBool(buf)

            '白黒
            buf = LineInput(RecNum)
            D_Blank = CBool(buf)

            '余白
            buf = LineInput(RecNum)
            D_Yohaku = buf

            '連番開始
            buf = LineInput(RecNum)
            D_CountStart = CShort(buf)

            '発注時サイズ
            buf = LineInput(RecNum)
            D_PrintSize = buf

            '発注時サイズ(カバー)
            buf = LineInput(RecNum)
            D_PrintSizeC = buf

            '縦横
            buf = LineInput(RecNum)
            Ryomen = CBool(buf)

            '項目の間隔
            buf = LineInput(RecNum)
            D_PhotoStyle = CShort(buf)

            '項目行の間
            buf = LineInput(RecNum)
            D_PhotoLine = CShort(buf)

            '測点の文字
            buf = LineInput(RecNum)
            D_TextStyle = buf

            '測点の行間
            buf = LineInput(RecNum)
            D_TextLine = buf

            '表紙の写真
            buf = LineInput(RecNum)
            D_CoverP = buf

            '項目の行間(2の場合)
            buf = LineInput(RecNum)
            D_HojoLine = CShort(buf)

            '工事題目
            buf = LineInput(RecNum)
            D_Title = buf

            '工事番号
            buf = LineInput(RecNum)
            D_KouNo = buf

            '年度
            buf = LineInput(RecNum)
            D_Nendo = buf

            '工
            buf = LineInput(RecNum)
            D_Kou = buf

            '第
            buf = LineInput(RecNum)
            D_Dai = buf

            '号
            buf = LineInput(RecNum)
            D_Gou = buf

            '工事名
            buf = LineInput(RecNum)
            D_KouName = buf

            '工事箇所
            buf = LineInput(RecNum)
            D_KouKasyo = buf

            '住所文字
            buf = LineInput(RecNum)
            D_KouAdd = buf

            '工期
            buf = LineInput(RecNum)
            D_Kouki = buf

            '着手
            buf = LineInput(RecNum)
            D_Chaku = buf

            '竣工
            buf = LineInput(RecNum)
            D_Shun = buf

            '施工者
            buf = LineInput(RecNum)
            D_Sekou = buf

            '年号
            buf = LineInput(RecNum)
            D_Nengo = buf

            'カバーの写真
            buf = LineInput(RecNum)
            D_CoverF = buf

            'カバーの説明
            buf = LineInput(RecNum)
            D_CoverText = buf

            'タイトル
            buf = LineInput(RecNum)
            D_TitleF = buf

            'タイトルの別々
            buf = LineInput(RecNum)
            D_TitleK = CShort(buf)

            '説明
            buf = LineInput(RecNum)
            D_TextF = buf

            'カバー画像
            buf = LineInput(RecNum)
            D_PDF_CoverF = CShort(buf)

            'カバー説明
            buf = LineInput(RecNum)
            D_PDF_CoverText = CShort(buf)

            'タイトル
            buf = LineInput(RecNum)
            D_PDF_TitleF = CShort(buf)

            'タイトル項目
            buf = LineInput(RecNum)
            D_PDF_TitleK = CShort(buf)

            '説明
            buf = LineInput(RecNum)
            D_PDF_TextF = CShort(buf)

            'PDF画質
            buf = LineInput(RecNum)
            PrintImgQ = CShort(buf)

            'ファイル名に
            buf = LineInput(RecNum)
            D_FileName = CBool(buf)

            'CoText1
            Do
                buf = LineInput(RecNum)
                If buf = "コメント終了サイン" Then
                    Exit Do
                Else
                    RtnText = RtnText & buf & Chr(13) & Chr(10)
                End If

            Loop Until buf = "コメント終了サイン"

            ' Same trailing CR LF removal; the default file holds one empty line per comment, so
            ' the length is 2 and the result is an empty string.
            RtnText = Strings.Left(RtnText, Len(RtnText) - 2)

            D_Text1 = RtnText

            'CoText2
            RtnText = ""

            Do
                buf = LineInput(RecNum)
                If buf = "コメント終了サイン" Then
                    Exit Do
                Else
                    RtnText = RtnText & buf & Chr(13) & Chr(10)
                End If

            Loop Until buf = "コメント終了サイン"

            RtnText = Strings.Left(RtnText, Len(RtnText) - 2)

            D_Text2 = RtnText
            '設定
            RtnText = ""
            i = 0

            Do
                buf = LineInput(RecNum)
                ' Fills D_SText(0) to D_SText(23) from the 24 empty lines Setupini writes.
                D_SText(i) = buf
                i += 1
            Loop Until i >= 24

            ' Both branches close the file, so no handle stays open after SetupLoad returns
            ' normally.
            FileClose(RecNum)

        End Try

    End Sub

    '設定書き込み
    Private Sub Setupini()

        Dim RecNum As Short

        'SetUpをロード
        Directory.CreateDirectory(EnvPath)

        RecNum = FreeFile()

        ' Output mode creates the file or truncates an existing one, so every prior line is
        ' replaced. Before this point the lines for 両面印刷, 白黒 and 縦横 are written from the current
        ' D_PagePrint, D_Blank and Ryomen values rather than literals, so a reset keeps whatever
        ' those fields held at the time.
        FileOpen(RecNum, EnvPath & "/setup.ini", OpenMode.Output)

        'バージョン
        PrintLine(RecNum, "5.0.0")
        '画面座標 X
        PrintLine(RecNum, (System.Windows.Forms.Screen.GetBounds(Me).Width / 2) - 512)
        '画面座標 Y
        PrintLine(RecNum, (System.Windows.Forms.Screen.GetBounds(Me).Height / 2) - 389)
        '画面サイズ W
        PrintLine(RecNum, "1024")
        '画面サイズ H
        PrintLine(RecNum, "746")
        '全画面サイド
        PrintLine(RecNum, "0")
        'PATH
        PrintLine(RecNum, "")
        '会社名
        PrintLine(RecNum, "")
        '保存先
        PrintLine(RecNum, "3")
        '両面印刷
        PrintLine(RecNum, D_PagePrint)
        '白黒
        PrintLine(RecNum, D_Blank)
        '余白
        PrintLine(RecNum, "余白")
        '連番開始
        PrintLine(RecNum, "1")
        '発注時サイズ
        PrintLine(RecNum, "A4")
        '発注時サイズ(カバー)
        PrintLine(RecNum, "A4")
        '縦横
        PrintLine(RecNum, Ryomen)
        '項目の間隔
        PrintLine(RecNum, "1")
        '項目行の間
        PrintLine(RecNum, "1")
        '測点の文字
        PrintLine(RecNum, "1")
        '測点の行間
        PrintLine(RecNum, "1")
        '表紙の写真
        PrintLine(RecNum, "1")
        '項目の行間(2の場合)
        PrintLine(RecNum, "1")
        '工事題目
        PrintLine(RecNum, "工事写真報告書")
        '工事番号
        PrintLine(RecNum, "工事番号")
        '年度
        PrintLine(RecNum, "年度")
        '工
        PrintLine(RecNum, "工")
        '第
        PrintLine(RecNum, "第")
        '号
        PrintLine(RecNum, "号")
        '工事名
        PrintLine(RecNum, "工事名")
        '工事箇所
        PrintLine(RecNum, "工事箇所")
        '住所文字
        PrintLine(RecNum, "工事住所")
        '工期
        PrintLine(RecNum, "工期")
        '着手
        PrintLine(RecNum, "着手")
        '竣工
        PrintLine(RecNum, "竣工")
        '施工者
        PrintLine(RecNum, "工事施工者")
        '年号
        PrintLine(RecNum, "平成")
        'カバーの写真
        PrintLine(RecNum, "ＭＳ ゴシック")
        'カバーの説明
        PrintLine(RecNum, "ＭＳ 明朝")
        'タイトル
        PrintLine(RecNum, "ＭＳ ゴシック")
        'タイトルの別々
        PrintLine(RecNum, "1")
        '説明
        PrintLine(RecNum, "ＭＳ 明朝")
        'PDF
        PrintLine(RecNum, "1")

        ' The "1" just above is read as D_PDF_CoverF; this "2" becomes D_PDF_CoverText.
        PrintLine(RecNum, "2")

        ' These three lines become D_PDF_TitleF, D_PDF_TitleK and D_PDF_TextF, in that order.
        PrintLine(RecNum, "2")
        PrintLine(RecNum, "1")
        PrintLine(RecNum, "1")

        ' "2" is read as PrintImgQ, and the "1" after it as D_FileName, which CBool turns into
        ' True.
        PrintLine(RecNum, "2")
        PrintLine(RecNum, "1")
        ' A single empty line forms the first comment block, so D_Text1 loads as an empty string
        ' instead of hitting the zero-length case.
        PrintLine(RecNum, "")

        ' The sentinel text must match the reader's comparison character for character, or the
        ' reader would consume all later lines as comment text.
        PrintLine(RecNum, "コメント終了サイン")

        PrintLine(RecNum, "")

        ' Ends the second comment block, which likewise holds one empty line.
        PrintLine(RecNum, "コメント終了サイン")

        ' Starts the 24 empty lines read into D_SText; the reader needs all 24 before end of file.
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        PrintLine(RecNum, "")
        ' Closing flushes the output so the immediate reopen in SetupLoad sees the full file.
        FileClose(RecNum)

    End Sub

#End Region

End Class
