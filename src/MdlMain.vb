' Holds the program's shared state as public module-level fields. These fields cover a file dialog
' filter, arrays of photo, sketch and text data for each page sized from ConstMaxP, default
' settings in the D_ fields, print settings, window placement and cancel flags. No methods appear
' here, so other code reads and writes every field directly and decides any call order. Option
' Strict Off lets assignments between these String, Short and Boolean fields use implicit
' narrowing conversions.
Option Strict Off
Option Explicit On

Public Module MdlMain

    ''' <summary>
    ''' The string uses the FileDialog Filter format of description|pattern pairs, four in all; the
    ''' first pair lists both extensions separated by a semicolon, so a FilterIndex of 1 shows .wpf
    ''' and .wpb files together.
    ''' </summary>
    Public Const FileFilter As String = "対応ﾌｧｲﾙ(*.wpf,*.wpb)|*.wpf;*.wpb|" & _
                                        "標準ﾌｧｲﾙ(*.wpf)|*.wpf|" & _
                                        "ﾊﾞｲﾅﾘﾌｧｲﾙ(*.wpb)|*.wpb|" & _
                                        "すべてのﾌｧｲﾙ(*.*)|*.*"

    Public SS As Boolean

    Public NowLayout As Short, Page As Short, MaxPage As Short
    Public ChangePage As Boolean, ChangeText As Boolean
    Public Btn_No As Short

    Public FindFilepath As String()
    Public FindPath As String                 '（ファインド用）フォルダパスワーク
    Public FindFileName As String
    Public FindFileSize As String                 '（ファインド用）ファイルサイズワーク

    Public PreviewPath As String
    Public Dragpath As String

    Public ChangeTag As String
    Public PathName As String, PathNameB As String, OldPathName As String
    Public RegComp As String

    Public CoverPrint As Boolean
    Public PrtPage As Short, PrtPage_bu As Short, startPrtPage As Short
    Public LastPrtPage As Short
    Public PrinterN As String
    Public PrintImgQ As Short
    Public SupA3 As Boolean
    Public IndexPrint As Short

    Public D_Path As String

    Public D_CoName As String
    Public D_PhotoStyle As Short
    Public D_PhotoLine As Short
    Public D_TextStyle As String
    Public D_TextLine As String
    Public D_FileName As Boolean
    Public D_SaveType As Short
    Public D_SaveType2 As Short
    Public D_Yohaku As String
    Public D_CountStart As Short
    Public D_PrintSize As String
    Public D_CoverP As String
    Public D_Title As String
    Public D_KouNo As String
    Public D_Nendo As String
    Public D_Kou As String
    Public D_Dai As String
    Public D_Gou As String
    Public D_KouName As String
    Public D_KouKasyo As String
    Public D_KouAdd As String
    Public D_Kouki As String
    Public D_Chaku As String
    Public D_Shun As String
    Public D_Sekou As String
    Public D_Nengo As String

    Public D_CoverF As String      '表紙フォーマット
    Public D_CoverText As String
    Public D_TitleF As String
    Public D_TitleK As Short       '工事名の行数
    Public D_TextF As String

    Public D_Text1 As String
    Public D_Text2 As String

    Public D_PDF_CoverF As Short      '表紙フォーマット
    Public D_PDF_CoverText As Short
    Public D_PDF_TitleF As Short
    Public D_PDF_TitleK As Short      '工事名の行数
    Public D_PDF_TextF As Short
    Public D_HojoLine As Short

    ''' <summary>
    ''' VB array bounds are upper indexes, so 23 gives 24 strings, indexed 0 to 23.
    ''' </summary>
    Public D_SText(23) As String
    Public D_PrintSizeC As String

    '****************
    Public PageLayout(ConstMaxP + 1) As Short    'レイアウト保存
    ''' <summary>
    ''' The first index, 0 to 2, gives three slots per page, and the second is the page, 0 to 101
    ''' when ConstMaxP is 100. The two-dimensional page arrays below share this shape, so one (slot,
    ''' page) pair addresses the same photo in each of them.
    ''' </summary>
    Public FilePath(2, ConstMaxP + 1) As String      '写真フォルダ
    Public DrawPath(2, ConstMaxP + 1) As String        '写真描画用フォルダ
    Public DrawSize(2, ConstMaxP + 1) As String           '写真ファイルSIZE
    Public FileSize(2, ConstMaxP + 1) As String           '写真ファイルSIZE
    Public TextData(2, ConstMaxP + 1) As String            'テキストデーター
    ''' <summary>
    ''' Adds a leading index from 0 to 8, so each slot of each page has nine text entries; TextTmpF
    ''' has the same shape.
    ''' </summary>
    Public TextTmp(8, 2, ConstMaxP + 1) As String         'テキストデーター
    Public TextTmpF(8, 2, ConstMaxP + 1) As Short
    Public PhotoTitle(2, ConstMaxP + 1) As String         '写真タイトル
    Public TextLine(2, ConstMaxP + 1) As Short
    Public Mamezu(2, ConstMaxP + 1) As Short        'マメ図
    Public MamePath(2, ConstMaxP + 1) As String      'マメ図
    Public MameSize(2, ConstMaxP + 1) As String           'マメ図ファイルSIZE
    Public MameTurn(2, ConstMaxP + 1) As Short
    Public PhotoTurn(2, ConstMaxP + 1) As Short           '写真回転

    Public PhotoCutSave(2, ConstMaxP + 1) As String       '写真切取計算保存
    Public MameCutSave(2, ConstMaxP + 1) As String       'マメ図切取計算保存
    Public PT_Change(2, ConstMaxP + 1) As Boolean       '差し替え済みフラグ

    ''' <summary>
    ''' Holds three bitmaps, indexed 0 to 2, the same range as the slot index of the page arrays.
    ''' </summary>
    Public Mametmp(2) As Bitmap
    '******************

    Public PreviewBool As Boolean = True    'ON
    Public MamePreview As Boolean = False
    Public PreviewBool2 As Boolean = False
    Public tmpImg(2) As Bitmap
    Public MametmpImg(2) As Bitmap

    Public Cxl As Boolean = False
    Public FindCxl As Boolean = False
    Public MameCxl As Boolean = False
    Public PageColor As Boolean = True

    Public Ryomen As Boolean = False          '両面印刷

    Public D_PagePrint As Boolean = True       '片面印刷

    Public D_Blank As Boolean = False       '余白

    Public W_Locate As Point
    ''' <summary>
    ''' Width and height are stored as Short, so each can hold at most 32767.
    ''' </summary>
    Public W_SizeW As Short
    Public W_SizeH As Short
    Public W_Max As Boolean

    Public Imgcas As Short

    Public SetupTan As Boolean
    ''' <summary>
    ''' The most pages an album holds. The page arrays above end one entry past it.
    ''' </summary>
    Public Const ConstMaxP As Short = 100

End Module
