<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Mnu_File = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_NewFile = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_Open = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_Save = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_NewSave = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_BSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_PDFSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_CoverP = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_MainP = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_Print = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_End = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_Settings = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_Setup = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_AutoNo = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu_About = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.TolNewFile = New System.Windows.Forms.ToolStripButton
        Me.TolOpen = New System.Windows.Forms.ToolStripButton
        Me.TolSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TolPDFSave = New System.Windows.Forms.ToolStripButton
        Me.TolCoverP = New System.Windows.Forms.ToolStripButton
        Me.TolMainP = New System.Windows.Forms.ToolStripButton
        Me.TolPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.TolSetup = New System.Windows.Forms.ToolStripButton
        Me.TolAutoNo = New System.Windows.Forms.ToolStripButton
        Me.TolScreen = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ProBar = New System.Windows.Forms.ToolStripProgressBar
        Me.BtnLayout = New System.Windows.Forms.Button
        Me.BtnReset = New System.Windows.Forms.Button
        Me.BtnFolder = New System.Windows.Forms.Button
        Me.BtnView1 = New System.Windows.Forms.Button
        Me.BtnView2 = New System.Windows.Forms.Button
        Me.BtnView3 = New System.Windows.Forms.Button
        Me.BtnTurn1 = New System.Windows.Forms.Button
        Me.BtnTurn2 = New System.Windows.Forms.Button
        Me.BtnTurn3 = New System.Windows.Forms.Button
        Me.BtnText1 = New System.Windows.Forms.Button
        Me.BtnText2 = New System.Windows.Forms.Button
        Me.BtnText3 = New System.Windows.Forms.Button
        Me.btnUP1 = New System.Windows.Forms.Button
        Me.btnDown1 = New System.Windows.Forms.Button
        Me.拡大表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.イメージ１へToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.イメージ２へToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.イメージ３へToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuText = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CtxFilelist = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FolderBr = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Mnu_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_Regist = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.Mnu_IndexP = New System.Windows.Forms.ToolStripMenuItem
        Me.TolIndexP = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.cmbFont = New System.Windows.Forms.ToolStripComboBox
        Me.cmbSize = New System.Windows.Forms.ToolStripComboBox
        Me.cmbStyle = New System.Windows.Forms.ToolStripComboBox
        Me.ColorBox = New System.Windows.Forms.ToolStripLabel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BtnToppage = New System.Windows.Forms.ToolStripButton
        Me.BtnBack10 = New System.Windows.Forms.ToolStripButton
        Me.BtnBackPage = New System.Windows.Forms.ToolStripButton
        Me.BtnNextpage = New System.Windows.Forms.ToolStripButton
        Me.BtnNext10 = New System.Windows.Forms.ToolStripButton
        Me.BtnLastpage = New System.Windows.Forms.ToolStripButton
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.Screen = New System.Windows.Forms.Label
        Me.PctPhoto1 = New System.Windows.Forms.PictureBox
        Me.PctPhoto2 = New System.Windows.Forms.PictureBox
        Me.PctPhoto3 = New System.Windows.Forms.PictureBox
        Me.PctMame1 = New System.Windows.Forms.PictureBox
        Me.PctMame2 = New System.Windows.Forms.PictureBox
        Me.PctMame3 = New System.Windows.Forms.PictureBox
        Me.lblPhotoName1 = New System.Windows.Forms.Label
        Me.lblPhotoName2 = New System.Windows.Forms.Label
        Me.lblPhotoName3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnUP2 = New System.Windows.Forms.Button
        Me.btnUP3 = New System.Windows.Forms.Button
        Me.btnDown2 = New System.Windows.Forms.Button
        Me.btnDown3 = New System.Windows.Forms.Button
        Me.btnPTChange1 = New System.Windows.Forms.Button
        Me.btnPTChange2 = New System.Windows.Forms.Button
        Me.btnPTChange3 = New System.Windows.Forms.Button
        Me.BtnDel1 = New System.Windows.Forms.Button
        Me.BtnDel2 = New System.Windows.Forms.Button
        Me.BtnDel3 = New System.Windows.Forms.Button
        Me.BtnPageDel = New System.Windows.Forms.Button
        Me.RTxtPhotoTitleR1 = New RoundTripRichTextBox
        Me.RTxtPhotoTitleR2 = New RoundTripRichTextBox
        Me.RTxtPhotoTitleR3 = New RoundTripRichTextBox
        Me.RTxtBoxR1 = New RoundTripRichTextBox
        Me.RTxtBoxR2 = New RoundTripRichTextBox
        Me.RTxtBoxR3 = New RoundTripRichTextBox
        Me.RTxtWord = New OneLineRichTextBox
        Me.RTxtTemp = New RoundTripRichTextBox
        Me.RTxtPhotoTitle = New RoundTripRichTextBox
        Me.TxtTmp2 = New System.Windows.Forms.TextBox
        Me.LblText = New System.Windows.Forms.Label
        Me.LblPage = New System.Windows.Forms.Label
        Me.TrackBar = New System.Windows.Forms.TrackBar
        Me.BtnTop = New System.Windows.Forms.Button
        Me.BtnBack = New System.Windows.Forms.Button
        Me.BtnNext = New System.Windows.Forms.Button
        Me.BtnLast = New System.Windows.Forms.Button
        Me.TabCon = New System.Windows.Forms.TabControl
        Me.TxtFilePath = New System.Windows.Forms.TextBox
        Me.LstFile = New System.Windows.Forms.ListView
        Me.TxtImage = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RdoImageN = New System.Windows.Forms.RadioButton
        Me.RdoImageS = New System.Windows.Forms.RadioButton
        Me.RdoImageM = New System.Windows.Forms.RadioButton
        Me.RdoImageL = New System.Windows.Forms.RadioButton
        Me.BtnImage1 = New System.Windows.Forms.Button
        Me.BtnImage2 = New System.Windows.Forms.Button
        Me.BtnImage3 = New System.Windows.Forms.Button
        Me.BtnPreview = New System.Windows.Forms.Button
        Me.L_Nengo3 = New System.Windows.Forms.Label
        Me.TxtNoYear = New System.Windows.Forms.TextBox
        Me.L_Nendo = New System.Windows.Forms.Label
        Me.L_KouNo = New System.Windows.Forms.Label
        Me.TxtKou = New System.Windows.Forms.TextBox
        Me.L_KouName = New System.Windows.Forms.Label
        Me.TxtTitle = New System.Windows.Forms.TextBox
        Me.L_KouKasyo = New System.Windows.Forms.Label
        Me.TxtPlace = New System.Windows.Forms.TextBox
        Me.L_KouAdd = New System.Windows.Forms.Label
        Me.TxtAddress = New System.Windows.Forms.TextBox
        Me.L_Kouki = New System.Windows.Forms.Label
        Me.L_Chaku = New System.Windows.Forms.Label
        Me.L_Nengo1 = New System.Windows.Forms.Label
        Me.TxtYear1 = New System.Windows.Forms.TextBox
        Me.TxtMonth1 = New System.Windows.Forms.TextBox
        Me.TxtDate1 = New System.Windows.Forms.TextBox
        Me.L_Shun = New System.Windows.Forms.Label
        Me.L_Nengo2 = New System.Windows.Forms.Label
        Me.TxtYear2 = New System.Windows.Forms.TextBox
        Me.TxtMonth2 = New System.Windows.Forms.TextBox
        Me.TxtDate2 = New System.Windows.Forms.TextBox
        Me.L_Sekou = New System.Windows.Forms.Label
        Me.TxtCoName = New System.Windows.Forms.TextBox
        Me.TxtCom = New System.Windows.Forms.TextBox
        Me.lblD_Title = New System.Windows.Forms.Label
        Me.txtTitle2 = New System.Windows.Forms.TextBox
        Me.lblD_KouNo = New System.Windows.Forms.Label
        Me.txtKouNo = New System.Windows.Forms.TextBox
        Me.txtNendo = New System.Windows.Forms.TextBox
        Me.lblD_KouName = New System.Windows.Forms.Label
        Me.txtKouName = New System.Windows.Forms.TextBox
        Me.lblD_KouKasyo = New System.Windows.Forms.Label
        Me.txtKouKasyo = New System.Windows.Forms.TextBox
        Me.lblD_KouAdd = New System.Windows.Forms.Label
        Me.txtKouAdd = New System.Windows.Forms.TextBox
        Me.lblD_Kouki = New System.Windows.Forms.Label
        Me.txtKouki = New System.Windows.Forms.TextBox
        Me.lblD_Chaku = New System.Windows.Forms.Label
        Me.txtChaku = New System.Windows.Forms.TextBox
        Me.lblD_Shun = New System.Windows.Forms.Label
        Me.txtShun = New System.Windows.Forms.TextBox
        Me.lblD_Sekou = New System.Windows.Forms.Label
        Me.txtSekou = New System.Windows.Forms.TextBox
        Me.txtNengo = New System.Windows.Forms.TextBox
        Me.txtStartPage = New System.Windows.Forms.TextBox
        Me.RdbPrintYes = New System.Windows.Forms.RadioButton
        Me.RdbPrintNo = New System.Windows.Forms.RadioButton
        Me.DragList = New System.Windows.Forms.ListView
        Me.L_Path = New System.Windows.Forms.ColumnHeader
        Me.L_Name = New System.Windows.Forms.ColumnHeader
        Me.L_Date = New System.Windows.Forms.ColumnHeader
        Me.PrtCoverPage = New System.Drawing.Printing.PrintDocument
        Me.PrtDocPage = New System.Drawing.Printing.PrintDocument
        Me.PrtIndexPage = New System.Drawing.Printing.PrintDocument
        Me.PrtPreviewCover = New System.Windows.Forms.PrintPreviewDialog
        Me.PrtPreviewDoc = New System.Windows.Forms.PrintPreviewDialog
        Me.PrtPreviewIndex = New System.Windows.Forms.PrintPreviewDialog
        Me.単語１ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.単語２ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuText1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuText2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuMame = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuMameYes = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuMameNo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuMTurn = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuM0 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuM90R = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuM90L = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuM180 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuLine = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuG5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuG6 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuG7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuG8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuDel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFontStyle = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuTan1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan6 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan9 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan10 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan11 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan12 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan13 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan14 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan15 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan16 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan17 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan18 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan19 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTan24 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.PctPhoto1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctPhoto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctPhoto3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuText.SuspendLayout()
        Me.CtxFilelist.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_File, Me.Mnu_Settings, Me.Mnu_HelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.Mnu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_NewFile, Me.Mnu_Open, Me.ToolStripSeparator1, Me.Mnu_Save, Me.Mnu_NewSave, Me.Mnu_BSave, Me.ToolStripSeparator2, Me.Mnu_PDFSave, Me.ToolStripSeparator3, Me.Mnu_CoverP, Me.Mnu_IndexP, Me.Mnu_MainP, Me.Mnu_Print, Me.ToolStripSeparator4, Me.Mnu_End})
        '
        'Mnu_File
        '
        Me.Mnu_File.Name = "Mnu_File"
        Me.Mnu_File.Text = "ファイル(&F)"
        '
        'Mnu_NewFile
        '
        Me.Mnu_NewFile.Name = "Mnu_NewFile"
        Me.Mnu_NewFile.Text = "新規作成(&N)"
        Me.Mnu_NewFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        '
        'Mnu_Open
        '
        Me.Mnu_Open.Name = "Mnu_Open"
        Me.Mnu_Open.Text = "開く(&O)..."
        Me.Mnu_Open.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        '
        'Mnu_Save
        '
        Me.Mnu_Save.Name = "Mnu_Save"
        Me.Mnu_Save.Text = "上書き保存(&S)"
        Me.Mnu_Save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        '
        'Mnu_NewSave
        '
        Me.Mnu_NewSave.Name = "Mnu_NewSave"
        Me.Mnu_NewSave.Text = "名前を付けて保存(&A)..."
        '
        'Mnu_BSave
        '
        Me.Mnu_BSave.Name = "Mnu_BSave"
        Me.Mnu_BSave.Text = "画像を含めて保存(&B)..."
        '
        'Mnu_PDFSave
        '
        Me.Mnu_PDFSave.Name = "Mnu_PDFSave"
        Me.Mnu_PDFSave.Text = "PDF出力(&D)..."
        '
        'Mnu_CoverP
        '
        Me.Mnu_CoverP.Name = "Mnu_CoverP"
        Me.Mnu_CoverP.Text = "表紙プレビュー(&C)"
        '
        'Mnu_IndexP
        '
        Me.Mnu_IndexP.Name = "Mnu_IndexP"
        Me.Mnu_IndexP.Text = "索引プレビュー(&I)"
        '
        'Mnu_MainP
        '
        Me.Mnu_MainP.Name = "Mnu_MainP"
        Me.Mnu_MainP.Text = "本文プレビュー(&V)"
        '
        'Mnu_Print
        '
        Me.Mnu_Print.Name = "Mnu_Print"
        Me.Mnu_Print.Text = "印刷(&P)..."
        Me.Mnu_Print.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        '
        'Mnu_End
        '
        Me.Mnu_End.Name = "Mnu_End"
        Me.Mnu_End.Text = "終了(&X)"
        Me.Mnu_Settings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Setup, Me.Mnu_AutoNo})
        '
        'Mnu_Settings
        '
        Me.Mnu_Settings.Name = "Mnu_Settings"
        Me.Mnu_Settings.Text = "設定(&S)"
        '
        'Mnu_Setup
        '
        Me.Mnu_Setup.Name = "Mnu_Setup"
        Me.Mnu_Setup.Text = "環境設定(&E)..."
        '
        'Mnu_AutoNo
        '
        Me.Mnu_AutoNo.Name = "Mnu_AutoNo"
        Me.Mnu_AutoNo.Text = "写真タイトル自動番号(&A)..."
        Me.Mnu_HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Help, Me.ToolStripSeparator10, Me.Mnu_Regist, Me.ToolStripSeparator11, Me.Mnu_About})
        '
        'Mnu_HelpMenu
        '
        Me.Mnu_HelpMenu.Name = "Mnu_HelpMenu"
        Me.Mnu_HelpMenu.Text = "ヘルプ(&H)"
        '
        'Mnu_Help
        '
        Me.Mnu_Help.Name = "Mnu_Help"
        Me.Mnu_Help.Text = "ヘルプ(&H)"
        Me.Mnu_Help.ShortcutKeys = System.Windows.Forms.Keys.F1
        '
        'Mnu_Regist
        '
        Me.Mnu_Regist.Name = "Mnu_Regist"
        Me.Mnu_Regist.Text = "ライセンス登録(&L)..."
        '
        'Mnu_About
        '
        Me.Mnu_About.Name = "Mnu_About"
        Me.Mnu_About.Text = "バージョン情報(&A)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TolNewFile, Me.TolOpen, Me.TolSave, Me.ToolStripSeparator5, Me.TolPDFSave, Me.TolCoverP, Me.TolIndexP, Me.TolMainP, Me.TolPrint, Me.ToolStripSeparator6, Me.TolSetup, Me.TolAutoNo, Me.TolScreen, Me.ToolStripSeparator13, Me.cmbFont, Me.cmbSize, Me.cmbStyle, Me.ColorBox})
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Location = New System.Drawing.Point(140, 24)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(700, 25)
        '
        'TolNewFile
        '
        Me.TolNewFile.Name = "TolNewFile"
        Me.TolNewFile.Text = "新規"
        Me.TolNewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolNewFile.ToolTipText = "新規作成"
        '
        'TolOpen
        '
        Me.TolOpen.Name = "TolOpen"
        Me.TolOpen.Text = "開く"
        Me.TolOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolOpen.ToolTipText = "ファイルを開く"
        '
        'TolSave
        '
        Me.TolSave.Name = "TolSave"
        Me.TolSave.Text = "保存"
        Me.TolSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolSave.ToolTipText = "上書き保存"
        '
        'TolPDFSave
        '
        Me.TolPDFSave.Name = "TolPDFSave"
        Me.TolPDFSave.Text = "PDF"
        Me.TolPDFSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolPDFSave.ToolTipText = "PDF出力"
        '
        'TolCoverP
        '
        Me.TolCoverP.Name = "TolCoverP"
        Me.TolCoverP.Text = "表紙"
        Me.TolCoverP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolCoverP.ToolTipText = "表紙プレビュー"
        '
        'TolIndexP
        '
        Me.TolIndexP.Name = "TolIndexP"
        Me.TolIndexP.Text = "索引"
        Me.TolIndexP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolIndexP.ToolTipText = "索引プレビュー"
        '
        'TolMainP
        '
        Me.TolMainP.Name = "TolMainP"
        Me.TolMainP.Text = "本文"
        Me.TolMainP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolMainP.ToolTipText = "本文プレビュー"
        '
        'TolPrint
        '
        Me.TolPrint.Name = "TolPrint"
        Me.TolPrint.Text = "印刷"
        Me.TolPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolPrint.ToolTipText = "印刷"
        '
        'TolSetup
        '
        Me.TolSetup.Name = "TolSetup"
        Me.TolSetup.Text = "設定"
        Me.TolSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolSetup.ToolTipText = "環境設定"
        '
        'TolAutoNo
        '
        Me.TolAutoNo.Name = "TolAutoNo"
        Me.TolAutoNo.Text = "番号"
        Me.TolAutoNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolAutoNo.ToolTipText = "写真タイトル自動番号"
        '
        'TolScreen
        '
        Me.TolScreen.Name = "TolScreen"
        Me.TolScreen.Text = "画面"
        Me.TolScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TolScreen.ToolTipText = "画面幅の切り替え"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'cmbFont
        '
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Enabled = False
        Me.cmbFont.MaxDropDownItems = 15
        Me.cmbFont.Size = New System.Drawing.Size(150, 25)
        '
        'cmbSize
        '
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSize.Enabled = False
        Me.cmbSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "15", "16", "18", "20"})
        Me.cmbSize.Size = New System.Drawing.Size(45, 25)
        '
        'cmbStyle
        '
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStyle.Enabled = False
        Me.cmbStyle.Items.AddRange(New Object() {"標準", "斜体", "太字", "太字斜体"})
        Me.cmbStyle.Size = New System.Drawing.Size(75, 25)
        '
        'ColorBox
        '
        Me.ColorBox.Name = "ColorBox"
        Me.ColorBox.Text = "■"
        Me.ColorBox.Enabled = False
        Me.ColorBox.ForeColor = System.Drawing.Color.Black
        Me.ColorBox.ToolTipText = "文字色"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnToppage, Me.BtnBack10, Me.BtnBackPage, Me.BtnNextpage, Me.BtnNext10, Me.BtnLastpage})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(140, 25)
        '
        'BtnToppage
        '
        Me.BtnToppage.Name = "BtnToppage"
        Me.BtnToppage.Text = "|<"
        Me.BtnToppage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnToppage.ToolTipText = "先頭ページ"
        '
        'BtnBack10
        '
        Me.BtnBack10.Name = "BtnBack10"
        Me.BtnBack10.Text = "<<"
        Me.BtnBack10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnBack10.ToolTipText = "10ページ前"
        '
        'BtnBackPage
        '
        Me.BtnBackPage.Name = "BtnBackPage"
        Me.BtnBackPage.Text = "<"
        Me.BtnBackPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnBackPage.ToolTipText = "前のページ"
        '
        'BtnNextpage
        '
        Me.BtnNextpage.Name = "BtnNextpage"
        Me.BtnNextpage.Text = ">"
        Me.BtnNextpage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnNextpage.ToolTipText = "次のページ"
        '
        'BtnNext10
        '
        Me.BtnNext10.Name = "BtnNext10"
        Me.BtnNext10.Text = ">>"
        Me.BtnNext10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnNext10.ToolTipText = "10ページ後"
        '
        'BtnLastpage
        '
        Me.BtnLastpage.Name = "BtnLastpage"
        Me.BtnLastpage.Text = ">|"
        Me.BtnLastpage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnLastpage.ToolTipText = "最終ページ"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.ProBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 685)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = ""
        Me.lblStatus.Spring = True
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProBar
        '
        Me.ProBar.Name = "ProBar"
        Me.ProBar.Maximum = 100
        Me.ProBar.Minimum = 0
        Me.ProBar.Size = New System.Drawing.Size(200, 16)
        Me.ProBar.Visible = False
        '
        'MenuText
        '
        Me.MenuText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.単語１ToolStripMenuItem, Me.単語２ToolStripMenuItem, Me.MenuText1, Me.MenuText2, Me.ToolStripSeparator8, Me.MenuMame, Me.MenuLine, Me.ToolStripSeparator9, Me.MenuCut, Me.MenuCopy, Me.MenuPaste, Me.MenuDel, Me.ToolStripSeparator18, Me.MenuAll, Me.ToolStripSeparator19, Me.MenuUndo, Me.ToolStripSeparator20, Me.MenuFontStyle})
        Me.MenuText.Name = "MenuText"
        Me.単語１ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTan1, Me.MenuTan2, Me.MenuTan3, Me.MenuTan4, Me.MenuTan5, Me.MenuTan6, Me.MenuTan7, Me.MenuTan8, Me.ToolStripSeparator14, Me.MenuTan9, Me.MenuTan10, Me.MenuTan11, Me.MenuTan12})
        '
        '単語１ToolStripMenuItem
        '
        Me.単語１ToolStripMenuItem.Name = "単語１ToolStripMenuItem"
        Me.単語１ToolStripMenuItem.Text = "単語１"
        Me.単語２ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTan13, Me.MenuTan14, Me.MenuTan15, Me.MenuTan16, Me.ToolStripSeparator15, Me.MenuTan17, Me.MenuTan18, Me.MenuTan19, Me.MenuTan20, Me.MenuTan21, Me.MenuTan22, Me.MenuTan23, Me.MenuTan24})
        '
        '単語２ToolStripMenuItem
        '
        Me.単語２ToolStripMenuItem.Name = "単語２ToolStripMenuItem"
        Me.単語２ToolStripMenuItem.Text = "単語２"
        '
        'MenuTan1
        '
        Me.MenuTan1.Name = "MenuTan1"
        Me.MenuTan1.Text = "未登録"
        Me.MenuTan1.Enabled = False
        '
        'MenuTan2
        '
        Me.MenuTan2.Name = "MenuTan2"
        Me.MenuTan2.Text = "未登録"
        Me.MenuTan2.Enabled = False
        '
        'MenuTan3
        '
        Me.MenuTan3.Name = "MenuTan3"
        Me.MenuTan3.Text = "未登録"
        Me.MenuTan3.Enabled = False
        '
        'MenuTan4
        '
        Me.MenuTan4.Name = "MenuTan4"
        Me.MenuTan4.Text = "未登録"
        Me.MenuTan4.Enabled = False
        '
        'MenuTan5
        '
        Me.MenuTan5.Name = "MenuTan5"
        Me.MenuTan5.Text = "未登録"
        Me.MenuTan5.Enabled = False
        '
        'MenuTan6
        '
        Me.MenuTan6.Name = "MenuTan6"
        Me.MenuTan6.Text = "未登録"
        Me.MenuTan6.Enabled = False
        '
        'MenuTan7
        '
        Me.MenuTan7.Name = "MenuTan7"
        Me.MenuTan7.Text = "未登録"
        Me.MenuTan7.Enabled = False
        '
        'MenuTan8
        '
        Me.MenuTan8.Name = "MenuTan8"
        Me.MenuTan8.Text = "未登録"
        Me.MenuTan8.Enabled = False
        '
        'MenuTan9
        '
        Me.MenuTan9.Name = "MenuTan9"
        Me.MenuTan9.Text = "未登録"
        Me.MenuTan9.Enabled = False
        '
        'MenuTan10
        '
        Me.MenuTan10.Name = "MenuTan10"
        Me.MenuTan10.Text = "未登録"
        Me.MenuTan10.Enabled = False
        '
        'MenuTan11
        '
        Me.MenuTan11.Name = "MenuTan11"
        Me.MenuTan11.Text = "未登録"
        Me.MenuTan11.Enabled = False
        '
        'MenuTan12
        '
        Me.MenuTan12.Name = "MenuTan12"
        Me.MenuTan12.Text = "未登録"
        Me.MenuTan12.Enabled = False
        '
        'MenuTan13
        '
        Me.MenuTan13.Name = "MenuTan13"
        Me.MenuTan13.Text = "未登録"
        Me.MenuTan13.Enabled = False
        '
        'MenuTan14
        '
        Me.MenuTan14.Name = "MenuTan14"
        Me.MenuTan14.Text = "未登録"
        Me.MenuTan14.Enabled = False
        '
        'MenuTan15
        '
        Me.MenuTan15.Name = "MenuTan15"
        Me.MenuTan15.Text = "未登録"
        Me.MenuTan15.Enabled = False
        '
        'MenuTan16
        '
        Me.MenuTan16.Name = "MenuTan16"
        Me.MenuTan16.Text = "未登録"
        Me.MenuTan16.Enabled = False
        '
        'MenuTan17
        '
        Me.MenuTan17.Name = "MenuTan17"
        Me.MenuTan17.Text = "未登録"
        Me.MenuTan17.Enabled = False
        '
        'MenuTan18
        '
        Me.MenuTan18.Name = "MenuTan18"
        Me.MenuTan18.Text = "未登録"
        Me.MenuTan18.Enabled = False
        '
        'MenuTan19
        '
        Me.MenuTan19.Name = "MenuTan19"
        Me.MenuTan19.Text = "未登録"
        Me.MenuTan19.Enabled = False
        '
        'MenuTan20
        '
        Me.MenuTan20.Name = "MenuTan20"
        Me.MenuTan20.Text = "未登録"
        Me.MenuTan20.Enabled = False
        '
        'MenuTan21
        '
        Me.MenuTan21.Name = "MenuTan21"
        Me.MenuTan21.Text = "未登録"
        Me.MenuTan21.Enabled = False
        '
        'MenuTan22
        '
        Me.MenuTan22.Name = "MenuTan22"
        Me.MenuTan22.Text = "未登録"
        Me.MenuTan22.Enabled = False
        '
        'MenuTan23
        '
        Me.MenuTan23.Name = "MenuTan23"
        Me.MenuTan23.Text = "未登録"
        Me.MenuTan23.Enabled = False
        '
        'MenuTan24
        '
        Me.MenuTan24.Name = "MenuTan24"
        Me.MenuTan24.Text = "未登録"
        Me.MenuTan24.Enabled = False
        '
        'MenuText1
        '
        Me.MenuText1.Name = "MenuText1"
        Me.MenuText1.Text = "テキスト１"
        '
        'MenuText2
        '
        Me.MenuText2.Name = "MenuText2"
        Me.MenuText2.Text = "テキスト２"
        Me.MenuMame.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuMameYes, Me.MenuMameNo, Me.ToolStripSeparator17, Me.MenuMTurn})
        '
        'MenuMame
        '
        Me.MenuMame.Name = "MenuMame"
        Me.MenuMame.Text = "豆図"
        '
        'MenuMameYes
        '
        Me.MenuMameYes.Name = "MenuMameYes"
        Me.MenuMameYes.Text = "表示する"
        '
        'MenuMameNo
        '
        Me.MenuMameNo.Name = "MenuMameNo"
        Me.MenuMameNo.Text = "表示しない"
        Me.MenuMTurn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuM0, Me.ToolStripSeparator16, Me.MenuM90R, Me.MenuM90L, Me.MenuM180})
        '
        'MenuMTurn
        '
        Me.MenuMTurn.Name = "MenuMTurn"
        Me.MenuMTurn.Text = "回転"
        '
        'MenuM0
        '
        Me.MenuM0.Name = "MenuM0"
        Me.MenuM0.Text = "回転なし"
        '
        'MenuM90R
        '
        Me.MenuM90R.Name = "MenuM90R"
        Me.MenuM90R.Text = "右へ90°"
        '
        'MenuM90L
        '
        Me.MenuM90L.Name = "MenuM90L"
        Me.MenuM90L.Text = "左へ90°"
        '
        'MenuM180
        '
        Me.MenuM180.Name = "MenuM180"
        Me.MenuM180.Text = "180°"
        Me.MenuLine.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuG5, Me.MenuG6, Me.MenuG7, Me.MenuG8})
        '
        'MenuLine
        '
        Me.MenuLine.Name = "MenuLine"
        Me.MenuLine.Text = "行数"
        '
        'MenuG5
        '
        Me.MenuG5.Name = "MenuG5"
        Me.MenuG5.Text = "5行"
        '
        'MenuG6
        '
        Me.MenuG6.Name = "MenuG6"
        Me.MenuG6.Text = "6行"
        '
        'MenuG7
        '
        Me.MenuG7.Name = "MenuG7"
        Me.MenuG7.Text = "7行"
        '
        'MenuG8
        '
        Me.MenuG8.Name = "MenuG8"
        Me.MenuG8.Text = "8行"
        '
        'MenuCut
        '
        Me.MenuCut.Name = "MenuCut"
        Me.MenuCut.Text = "切り取り(&T)"
        '
        'MenuCopy
        '
        Me.MenuCopy.Name = "MenuCopy"
        Me.MenuCopy.Text = "コピー(&C)"
        '
        'MenuPaste
        '
        Me.MenuPaste.Name = "MenuPaste"
        Me.MenuPaste.Text = "貼り付け(&P)"
        '
        'MenuDel
        '
        Me.MenuDel.Name = "MenuDel"
        Me.MenuDel.Text = "削除(&D)"
        '
        'MenuAll
        '
        Me.MenuAll.Name = "MenuAll"
        Me.MenuAll.Text = "すべて選択(&A)"
        '
        'MenuUndo
        '
        Me.MenuUndo.Name = "MenuUndo"
        Me.MenuUndo.Text = "元に戻す(&U)"
        '
        'MenuFontStyle
        '
        Me.MenuFontStyle.Name = "MenuFontStyle"
        Me.MenuFontStyle.Text = "この書式をすべてに適用"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'CtxFilelist
        '
        Me.CtxFilelist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.拡大表示ToolStripMenuItem, Me.ToolStripSeparator7, Me.イメージ１へToolStripMenuItem, Me.イメージ２へToolStripMenuItem, Me.イメージ３へToolStripMenuItem})
        Me.CtxFilelist.Name = "CtxFilelist"
        '
        '拡大表示ToolStripMenuItem
        '
        Me.拡大表示ToolStripMenuItem.Name = "拡大表示ToolStripMenuItem"
        Me.拡大表示ToolStripMenuItem.Text = "拡大表示"
        Me.拡大表示ToolStripMenuItem.Enabled = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'イメージ１へToolStripMenuItem
        '
        Me.イメージ１へToolStripMenuItem.Name = "イメージ１へToolStripMenuItem"
        Me.イメージ１へToolStripMenuItem.Text = "イメージ1へ"
        Me.イメージ１へToolStripMenuItem.Enabled = False
        '
        'イメージ２へToolStripMenuItem
        '
        Me.イメージ２へToolStripMenuItem.Name = "イメージ２へToolStripMenuItem"
        Me.イメージ２へToolStripMenuItem.Text = "イメージ2へ"
        Me.イメージ２へToolStripMenuItem.Enabled = False
        '
        'イメージ３へToolStripMenuItem
        '
        Me.イメージ３へToolStripMenuItem.Name = "イメージ３へToolStripMenuItem"
        Me.イメージ３へToolStripMenuItem.Text = "イメージ3へ"
        Me.イメージ３へToolStripMenuItem.Enabled = False
        '
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(75, 56)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        '
        'Screen
        '
        Me.Screen.Name = "Screen"
        Me.Screen.Text = ""
        Me.Screen.BackColor = System.Drawing.Color.White
        Me.Screen.Location = New System.Drawing.Point(0, 52)
        Me.Screen.Size = New System.Drawing.Size(648, 632)
        '
        'PctPhoto1
        '
        Me.PctPhoto1.BackColor = System.Drawing.Color.White
        Me.PctPhoto1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PctPhoto1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctPhoto1.Controls.Add(Me.lblPhotoName1)
        Me.PctPhoto1.Controls.Add(Me.PctMame1)
        Me.PctPhoto1.Location = New System.Drawing.Point(84, 52)
        Me.PctPhoto1.Name = "PctPhoto1"
        Me.PctPhoto1.Size = New System.Drawing.Size(276, 208)
        Me.PctPhoto1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PctMame1
        '
        Me.PctMame1.Name = "PctMame1"
        Me.PctMame1.BackColor = System.Drawing.Color.White
        Me.PctMame1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctMame1.Location = New System.Drawing.Point(171, 129)
        Me.PctMame1.Size = New System.Drawing.Size(105, 79)
        Me.PctMame1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PctMame1.Visible = False
        '
        'lblPhotoName1
        '
        Me.lblPhotoName1.Name = "lblPhotoName1"
        Me.lblPhotoName1.Text = ""
        Me.lblPhotoName1.AutoSize = True
        Me.lblPhotoName1.BackColor = System.Drawing.Color.Transparent
        Me.lblPhotoName1.Location = New System.Drawing.Point(2, 190)
        '
        'PctPhoto2
        '
        Me.PctPhoto2.BackColor = System.Drawing.Color.White
        Me.PctPhoto2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PctPhoto2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctPhoto2.Controls.Add(Me.lblPhotoName2)
        Me.PctPhoto2.Controls.Add(Me.PctMame2)
        Me.PctPhoto2.Location = New System.Drawing.Point(84, 264)
        Me.PctPhoto2.Name = "PctPhoto2"
        Me.PctPhoto2.Size = New System.Drawing.Size(276, 208)
        Me.PctPhoto2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PctMame2
        '
        Me.PctMame2.Name = "PctMame2"
        Me.PctMame2.BackColor = System.Drawing.Color.White
        Me.PctMame2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctMame2.Location = New System.Drawing.Point(171, 129)
        Me.PctMame2.Size = New System.Drawing.Size(105, 79)
        Me.PctMame2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PctMame2.Visible = False
        '
        'lblPhotoName2
        '
        Me.lblPhotoName2.Name = "lblPhotoName2"
        Me.lblPhotoName2.Text = ""
        Me.lblPhotoName2.AutoSize = True
        Me.lblPhotoName2.BackColor = System.Drawing.Color.Transparent
        Me.lblPhotoName2.Location = New System.Drawing.Point(2, 190)
        '
        'PctPhoto3
        '
        Me.PctPhoto3.BackColor = System.Drawing.Color.White
        Me.PctPhoto3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PctPhoto3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctPhoto3.Controls.Add(Me.lblPhotoName3)
        Me.PctPhoto3.Controls.Add(Me.PctMame3)
        Me.PctPhoto3.Location = New System.Drawing.Point(84, 476)
        Me.PctPhoto3.Name = "PctPhoto3"
        Me.PctPhoto3.Size = New System.Drawing.Size(276, 208)
        Me.PctPhoto3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PctMame3
        '
        Me.PctMame3.Name = "PctMame3"
        Me.PctMame3.BackColor = System.Drawing.Color.White
        Me.PctMame3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PctMame3.Location = New System.Drawing.Point(171, 129)
        Me.PctMame3.Size = New System.Drawing.Size(105, 79)
        Me.PctMame3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PctMame3.Visible = False
        '
        'lblPhotoName3
        '
        Me.lblPhotoName3.Name = "lblPhotoName3"
        Me.lblPhotoName3.Text = ""
        Me.lblPhotoName3.AutoSize = True
        Me.lblPhotoName3.BackColor = System.Drawing.Color.Transparent
        Me.lblPhotoName3.Location = New System.Drawing.Point(2, 190)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnUP1)
        Me.Panel1.Controls.Add(Me.BtnView1)
        Me.Panel1.Controls.Add(Me.BtnTurn1)
        Me.Panel1.Controls.Add(Me.BtnText1)
        Me.Panel1.Controls.Add(Me.btnPTChange1)
        Me.Panel1.Controls.Add(Me.BtnDel1)
        Me.Panel1.Controls.Add(Me.btnDown1)
        Me.Panel1.Location = New System.Drawing.Point(2, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(80, 208)
        '
        'btnUP1
        '
        Me.btnUP1.Name = "btnUP1"
        Me.btnUP1.Text = "▲"
        Me.btnUP1.Location = New System.Drawing.Point(2, 2)
        Me.btnUP1.Size = New System.Drawing.Size(76, 26)
        Me.btnUP1.Enabled = False
        '
        'BtnView1
        '
        Me.BtnView1.Name = "BtnView1"
        Me.BtnView1.Text = "表示"
        Me.BtnView1.Location = New System.Drawing.Point(2, 31)
        Me.BtnView1.Size = New System.Drawing.Size(76, 26)
        Me.BtnView1.Enabled = False
        '
        'BtnTurn1
        '
        Me.BtnTurn1.Name = "BtnTurn1"
        Me.BtnTurn1.Text = "回転"
        Me.BtnTurn1.Location = New System.Drawing.Point(2, 60)
        Me.BtnTurn1.Size = New System.Drawing.Size(76, 26)
        Me.BtnTurn1.Enabled = False
        '
        'BtnText1
        '
        Me.BtnText1.Name = "BtnText1"
        Me.BtnText1.Text = "文字"
        Me.BtnText1.Location = New System.Drawing.Point(2, 89)
        Me.BtnText1.Size = New System.Drawing.Size(76, 26)
        '
        'btnPTChange1
        '
        Me.btnPTChange1.Name = "btnPTChange1"
        Me.btnPTChange1.Text = "左右"
        Me.btnPTChange1.Location = New System.Drawing.Point(2, 118)
        Me.btnPTChange1.Size = New System.Drawing.Size(76, 26)
        '
        'BtnDel1
        '
        Me.BtnDel1.Name = "BtnDel1"
        Me.BtnDel1.Text = "消去"
        Me.BtnDel1.Location = New System.Drawing.Point(2, 147)
        Me.BtnDel1.Size = New System.Drawing.Size(76, 26)
        '
        'btnDown1
        '
        Me.btnDown1.Name = "btnDown1"
        Me.btnDown1.Text = "▼"
        Me.btnDown1.Location = New System.Drawing.Point(2, 176)
        Me.btnDown1.Size = New System.Drawing.Size(76, 26)
        Me.btnDown1.Enabled = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnUP2)
        Me.Panel2.Controls.Add(Me.BtnView2)
        Me.Panel2.Controls.Add(Me.BtnTurn2)
        Me.Panel2.Controls.Add(Me.BtnText2)
        Me.Panel2.Controls.Add(Me.btnPTChange2)
        Me.Panel2.Controls.Add(Me.BtnDel2)
        Me.Panel2.Controls.Add(Me.btnDown2)
        Me.Panel2.Location = New System.Drawing.Point(2, 264)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(80, 208)
        '
        'btnUP2
        '
        Me.btnUP2.Name = "btnUP2"
        Me.btnUP2.Text = "▲"
        Me.btnUP2.Location = New System.Drawing.Point(2, 2)
        Me.btnUP2.Size = New System.Drawing.Size(76, 26)
        Me.btnUP2.Enabled = False
        '
        'BtnView2
        '
        Me.BtnView2.Name = "BtnView2"
        Me.BtnView2.Text = "表示"
        Me.BtnView2.Location = New System.Drawing.Point(2, 31)
        Me.BtnView2.Size = New System.Drawing.Size(76, 26)
        Me.BtnView2.Enabled = False
        '
        'BtnTurn2
        '
        Me.BtnTurn2.Name = "BtnTurn2"
        Me.BtnTurn2.Text = "回転"
        Me.BtnTurn2.Location = New System.Drawing.Point(2, 60)
        Me.BtnTurn2.Size = New System.Drawing.Size(76, 26)
        Me.BtnTurn2.Enabled = False
        '
        'BtnText2
        '
        Me.BtnText2.Name = "BtnText2"
        Me.BtnText2.Text = "文字"
        Me.BtnText2.Location = New System.Drawing.Point(2, 89)
        Me.BtnText2.Size = New System.Drawing.Size(76, 26)
        '
        'btnPTChange2
        '
        Me.btnPTChange2.Name = "btnPTChange2"
        Me.btnPTChange2.Text = "左右"
        Me.btnPTChange2.Location = New System.Drawing.Point(2, 118)
        Me.btnPTChange2.Size = New System.Drawing.Size(76, 26)
        '
        'BtnDel2
        '
        Me.BtnDel2.Name = "BtnDel2"
        Me.BtnDel2.Text = "消去"
        Me.BtnDel2.Location = New System.Drawing.Point(2, 147)
        Me.BtnDel2.Size = New System.Drawing.Size(76, 26)
        '
        'btnDown2
        '
        Me.btnDown2.Name = "btnDown2"
        Me.btnDown2.Text = "▼"
        Me.btnDown2.Location = New System.Drawing.Point(2, 176)
        Me.btnDown2.Size = New System.Drawing.Size(76, 26)
        Me.btnDown2.Enabled = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnUP3)
        Me.Panel3.Controls.Add(Me.BtnView3)
        Me.Panel3.Controls.Add(Me.BtnTurn3)
        Me.Panel3.Controls.Add(Me.BtnText3)
        Me.Panel3.Controls.Add(Me.btnPTChange3)
        Me.Panel3.Controls.Add(Me.BtnDel3)
        Me.Panel3.Controls.Add(Me.btnDown3)
        Me.Panel3.Location = New System.Drawing.Point(2, 476)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(80, 208)
        '
        'btnUP3
        '
        Me.btnUP3.Name = "btnUP3"
        Me.btnUP3.Text = "▲"
        Me.btnUP3.Location = New System.Drawing.Point(2, 2)
        Me.btnUP3.Size = New System.Drawing.Size(76, 26)
        Me.btnUP3.Enabled = False
        '
        'BtnView3
        '
        Me.BtnView3.Name = "BtnView3"
        Me.BtnView3.Text = "表示"
        Me.BtnView3.Location = New System.Drawing.Point(2, 31)
        Me.BtnView3.Size = New System.Drawing.Size(76, 26)
        Me.BtnView3.Enabled = False
        '
        'BtnTurn3
        '
        Me.BtnTurn3.Name = "BtnTurn3"
        Me.BtnTurn3.Text = "回転"
        Me.BtnTurn3.Location = New System.Drawing.Point(2, 60)
        Me.BtnTurn3.Size = New System.Drawing.Size(76, 26)
        Me.BtnTurn3.Enabled = False
        '
        'BtnText3
        '
        Me.BtnText3.Name = "BtnText3"
        Me.BtnText3.Text = "文字"
        Me.BtnText3.Location = New System.Drawing.Point(2, 89)
        Me.BtnText3.Size = New System.Drawing.Size(76, 26)
        '
        'btnPTChange3
        '
        Me.btnPTChange3.Name = "btnPTChange3"
        Me.btnPTChange3.Text = "左右"
        Me.btnPTChange3.Location = New System.Drawing.Point(2, 118)
        Me.btnPTChange3.Size = New System.Drawing.Size(76, 26)
        '
        'BtnDel3
        '
        Me.BtnDel3.Name = "BtnDel3"
        Me.BtnDel3.Text = "消去"
        Me.BtnDel3.Location = New System.Drawing.Point(2, 147)
        Me.BtnDel3.Size = New System.Drawing.Size(76, 26)
        '
        'btnDown3
        '
        Me.btnDown3.Name = "btnDown3"
        Me.btnDown3.Text = "▼"
        Me.btnDown3.Location = New System.Drawing.Point(2, 176)
        Me.btnDown3.Size = New System.Drawing.Size(76, 26)
        Me.btnDown3.Enabled = False
        '
        'RTxtPhotoTitleR1
        '
        Me.RTxtPhotoTitleR1.Name = "RTxtPhotoTitleR1"
        Me.RTxtPhotoTitleR1.Text = ""
        Me.RTxtPhotoTitleR1.ContextMenuStrip = Me.MenuText
        Me.RTxtPhotoTitleR1.Location = New System.Drawing.Point(371, 52)
        Me.RTxtPhotoTitleR1.Multiline = False
        Me.RTxtPhotoTitleR1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitleR1.Size = New System.Drawing.Size(265, 29)
        Me.RTxtPhotoTitleR1.Visible = False
        '
        'RTxtBoxR1
        '
        Me.RTxtBoxR1.Name = "RTxtBoxR1"
        Me.RTxtBoxR1.Text = ""
        Me.RTxtBoxR1.ContextMenuStrip = Me.MenuText
        Me.RTxtBoxR1.Location = New System.Drawing.Point(371, 83)
        Me.RTxtBoxR1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtBoxR1.Size = New System.Drawing.Size(265, 176)
        Me.RTxtBoxR1.Visible = False
        '
        'RTxtPhotoTitleR2
        '
        Me.RTxtPhotoTitleR2.Name = "RTxtPhotoTitleR2"
        Me.RTxtPhotoTitleR2.Text = ""
        Me.RTxtPhotoTitleR2.ContextMenuStrip = Me.MenuText
        Me.RTxtPhotoTitleR2.Location = New System.Drawing.Point(371, 264)
        Me.RTxtPhotoTitleR2.Multiline = False
        Me.RTxtPhotoTitleR2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitleR2.Size = New System.Drawing.Size(265, 29)
        Me.RTxtPhotoTitleR2.Visible = False
        '
        'RTxtBoxR2
        '
        Me.RTxtBoxR2.Name = "RTxtBoxR2"
        Me.RTxtBoxR2.Text = ""
        Me.RTxtBoxR2.ContextMenuStrip = Me.MenuText
        Me.RTxtBoxR2.Location = New System.Drawing.Point(371, 295)
        Me.RTxtBoxR2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtBoxR2.Size = New System.Drawing.Size(265, 176)
        Me.RTxtBoxR2.Visible = False
        '
        'RTxtPhotoTitleR3
        '
        Me.RTxtPhotoTitleR3.Name = "RTxtPhotoTitleR3"
        Me.RTxtPhotoTitleR3.Text = ""
        Me.RTxtPhotoTitleR3.ContextMenuStrip = Me.MenuText
        Me.RTxtPhotoTitleR3.Location = New System.Drawing.Point(371, 476)
        Me.RTxtPhotoTitleR3.Multiline = False
        Me.RTxtPhotoTitleR3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitleR3.Size = New System.Drawing.Size(265, 29)
        Me.RTxtPhotoTitleR3.Visible = False
        '
        'RTxtBoxR3
        '
        Me.RTxtBoxR3.Name = "RTxtBoxR3"
        Me.RTxtBoxR3.Text = ""
        Me.RTxtBoxR3.ContextMenuStrip = Me.MenuText
        Me.RTxtBoxR3.Location = New System.Drawing.Point(371, 507)
        Me.RTxtBoxR3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtBoxR3.Size = New System.Drawing.Size(265, 176)
        Me.RTxtBoxR3.Visible = False
        '
        'RTxtWord
        '
        Me.RTxtWord.Name = "RTxtWord"
        Me.RTxtWord.Text = ""
        Me.RTxtWord.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.RTxtWord.Location = New System.Drawing.Point(652, 200)
        Me.RTxtWord.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtWord.Size = New System.Drawing.Size(283, 202)
        Me.RTxtWord.TabStop = False
        '
        'RTxtTemp
        '
        Me.RTxtTemp.Name = "RTxtTemp"
        Me.RTxtTemp.Text = ""
        Me.RTxtTemp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.RTxtTemp.Location = New System.Drawing.Point(652, 410)
        Me.RTxtTemp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtTemp.Size = New System.Drawing.Size(283, 40)
        Me.RTxtTemp.TabStop = False
        '
        'RTxtPhotoTitle
        '
        Me.RTxtPhotoTitle.Name = "RTxtPhotoTitle"
        Me.RTxtPhotoTitle.Text = ""
        Me.RTxtPhotoTitle.Location = New System.Drawing.Point(652, 460)
        Me.RTxtPhotoTitle.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle.Size = New System.Drawing.Size(267, 27)
        Me.RTxtPhotoTitle.TabStop = False
        '
        'TxtTmp2
        '
        Me.TxtTmp2.Name = "TxtTmp2"
        Me.TxtTmp2.Text = ""
        Me.TxtTmp2.Location = New System.Drawing.Point(652, 500)
        Me.TxtTmp2.Multiline = True
        Me.TxtTmp2.Size = New System.Drawing.Size(100, 40)
        Me.TxtTmp2.TabStop = False
        '
        'LblText
        '
        Me.LblText.Name = "LblText"
        Me.LblText.Text = ""
        Me.LblText.AutoSize = True
        Me.LblText.Location = New System.Drawing.Point(652, 550)
        Me.LblText.Visible = False
        '
        'TrackBar
        '
        Me.TrackBar.Name = "TrackBar"
        Me.TrackBar.Location = New System.Drawing.Point(790, 52)
        Me.TrackBar.Maximum = 1
        Me.TrackBar.Minimum = 1
        Me.TrackBar.Size = New System.Drawing.Size(215, 45)
        Me.TrackBar.Value = 1
        '
        'LblPage
        '
        Me.LblPage.Name = "LblPage"
        Me.LblPage.Text = "Page 1/ 1"
        Me.LblPage.AutoSize = True
        Me.LblPage.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.0!)
        Me.LblPage.Location = New System.Drawing.Point(656, 58)
        '
        'BtnTop
        '
        Me.BtnTop.Name = "BtnTop"
        Me.BtnTop.Text = "先頭"
        Me.BtnTop.Location = New System.Drawing.Point(656, 98)
        Me.BtnTop.Size = New System.Drawing.Size(84, 26)
        '
        'BtnBack
        '
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Text = "前へ"
        Me.BtnBack.Location = New System.Drawing.Point(744, 98)
        Me.BtnBack.Size = New System.Drawing.Size(84, 26)
        '
        'BtnNext
        '
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Text = "次へ"
        Me.BtnNext.Location = New System.Drawing.Point(832, 98)
        Me.BtnNext.Size = New System.Drawing.Size(84, 26)
        '
        'BtnLast
        '
        Me.BtnLast.Name = "BtnLast"
        Me.BtnLast.Text = "最終"
        Me.BtnLast.Location = New System.Drawing.Point(920, 98)
        Me.BtnLast.Size = New System.Drawing.Size(84, 26)
        '
        'BtnLayout
        '
        Me.BtnLayout.Name = "BtnLayout"
        Me.BtnLayout.Text = "レイアウト"
        Me.BtnLayout.Location = New System.Drawing.Point(656, 128)
        Me.BtnLayout.Size = New System.Drawing.Size(172, 26)
        '
        'BtnPageDel
        '
        Me.BtnPageDel.Name = "BtnPageDel"
        Me.BtnPageDel.Text = "ページ消去・挿入"
        Me.BtnPageDel.Location = New System.Drawing.Point(832, 128)
        Me.BtnPageDel.Size = New System.Drawing.Size(172, 26)
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.TabPage1)
        Me.TabCon.Controls.Add(Me.TabPage2)
        Me.TabCon.Controls.Add(Me.TabPage3)
        Me.TabCon.Location = New System.Drawing.Point(650, 160)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(356, 524)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TxtFilePath)
        Me.TabPage1.Controls.Add(Me.BtnFolder)
        Me.TabPage1.Controls.Add(Me.TxtImage)
        Me.TabPage1.Controls.Add(Me.LstFile)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.BtnImage1)
        Me.TabPage1.Controls.Add(Me.BtnImage2)
        Me.TabPage1.Controls.Add(Me.BtnImage3)
        Me.TabPage1.Controls.Add(Me.BtnPreview)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(348, 498)
        Me.TabPage1.Text = "写真"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TxtFilePath
        '
        Me.TxtFilePath.Name = "TxtFilePath"
        Me.TxtFilePath.Text = ""
        Me.TxtFilePath.Location = New System.Drawing.Point(6, 8)
        Me.TxtFilePath.Size = New System.Drawing.Size(262, 19)
        '
        'BtnFolder
        '
        Me.BtnFolder.Name = "BtnFolder"
        Me.BtnFolder.Text = "参照..."
        Me.BtnFolder.Location = New System.Drawing.Point(272, 6)
        Me.BtnFolder.Size = New System.Drawing.Size(70, 23)
        '
        'TxtImage
        '
        Me.TxtImage.Name = "TxtImage"
        Me.TxtImage.Text = ""
        Me.TxtImage.BackColor = System.Drawing.Color.White
        Me.TxtImage.Location = New System.Drawing.Point(12, 44)
        Me.TxtImage.Size = New System.Drawing.Size(200, 16)
        Me.TxtImage.Visible = False
        '
        'LstFile
        '
        Me.LstFile.Name = "LstFile"
        Me.LstFile.ContextMenuStrip = Me.CtxFilelist
        Me.LstFile.HideSelection = False
        Me.LstFile.LargeImageList = Me.ImgView
        Me.LstFile.Location = New System.Drawing.Point(6, 34)
        Me.LstFile.MultiSelect = True
        Me.LstFile.Size = New System.Drawing.Size(336, 350)
        Me.LstFile.View = System.Windows.Forms.View.LargeIcon
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdoImageN)
        Me.GroupBox1.Controls.Add(Me.RdoImageS)
        Me.GroupBox1.Controls.Add(Me.RdoImageM)
        Me.GroupBox1.Controls.Add(Me.RdoImageL)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 386)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 42)
        Me.GroupBox1.Text = "表示"
        '
        'RdoImageN
        '
        Me.RdoImageN.Name = "RdoImageN"
        Me.RdoImageN.Text = "一覧"
        Me.RdoImageN.Location = New System.Drawing.Point(10, 16)
        Me.RdoImageN.Size = New System.Drawing.Size(72, 20)
        '
        'RdoImageS
        '
        Me.RdoImageS.Name = "RdoImageS"
        Me.RdoImageS.Text = "小"
        Me.RdoImageS.Location = New System.Drawing.Point(90, 16)
        Me.RdoImageS.Size = New System.Drawing.Size(72, 20)
        '
        'RdoImageM
        '
        Me.RdoImageM.Name = "RdoImageM"
        Me.RdoImageM.Text = "中"
        Me.RdoImageM.Location = New System.Drawing.Point(170, 16)
        Me.RdoImageM.Size = New System.Drawing.Size(72, 20)
        Me.RdoImageM.Checked = True
        '
        'RdoImageL
        '
        Me.RdoImageL.Name = "RdoImageL"
        Me.RdoImageL.Text = "大"
        Me.RdoImageL.Location = New System.Drawing.Point(250, 16)
        Me.RdoImageL.Size = New System.Drawing.Size(72, 20)
        '
        'BtnImage1
        '
        Me.BtnImage1.Name = "BtnImage1"
        Me.BtnImage1.Text = "イメージ1へ"
        Me.BtnImage1.Enabled = False
        Me.BtnImage1.Location = New System.Drawing.Point(6, 434)
        Me.BtnImage1.Size = New System.Drawing.Size(80, 26)
        '
        'BtnImage2
        '
        Me.BtnImage2.Name = "BtnImage2"
        Me.BtnImage2.Text = "イメージ2へ"
        Me.BtnImage2.Enabled = False
        Me.BtnImage2.Location = New System.Drawing.Point(90, 434)
        Me.BtnImage2.Size = New System.Drawing.Size(80, 26)
        '
        'BtnImage3
        '
        Me.BtnImage3.Name = "BtnImage3"
        Me.BtnImage3.Text = "イメージ3へ"
        Me.BtnImage3.Enabled = False
        Me.BtnImage3.Location = New System.Drawing.Point(174, 434)
        Me.BtnImage3.Size = New System.Drawing.Size(80, 26)
        '
        'BtnPreview
        '
        Me.BtnPreview.Name = "BtnPreview"
        Me.BtnPreview.Text = "拡大表示"
        Me.BtnPreview.Enabled = False
        Me.BtnPreview.Location = New System.Drawing.Point(258, 434)
        Me.BtnPreview.Size = New System.Drawing.Size(84, 26)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.L_Nengo3)
        Me.TabPage2.Controls.Add(Me.TxtNoYear)
        Me.TabPage2.Controls.Add(Me.L_Nendo)
        Me.TabPage2.Controls.Add(Me.L_KouNo)
        Me.TabPage2.Controls.Add(Me.TxtKou)
        Me.TabPage2.Controls.Add(Me.L_KouName)
        Me.TabPage2.Controls.Add(Me.TxtTitle)
        Me.TabPage2.Controls.Add(Me.L_KouKasyo)
        Me.TabPage2.Controls.Add(Me.TxtPlace)
        Me.TabPage2.Controls.Add(Me.L_KouAdd)
        Me.TabPage2.Controls.Add(Me.TxtAddress)
        Me.TabPage2.Controls.Add(Me.L_Kouki)
        Me.TabPage2.Controls.Add(Me.L_Chaku)
        Me.TabPage2.Controls.Add(Me.L_Nengo1)
        Me.TabPage2.Controls.Add(Me.TxtYear1)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.TxtMonth1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.TxtDate1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.L_Shun)
        Me.TabPage2.Controls.Add(Me.L_Nengo2)
        Me.TabPage2.Controls.Add(Me.TxtYear2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.TxtMonth2)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.TxtDate2)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.L_Sekou)
        Me.TabPage2.Controls.Add(Me.TxtCoName)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.TxtCom)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(348, 498)
        Me.TabPage2.Text = "表紙"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'L_Nengo3
        '
        Me.L_Nengo3.Name = "L_Nengo3"
        Me.L_Nengo3.Text = ""
        Me.L_Nengo3.AutoSize = True
        Me.L_Nengo3.Location = New System.Drawing.Point(8, 14)
        '
        'TxtNoYear
        '
        Me.TxtNoYear.Name = "TxtNoYear"
        Me.TxtNoYear.Text = ""
        Me.TxtNoYear.Location = New System.Drawing.Point(48, 11)
        Me.TxtNoYear.Size = New System.Drawing.Size(30, 19)
        '
        'L_Nendo
        '
        Me.L_Nendo.Name = "L_Nendo"
        Me.L_Nendo.Text = ""
        Me.L_Nendo.AutoSize = True
        Me.L_Nendo.Location = New System.Drawing.Point(82, 14)
        '
        'L_KouNo
        '
        Me.L_KouNo.Name = "L_KouNo"
        Me.L_KouNo.Text = ""
        Me.L_KouNo.AutoSize = True
        Me.L_KouNo.Location = New System.Drawing.Point(8, 42)
        '
        'TxtKou
        '
        Me.TxtKou.Name = "TxtKou"
        Me.TxtKou.Text = ""
        Me.TxtKou.Location = New System.Drawing.Point(100, 39)
        Me.TxtKou.Size = New System.Drawing.Size(240, 19)
        '
        'L_KouName
        '
        Me.L_KouName.Name = "L_KouName"
        Me.L_KouName.Text = ""
        Me.L_KouName.AutoSize = True
        Me.L_KouName.Location = New System.Drawing.Point(8, 70)
        '
        'TxtTitle
        '
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Text = ""
        Me.TxtTitle.Location = New System.Drawing.Point(100, 67)
        Me.TxtTitle.Size = New System.Drawing.Size(240, 19)
        '
        'L_KouKasyo
        '
        Me.L_KouKasyo.Name = "L_KouKasyo"
        Me.L_KouKasyo.Text = ""
        Me.L_KouKasyo.AutoSize = True
        Me.L_KouKasyo.Location = New System.Drawing.Point(8, 98)
        '
        'TxtPlace
        '
        Me.TxtPlace.Name = "TxtPlace"
        Me.TxtPlace.Text = ""
        Me.TxtPlace.Location = New System.Drawing.Point(100, 95)
        Me.TxtPlace.Size = New System.Drawing.Size(240, 19)
        '
        'L_KouAdd
        '
        Me.L_KouAdd.Name = "L_KouAdd"
        Me.L_KouAdd.Text = ""
        Me.L_KouAdd.AutoSize = True
        Me.L_KouAdd.Location = New System.Drawing.Point(8, 126)
        '
        'TxtAddress
        '
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Text = ""
        Me.TxtAddress.Location = New System.Drawing.Point(100, 123)
        Me.TxtAddress.Size = New System.Drawing.Size(240, 19)
        '
        'L_Kouki
        '
        Me.L_Kouki.Name = "L_Kouki"
        Me.L_Kouki.Text = ""
        Me.L_Kouki.AutoSize = True
        Me.L_Kouki.Location = New System.Drawing.Point(8, 154)
        '
        'L_Chaku
        '
        Me.L_Chaku.Name = "L_Chaku"
        Me.L_Chaku.Text = ""
        Me.L_Chaku.AutoSize = True
        Me.L_Chaku.Location = New System.Drawing.Point(20, 180)
        '
        'L_Nengo1
        '
        Me.L_Nengo1.Name = "L_Nengo1"
        Me.L_Nengo1.Text = ""
        Me.L_Nengo1.AutoSize = True
        Me.L_Nengo1.Location = New System.Drawing.Point(80, 180)
        '
        'TxtYear1
        '
        Me.TxtYear1.Name = "TxtYear1"
        Me.TxtYear1.Text = ""
        Me.TxtYear1.Location = New System.Drawing.Point(120, 177)
        Me.TxtYear1.Size = New System.Drawing.Size(30, 19)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "年"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 180)
        '
        'TxtMonth1
        '
        Me.TxtMonth1.Name = "TxtMonth1"
        Me.TxtMonth1.Text = ""
        Me.TxtMonth1.Location = New System.Drawing.Point(172, 177)
        Me.TxtMonth1.Size = New System.Drawing.Size(30, 19)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "月"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 180)
        '
        'TxtDate1
        '
        Me.TxtDate1.Name = "TxtDate1"
        Me.TxtDate1.Text = ""
        Me.TxtDate1.Location = New System.Drawing.Point(224, 177)
        Me.TxtDate1.Size = New System.Drawing.Size(30, 19)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "日"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(256, 180)
        '
        'L_Shun
        '
        Me.L_Shun.Name = "L_Shun"
        Me.L_Shun.Text = ""
        Me.L_Shun.AutoSize = True
        Me.L_Shun.Location = New System.Drawing.Point(20, 206)
        '
        'L_Nengo2
        '
        Me.L_Nengo2.Name = "L_Nengo2"
        Me.L_Nengo2.Text = ""
        Me.L_Nengo2.AutoSize = True
        Me.L_Nengo2.Location = New System.Drawing.Point(80, 206)
        '
        'TxtYear2
        '
        Me.TxtYear2.Name = "TxtYear2"
        Me.TxtYear2.Text = ""
        Me.TxtYear2.Location = New System.Drawing.Point(120, 203)
        Me.TxtYear2.Size = New System.Drawing.Size(30, 19)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "年"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(152, 206)
        '
        'TxtMonth2
        '
        Me.TxtMonth2.Name = "TxtMonth2"
        Me.TxtMonth2.Text = ""
        Me.TxtMonth2.Location = New System.Drawing.Point(172, 203)
        Me.TxtMonth2.Size = New System.Drawing.Size(30, 19)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "月"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(204, 206)
        '
        'TxtDate2
        '
        Me.TxtDate2.Name = "TxtDate2"
        Me.TxtDate2.Text = ""
        Me.TxtDate2.Location = New System.Drawing.Point(224, 203)
        Me.TxtDate2.Size = New System.Drawing.Size(30, 19)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "日"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(256, 206)
        '
        'L_Sekou
        '
        Me.L_Sekou.Name = "L_Sekou"
        Me.L_Sekou.Text = ""
        Me.L_Sekou.AutoSize = True
        Me.L_Sekou.Location = New System.Drawing.Point(8, 236)
        '
        'TxtCoName
        '
        Me.TxtCoName.Name = "TxtCoName"
        Me.TxtCoName.Text = ""
        Me.TxtCoName.Location = New System.Drawing.Point(100, 233)
        Me.TxtCoName.Size = New System.Drawing.Size(240, 19)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "コメント"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 266)
        '
        'TxtCom
        '
        Me.TxtCom.Name = "TxtCom"
        Me.TxtCom.Text = ""
        Me.TxtCom.Location = New System.Drawing.Point(8, 284)
        Me.TxtCom.Multiline = True
        Me.TxtCom.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtCom.Size = New System.Drawing.Size(332, 200)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblD_Title)
        Me.TabPage3.Controls.Add(Me.txtTitle2)
        Me.TabPage3.Controls.Add(Me.lblD_KouNo)
        Me.TabPage3.Controls.Add(Me.txtKouNo)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.txtNendo)
        Me.TabPage3.Controls.Add(Me.lblD_KouName)
        Me.TabPage3.Controls.Add(Me.txtKouName)
        Me.TabPage3.Controls.Add(Me.lblD_KouKasyo)
        Me.TabPage3.Controls.Add(Me.txtKouKasyo)
        Me.TabPage3.Controls.Add(Me.lblD_KouAdd)
        Me.TabPage3.Controls.Add(Me.txtKouAdd)
        Me.TabPage3.Controls.Add(Me.lblD_Kouki)
        Me.TabPage3.Controls.Add(Me.txtKouki)
        Me.TabPage3.Controls.Add(Me.lblD_Chaku)
        Me.TabPage3.Controls.Add(Me.txtChaku)
        Me.TabPage3.Controls.Add(Me.lblD_Shun)
        Me.TabPage3.Controls.Add(Me.txtShun)
        Me.TabPage3.Controls.Add(Me.lblD_Sekou)
        Me.TabPage3.Controls.Add(Me.txtSekou)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.txtNengo)
        Me.TabPage3.Controls.Add(Me.BtnReset)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(348, 498)
        Me.TabPage3.Text = "台帳"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblD_Title
        '
        Me.lblD_Title.Name = "lblD_Title"
        Me.lblD_Title.Text = ""
        Me.lblD_Title.AutoSize = True
        Me.lblD_Title.Location = New System.Drawing.Point(8, 15)
        '
        'txtTitle2
        '
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Text = ""
        Me.txtTitle2.Location = New System.Drawing.Point(150, 12)
        Me.txtTitle2.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_KouNo
        '
        Me.lblD_KouNo.Name = "lblD_KouNo"
        Me.lblD_KouNo.Text = ""
        Me.lblD_KouNo.AutoSize = True
        Me.lblD_KouNo.Location = New System.Drawing.Point(8, 43)
        '
        'txtKouNo
        '
        Me.txtKouNo.Name = "txtKouNo"
        Me.txtKouNo.Text = ""
        Me.txtKouNo.Location = New System.Drawing.Point(150, 40)
        Me.txtKouNo.Size = New System.Drawing.Size(150, 19)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "年度"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 71)
        '
        'txtNendo
        '
        Me.txtNendo.Name = "txtNendo"
        Me.txtNendo.Text = ""
        Me.txtNendo.Location = New System.Drawing.Point(150, 68)
        Me.txtNendo.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_KouName
        '
        Me.lblD_KouName.Name = "lblD_KouName"
        Me.lblD_KouName.Text = ""
        Me.lblD_KouName.AutoSize = True
        Me.lblD_KouName.Location = New System.Drawing.Point(8, 99)
        '
        'txtKouName
        '
        Me.txtKouName.Name = "txtKouName"
        Me.txtKouName.Text = ""
        Me.txtKouName.Location = New System.Drawing.Point(150, 96)
        Me.txtKouName.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_KouKasyo
        '
        Me.lblD_KouKasyo.Name = "lblD_KouKasyo"
        Me.lblD_KouKasyo.Text = ""
        Me.lblD_KouKasyo.AutoSize = True
        Me.lblD_KouKasyo.Location = New System.Drawing.Point(8, 127)
        '
        'txtKouKasyo
        '
        Me.txtKouKasyo.Name = "txtKouKasyo"
        Me.txtKouKasyo.Text = ""
        Me.txtKouKasyo.Location = New System.Drawing.Point(150, 124)
        Me.txtKouKasyo.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_KouAdd
        '
        Me.lblD_KouAdd.Name = "lblD_KouAdd"
        Me.lblD_KouAdd.Text = ""
        Me.lblD_KouAdd.AutoSize = True
        Me.lblD_KouAdd.Location = New System.Drawing.Point(8, 155)
        '
        'txtKouAdd
        '
        Me.txtKouAdd.Name = "txtKouAdd"
        Me.txtKouAdd.Text = ""
        Me.txtKouAdd.Location = New System.Drawing.Point(150, 152)
        Me.txtKouAdd.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_Kouki
        '
        Me.lblD_Kouki.Name = "lblD_Kouki"
        Me.lblD_Kouki.Text = ""
        Me.lblD_Kouki.AutoSize = True
        Me.lblD_Kouki.Location = New System.Drawing.Point(8, 183)
        '
        'txtKouki
        '
        Me.txtKouki.Name = "txtKouki"
        Me.txtKouki.Text = ""
        Me.txtKouki.Location = New System.Drawing.Point(150, 180)
        Me.txtKouki.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_Chaku
        '
        Me.lblD_Chaku.Name = "lblD_Chaku"
        Me.lblD_Chaku.Text = ""
        Me.lblD_Chaku.AutoSize = True
        Me.lblD_Chaku.Location = New System.Drawing.Point(8, 211)
        '
        'txtChaku
        '
        Me.txtChaku.Name = "txtChaku"
        Me.txtChaku.Text = ""
        Me.txtChaku.Location = New System.Drawing.Point(150, 208)
        Me.txtChaku.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_Shun
        '
        Me.lblD_Shun.Name = "lblD_Shun"
        Me.lblD_Shun.Text = ""
        Me.lblD_Shun.AutoSize = True
        Me.lblD_Shun.Location = New System.Drawing.Point(8, 239)
        '
        'txtShun
        '
        Me.txtShun.Name = "txtShun"
        Me.txtShun.Text = ""
        Me.txtShun.Location = New System.Drawing.Point(150, 236)
        Me.txtShun.Size = New System.Drawing.Size(150, 19)
        '
        'lblD_Sekou
        '
        Me.lblD_Sekou.Name = "lblD_Sekou"
        Me.lblD_Sekou.Text = ""
        Me.lblD_Sekou.AutoSize = True
        Me.lblD_Sekou.Location = New System.Drawing.Point(8, 267)
        '
        'txtSekou
        '
        Me.txtSekou.Name = "txtSekou"
        Me.txtSekou.Text = ""
        Me.txtSekou.Location = New System.Drawing.Point(150, 264)
        Me.txtSekou.Size = New System.Drawing.Size(150, 19)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "年号"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 295)
        '
        'txtNengo
        '
        Me.txtNengo.Name = "txtNengo"
        Me.txtNengo.Text = ""
        Me.txtNengo.Location = New System.Drawing.Point(150, 292)
        Me.txtNengo.Size = New System.Drawing.Size(150, 19)
        '
        'BtnReset
        '
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.Text = "既定値に戻す"
        Me.BtnReset.Location = New System.Drawing.Point(150, 322)
        Me.BtnReset.Size = New System.Drawing.Size(150, 26)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtStartPage)
        Me.GroupBox2.Controls.Add(Me.RdbPrintYes)
        Me.GroupBox2.Controls.Add(Me.RdbPrintNo)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 356)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(332, 76)
        Me.GroupBox2.Text = "ページ番号"
        '
        'RdbPrintYes
        '
        Me.RdbPrintYes.Name = "RdbPrintYes"
        Me.RdbPrintYes.Text = "印刷する"
        Me.RdbPrintYes.Location = New System.Drawing.Point(10, 20)
        Me.RdbPrintYes.Size = New System.Drawing.Size(96, 20)
        '
        'RdbPrintNo
        '
        Me.RdbPrintNo.Name = "RdbPrintNo"
        Me.RdbPrintNo.Text = "印刷しない"
        Me.RdbPrintNo.Location = New System.Drawing.Point(110, 20)
        Me.RdbPrintNo.Size = New System.Drawing.Size(96, 20)
        '
        'txtStartPage
        '
        Me.txtStartPage.Name = "txtStartPage"
        Me.txtStartPage.Text = "1"
        Me.txtStartPage.Location = New System.Drawing.Point(10, 46)
        Me.txtStartPage.Size = New System.Drawing.Size(60, 19)
        '
        'DragList
        '
        Me.DragList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.L_Path, Me.L_Name, Me.L_Date})
        Me.DragList.Location = New System.Drawing.Point(650, 170)
        Me.DragList.Name = "DragList"
        Me.DragList.Size = New System.Drawing.Size(300, 150)
        Me.DragList.TabStop = False
        Me.DragList.View = System.Windows.Forms.View.Details
        Me.L_Path.Text = "Path"
        Me.L_Name.Text = "Name"
        Me.L_Date.Text = "Date"
        '
        'PrtPreviewCover
        '
        Me.PrtPreviewCover.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrtPreviewCover.Document = Me.PrtCoverPage
        Me.PrtPreviewCover.Enabled = True
        Me.PrtPreviewCover.Name = "PrtPreviewCover"
        Me.PrtPreviewCover.Visible = False
        '
        'PrtPreviewDoc
        '
        Me.PrtPreviewDoc.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrtPreviewDoc.Document = Me.PrtDocPage
        Me.PrtPreviewDoc.Enabled = True
        Me.PrtPreviewDoc.Name = "PrtPreviewDoc"
        Me.PrtPreviewDoc.Visible = False
        '
        'PrtPreviewIndex
        '
        Me.PrtPreviewIndex.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrtPreviewIndex.Document = Me.PrtIndexPage
        Me.PrtPreviewIndex.Enabled = True
        Me.PrtPreviewIndex.Name = "PrtPreviewIndex"
        Me.PrtPreviewIndex.Visible = False
        '
        'SaveFileDialog1
        '
        '
        'FrmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1008, 707)
        Me.Controls.Add(Me.Screen)
        Me.Controls.Add(Me.RTxtPhotoTitleR1)
        Me.Controls.Add(Me.RTxtPhotoTitleR2)
        Me.Controls.Add(Me.RTxtPhotoTitleR3)
        Me.Controls.Add(Me.RTxtBoxR1)
        Me.Controls.Add(Me.RTxtBoxR2)
        Me.Controls.Add(Me.RTxtBoxR3)
        Me.Controls.Add(Me.PctPhoto1)
        Me.Controls.Add(Me.PctPhoto2)
        Me.Controls.Add(Me.PctPhoto3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.LblPage)
        Me.Controls.Add(Me.TrackBar)
        Me.Controls.Add(Me.BtnTop)
        Me.Controls.Add(Me.BtnBack)
        Me.Controls.Add(Me.BtnNext)
        Me.Controls.Add(Me.BtnLast)
        Me.Controls.Add(Me.BtnLayout)
        Me.Controls.Add(Me.BtnPageDel)
        Me.Controls.Add(Me.TabCon)
        Me.Controls.Add(Me.DragList)
        Me.Controls.Add(Me.RTxtWord)
        Me.Controls.Add(Me.RTxtTemp)
        Me.Controls.Add(Me.RTxtPhotoTitle)
        Me.Controls.Add(Me.TxtTmp2)
        Me.Controls.Add(Me.LblText)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "galdatia"
        CType(Me.PctPhoto1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctPhoto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctPhoto3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.CtxFilelist.ResumeLayout(False)
        Me.MenuText.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents btnDown2 As System.Windows.Forms.Button
    Friend WithEvents btnUP2 As System.Windows.Forms.Button
    Friend WithEvents btnDown3 As System.Windows.Forms.Button
    Friend WithEvents btnUP3 As System.Windows.Forms.Button
    Friend WithEvents RTxtBoxR1 As RoundTripRichTextBox
    Friend WithEvents RTxtPhotoTitleR1 As RoundTripRichTextBox
    Friend WithEvents RTxtBoxR2 As RoundTripRichTextBox
    Friend WithEvents RTxtBoxR3 As RoundTripRichTextBox
    Friend WithEvents RTxtPhotoTitleR2 As RoundTripRichTextBox
    Friend WithEvents RTxtPhotoTitleR3 As RoundTripRichTextBox
    Friend WithEvents RTxtTemp As RoundTripRichTextBox
    Friend WithEvents RTxtWord As OneLineRichTextBox
    Friend WithEvents RTxtPhotoTitle As RoundTripRichTextBox
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbFont As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbStyle As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ColorBox As System.Windows.Forms.ToolStripLabel
    Friend WithEvents MenuText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 単語１ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 単語２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuText1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuText2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuMame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTan14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnDel1 As System.Windows.Forms.Button
    Friend WithEvents BtnDel2 As System.Windows.Forms.Button
    Friend WithEvents BtnDel3 As System.Windows.Forms.Button
    Friend WithEvents BtnPageDel As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Mnu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_NewFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_NewSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_BSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_PDFSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_CoverP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_MainP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mnu_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Settings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Setup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_AutoNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents TolNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TolPDFSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolCoverP As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolMainP As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TolSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolAutoNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TolScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ProBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents BtnLayout As System.Windows.Forms.Button
    Friend WithEvents BtnReset As System.Windows.Forms.Button
    Friend WithEvents BtnFolder As System.Windows.Forms.Button
    Friend WithEvents BtnView1 As System.Windows.Forms.Button
    Friend WithEvents BtnView2 As System.Windows.Forms.Button
    Friend WithEvents BtnView3 As System.Windows.Forms.Button
    Friend WithEvents BtnTurn1 As System.Windows.Forms.Button
    Friend WithEvents BtnTurn2 As System.Windows.Forms.Button
    Friend WithEvents BtnTurn3 As System.Windows.Forms.Button
    Friend WithEvents BtnText1 As System.Windows.Forms.Button
    Friend WithEvents BtnText2 As System.Windows.Forms.Button
    Friend WithEvents BtnText3 As System.Windows.Forms.Button
    Friend WithEvents btnUP1 As System.Windows.Forms.Button
    Friend WithEvents btnDown1 As System.Windows.Forms.Button
    Friend WithEvents 拡大表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents イメージ１へToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents イメージ２へToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents イメージ３へToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
End Class
