<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtPath = New System.Windows.Forms.TextBox
        Me.BtnPath = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtCoName = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RdbSave1 = New System.Windows.Forms.RadioButton
        Me.RdbSave2 = New System.Windows.Forms.RadioButton
        Me.RdbSave3 = New System.Windows.Forms.RadioButton
        Me.ChkPagePrint = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumCountStart = New System.Windows.Forms.NumericUpDown
        Me.ChkBlank = New System.Windows.Forms.CheckBox
        Me.TxtYohaku = New System.Windows.Forms.TextBox
        Me.ChkFileName = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CmbPrintSize = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbPrintSizeC = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbCoverP = New System.Windows.Forms.ComboBox
        Me.ChkRyomen = New System.Windows.Forms.CheckBox
        Me.ChkHojoLine = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CmbPhotoStyle = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.NumPhotoLine = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbTextStyle = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.NumTextLine = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.NumImgQ = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtTitle = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtKouNo = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TxtNendo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtKou = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TxtDai = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtGou = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TxtKouName = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtKouKasyo = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtKouAdd = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtKouki = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TxtChaku = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtShun = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TxtSekou = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtNengo = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.CmbCoverF = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.CmbPDFCoverF = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.CmbCoverText = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.CmbPDFCoverText = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.CmbTitleF = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.CmbPDFTitleF = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.CmbTextF = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.CmbPDFTextF = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.TxtText1 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.TxtText2 = New System.Windows.Forms.TextBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumCountStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPhotoLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTextLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(504, 384)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TxtPath)
        Me.TabPage1.Controls.Add(Me.BtnPath)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TxtCoName)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.ChkPagePrint)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.NumCountStart)
        Me.TabPage1.Controls.Add(Me.ChkBlank)
        Me.TabPage1.Controls.Add(Me.TxtYohaku)
        Me.TabPage1.Controls.Add(Me.ChkFileName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(496, 358)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.CmbPrintSize)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.CmbPrintSizeC)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CmbCoverP)
        Me.TabPage2.Controls.Add(Me.ChkRyomen)
        Me.TabPage2.Controls.Add(Me.ChkHojoLine)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.NumImgQ)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(496, 358)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "印刷"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.TxtTitle)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.TxtKouNo)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.TxtNendo)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.TxtKou)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.TxtDai)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.TxtGou)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.TxtKouName)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.TxtKouKasyo)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.TxtKouAdd)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.TxtKouki)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.TxtChaku)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.TxtShun)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.TxtSekou)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.TxtNengo)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(496, 358)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "台帳"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(496, 358)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "フォント"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label36)
        Me.TabPage5.Controls.Add(Me.TxtText1)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.TxtText2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(496, 358)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "コメント"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(496, 358)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "単語"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "写真フォルダ"
        '
        'TxtPath
        '
        Me.TxtPath.Location = New System.Drawing.Point(100, 15)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(300, 19)
        Me.TxtPath.TabIndex = 1
        '
        'BtnPath
        '
        Me.BtnPath.Location = New System.Drawing.Point(406, 13)
        Me.BtnPath.Name = "BtnPath"
        Me.BtnPath.Size = New System.Drawing.Size(75, 23)
        Me.BtnPath.TabIndex = 2
        Me.BtnPath.Text = "参照..."
        Me.BtnPath.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "会社名"
        '
        'TxtCoName
        '
        Me.TxtCoName.Location = New System.Drawing.Point(100, 45)
        Me.TxtCoName.Name = "TxtCoName"
        Me.TxtCoName.Size = New System.Drawing.Size(300, 19)
        Me.TxtCoName.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdbSave1)
        Me.GroupBox1.Controls.Add(Me.RdbSave2)
        Me.GroupBox1.Controls.Add(Me.RdbSave3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 48)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "保存形式"
        '
        'RdbSave1
        '
        Me.RdbSave1.AutoSize = True
        Me.RdbSave1.Location = New System.Drawing.Point(12, 20)
        Me.RdbSave1.Name = "RdbSave1"
        Me.RdbSave1.Size = New System.Drawing.Size(122, 16)
        Me.RdbSave1.TabIndex = 0
        Me.RdbSave1.Text = "標準ファイル(*.wpf)"
        Me.RdbSave1.UseVisualStyleBackColor = True
        '
        'RdbSave2
        '
        Me.RdbSave2.AutoSize = True
        Me.RdbSave2.Location = New System.Drawing.Point(160, 20)
        Me.RdbSave2.Name = "RdbSave2"
        Me.RdbSave2.Size = New System.Drawing.Size(138, 16)
        Me.RdbSave2.TabIndex = 1
        Me.RdbSave2.Text = "バイナリファイル(*.wpb)"
        Me.RdbSave2.UseVisualStyleBackColor = True
        '
        'RdbSave3
        '
        Me.RdbSave3.AutoSize = True
        Me.RdbSave3.Location = New System.Drawing.Point(320, 20)
        Me.RdbSave3.Name = "RdbSave3"
        Me.RdbSave3.Size = New System.Drawing.Size(66, 16)
        Me.RdbSave3.TabIndex = 2
        Me.RdbSave3.Text = "保存時に選択"
        Me.RdbSave3.UseVisualStyleBackColor = True
        '
        'ChkPagePrint
        '
        Me.ChkPagePrint.AutoSize = True
        Me.ChkPagePrint.Location = New System.Drawing.Point(12, 142)
        Me.ChkPagePrint.Name = "ChkPagePrint"
        Me.ChkPagePrint.Size = New System.Drawing.Size(138, 16)
        Me.ChkPagePrint.TabIndex = 6
        Me.ChkPagePrint.Text = "ページ番号を印刷する"
        Me.ChkPagePrint.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(220, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "開始ページ"
        '
        'NumCountStart
        '
        Me.NumCountStart.Location = New System.Drawing.Point(290, 140)
        Me.NumCountStart.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumCountStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumCountStart.Name = "NumCountStart"
        Me.NumCountStart.Size = New System.Drawing.Size(60, 19)
        Me.NumCountStart.TabIndex = 8
        Me.NumCountStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ChkBlank
        '
        Me.ChkBlank.AutoSize = True
        Me.ChkBlank.Location = New System.Drawing.Point(12, 174)
        Me.ChkBlank.Name = "ChkBlank"
        Me.ChkBlank.Size = New System.Drawing.Size(174, 16)
        Me.ChkBlank.TabIndex = 9
        Me.ChkBlank.Text = "空の写真枠に文字を印刷する"
        Me.ChkBlank.UseVisualStyleBackColor = True
        '
        'TxtYohaku
        '
        Me.TxtYohaku.Location = New System.Drawing.Point(220, 172)
        Me.TxtYohaku.Name = "TxtYohaku"
        Me.TxtYohaku.Size = New System.Drawing.Size(180, 19)
        Me.TxtYohaku.TabIndex = 10
        '
        'ChkFileName
        '
        Me.ChkFileName.AutoSize = True
        Me.ChkFileName.Location = New System.Drawing.Point(12, 206)
        Me.ChkFileName.Name = "ChkFileName"
        Me.ChkFileName.Size = New System.Drawing.Size(174, 16)
        Me.ChkFileName.TabIndex = 11
        Me.ChkFileName.Text = "写真のファイル名を表示する"
        Me.ChkFileName.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "本文の用紙"
        '
        'CmbPrintSize
        '
        Me.CmbPrintSize.Items.AddRange(New Object() {"A4", "A3"})
        Me.CmbPrintSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrintSize.FormattingEnabled = True
        Me.CmbPrintSize.Location = New System.Drawing.Point(110, 15)
        Me.CmbPrintSize.Name = "CmbPrintSize"
        Me.CmbPrintSize.Size = New System.Drawing.Size(80, 20)
        Me.CmbPrintSize.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(220, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "表紙の用紙"
        '
        'CmbPrintSizeC
        '
        Me.CmbPrintSizeC.Items.AddRange(New Object() {"A4", "A3"})
        Me.CmbPrintSizeC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrintSizeC.FormattingEnabled = True
        Me.CmbPrintSizeC.Location = New System.Drawing.Point(318, 15)
        Me.CmbPrintSizeC.Name = "CmbPrintSizeC"
        Me.CmbPrintSizeC.Size = New System.Drawing.Size(80, 20)
        Me.CmbPrintSizeC.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "A3表紙の位置"
        '
        'CmbCoverP
        '
        Me.CmbCoverP.Items.AddRange(New Object() {"右半分", "左半分"})
        Me.CmbCoverP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCoverP.FormattingEnabled = True
        Me.CmbCoverP.Location = New System.Drawing.Point(110, 47)
        Me.CmbCoverP.Name = "CmbCoverP"
        Me.CmbCoverP.Size = New System.Drawing.Size(120, 20)
        Me.CmbCoverP.TabIndex = 5
        '
        'ChkRyomen
        '
        Me.ChkRyomen.AutoSize = True
        Me.ChkRyomen.Location = New System.Drawing.Point(12, 82)
        Me.ChkRyomen.Name = "ChkRyomen"
        Me.ChkRyomen.Size = New System.Drawing.Size(66, 16)
        Me.ChkRyomen.TabIndex = 6
        Me.ChkRyomen.Text = "両面印刷"
        Me.ChkRyomen.UseVisualStyleBackColor = True
        '
        'ChkHojoLine
        '
        Me.ChkHojoLine.AutoSize = True
        Me.ChkHojoLine.Location = New System.Drawing.Point(12, 108)
        Me.ChkHojoLine.Name = "ChkHojoLine"
        Me.ChkHojoLine.Size = New System.Drawing.Size(186, 16)
        Me.ChkHojoLine.TabIndex = 7
        Me.ChkHojoLine.Text = "表紙に綴じ代マークを印刷する"
        Me.ChkHojoLine.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CmbPhotoStyle)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.NumPhotoLine)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(468, 52)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "写真枠"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "線の種類"
        '
        'CmbPhotoStyle
        '
        Me.CmbPhotoStyle.Items.AddRange(New Object() {"実線", "点線", "破線", "一点鎖線"})
        Me.CmbPhotoStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPhotoStyle.FormattingEnabled = True
        Me.CmbPhotoStyle.Location = New System.Drawing.Point(80, 20)
        Me.CmbPhotoStyle.Name = "CmbPhotoStyle"
        Me.CmbPhotoStyle.Size = New System.Drawing.Size(110, 20)
        Me.CmbPhotoStyle.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "線の太さ"
        '
        'NumPhotoLine
        '
        Me.NumPhotoLine.Location = New System.Drawing.Point(290, 20)
        Me.NumPhotoLine.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumPhotoLine.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumPhotoLine.Name = "NumPhotoLine"
        Me.NumPhotoLine.Size = New System.Drawing.Size(60, 19)
        Me.NumPhotoLine.TabIndex = 3
        Me.NumPhotoLine.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(356, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 12)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "(0 で線なし)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.CmbTextStyle)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.NumTextLine)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 196)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(468, 52)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "説明文の罫線"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "線の種類"
        '
        'CmbTextStyle
        '
        Me.CmbTextStyle.Items.AddRange(New Object() {"実線", "点線", "破線", "一点鎖線"})
        Me.CmbTextStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTextStyle.FormattingEnabled = True
        Me.CmbTextStyle.Location = New System.Drawing.Point(80, 20)
        Me.CmbTextStyle.Name = "CmbTextStyle"
        Me.CmbTextStyle.Size = New System.Drawing.Size(110, 20)
        Me.CmbTextStyle.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(220, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "線の太さ"
        '
        'NumTextLine
        '
        Me.NumTextLine.Location = New System.Drawing.Point(290, 20)
        Me.NumTextLine.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumTextLine.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumTextLine.Name = "NumTextLine"
        Me.NumTextLine.Size = New System.Drawing.Size(60, 19)
        Me.NumTextLine.TabIndex = 3
        Me.NumTextLine.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(356, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "(0 で線なし)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 266)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 12)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "印刷画質"
        '
        'NumImgQ
        '
        Me.NumImgQ.Location = New System.Drawing.Point(110, 263)
        Me.NumImgQ.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumImgQ.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumImgQ.Name = "NumImgQ"
        Me.NumImgQ.Size = New System.Drawing.Size(60, 19)
        Me.NumImgQ.TabIndex = 11
        Me.NumImgQ.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "工事題目"
        '
        'TxtTitle
        '
        Me.TxtTitle.Location = New System.Drawing.Point(100, 15)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(130, 19)
        Me.TxtTitle.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 12)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "工事番号"
        '
        'TxtKouNo
        '
        Me.TxtKouNo.Location = New System.Drawing.Point(100, 45)
        Me.TxtKouNo.Name = "TxtKouNo"
        Me.TxtKouNo.Size = New System.Drawing.Size(130, 19)
        Me.TxtKouNo.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 12)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "年度"
        '
        'TxtNendo
        '
        Me.TxtNendo.Location = New System.Drawing.Point(100, 75)
        Me.TxtNendo.Name = "TxtNendo"
        Me.TxtNendo.Size = New System.Drawing.Size(130, 19)
        Me.TxtNendo.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(12, 12)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "工"
        '
        'TxtKou
        '
        Me.TxtKou.Location = New System.Drawing.Point(100, 105)
        Me.TxtKou.Name = "TxtKou"
        Me.TxtKou.Size = New System.Drawing.Size(130, 19)
        Me.TxtKou.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(12, 12)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "第"
        '
        'TxtDai
        '
        Me.TxtDai.Location = New System.Drawing.Point(100, 135)
        Me.TxtDai.Name = "TxtDai"
        Me.TxtDai.Size = New System.Drawing.Size(130, 19)
        Me.TxtDai.TabIndex = 9
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 168)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 12)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "号"
        '
        'TxtGou
        '
        Me.TxtGou.Location = New System.Drawing.Point(100, 165)
        Me.TxtGou.Name = "TxtGou"
        Me.TxtGou.Size = New System.Drawing.Size(130, 19)
        Me.TxtGou.TabIndex = 11
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 198)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 12)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "工事名"
        '
        'TxtKouName
        '
        Me.TxtKouName.Location = New System.Drawing.Point(100, 195)
        Me.TxtKouName.Name = "TxtKouName"
        Me.TxtKouName.Size = New System.Drawing.Size(130, 19)
        Me.TxtKouName.TabIndex = 13
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(252, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 12)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "工事箇所"
        '
        'TxtKouKasyo
        '
        Me.TxtKouKasyo.Location = New System.Drawing.Point(340, 15)
        Me.TxtKouKasyo.Name = "TxtKouKasyo"
        Me.TxtKouKasyo.Size = New System.Drawing.Size(130, 19)
        Me.TxtKouKasyo.TabIndex = 15
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(252, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 12)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "住所文字"
        '
        'TxtKouAdd
        '
        Me.TxtKouAdd.Location = New System.Drawing.Point(340, 45)
        Me.TxtKouAdd.Name = "TxtKouAdd"
        Me.TxtKouAdd.Size = New System.Drawing.Size(130, 19)
        Me.TxtKouAdd.TabIndex = 17
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(252, 78)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 12)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "工期"
        '
        'TxtKouki
        '
        Me.TxtKouki.Location = New System.Drawing.Point(340, 75)
        Me.TxtKouki.Name = "TxtKouki"
        Me.TxtKouki.Size = New System.Drawing.Size(130, 19)
        Me.TxtKouki.TabIndex = 19
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(252, 108)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 12)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "着手"
        '
        'TxtChaku
        '
        Me.TxtChaku.Location = New System.Drawing.Point(340, 105)
        Me.TxtChaku.Name = "TxtChaku"
        Me.TxtChaku.Size = New System.Drawing.Size(130, 19)
        Me.TxtChaku.TabIndex = 21
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(252, 138)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 12)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = "竣工"
        '
        'TxtShun
        '
        Me.TxtShun.Location = New System.Drawing.Point(340, 135)
        Me.TxtShun.Name = "TxtShun"
        Me.TxtShun.Size = New System.Drawing.Size(130, 19)
        Me.TxtShun.TabIndex = 23
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(252, 168)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(36, 12)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "施工者"
        '
        'TxtSekou
        '
        Me.TxtSekou.Location = New System.Drawing.Point(340, 165)
        Me.TxtSekou.Name = "TxtSekou"
        Me.TxtSekou.Size = New System.Drawing.Size(130, 19)
        Me.TxtSekou.TabIndex = 25
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(252, 198)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 12)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "年号"
        '
        'TxtNengo
        '
        Me.TxtNengo.Location = New System.Drawing.Point(340, 195)
        Me.TxtNengo.Name = "TxtNengo"
        Me.TxtNengo.Size = New System.Drawing.Size(130, 19)
        Me.TxtNengo.TabIndex = 27
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.CmbCoverF)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.CmbCoverText)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.CmbTitleF)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.CmbTextF)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(468, 140)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "画面と印刷のフォント"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.CmbPDFCoverF)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.CmbPDFCoverText)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.CmbPDFTitleF)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.CmbPDFTextF)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(468, 140)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "PDFのフォント"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 12)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "表紙"
        '
        'CmbCoverF
        '
        Me.CmbCoverF.FormattingEnabled = True
        Me.CmbCoverF.Location = New System.Drawing.Point(110, 21)
        Me.CmbCoverF.Name = "CmbCoverF"
        Me.CmbCoverF.Size = New System.Drawing.Size(250, 20)
        Me.CmbCoverF.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 12)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "表紙"
        '
        'CmbPDFCoverF
        '
        Me.CmbPDFCoverF.Items.AddRange(New Object() {"明朝", "ゴシック"})
        Me.CmbPDFCoverF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPDFCoverF.FormattingEnabled = True
        Me.CmbPDFCoverF.Location = New System.Drawing.Point(110, 21)
        Me.CmbPDFCoverF.Name = "CmbPDFCoverF"
        Me.CmbPDFCoverF.Size = New System.Drawing.Size(120, 20)
        Me.CmbPDFCoverF.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(12, 52)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(60, 12)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "表紙の説明"
        '
        'CmbCoverText
        '
        Me.CmbCoverText.FormattingEnabled = True
        Me.CmbCoverText.Location = New System.Drawing.Point(110, 49)
        Me.CmbCoverText.Name = "CmbCoverText"
        Me.CmbCoverText.Size = New System.Drawing.Size(250, 20)
        Me.CmbCoverText.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 52)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(60, 12)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "表紙の説明"
        '
        'CmbPDFCoverText
        '
        Me.CmbPDFCoverText.Items.AddRange(New Object() {"明朝", "ゴシック"})
        Me.CmbPDFCoverText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPDFCoverText.FormattingEnabled = True
        Me.CmbPDFCoverText.Location = New System.Drawing.Point(110, 49)
        Me.CmbPDFCoverText.Name = "CmbPDFCoverText"
        Me.CmbPDFCoverText.Size = New System.Drawing.Size(120, 20)
        Me.CmbPDFCoverText.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 80)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 12)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "写真タイトル"
        '
        'CmbTitleF
        '
        Me.CmbTitleF.FormattingEnabled = True
        Me.CmbTitleF.Location = New System.Drawing.Point(110, 77)
        Me.CmbTitleF.Name = "CmbTitleF"
        Me.CmbTitleF.Size = New System.Drawing.Size(250, 20)
        Me.CmbTitleF.TabIndex = 5
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 80)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 12)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "写真タイトル"
        '
        'CmbPDFTitleF
        '
        Me.CmbPDFTitleF.Items.AddRange(New Object() {"明朝", "ゴシック"})
        Me.CmbPDFTitleF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPDFTitleF.FormattingEnabled = True
        Me.CmbPDFTitleF.Location = New System.Drawing.Point(110, 77)
        Me.CmbPDFTitleF.Name = "CmbPDFTitleF"
        Me.CmbPDFTitleF.Size = New System.Drawing.Size(120, 20)
        Me.CmbPDFTitleF.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 108)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 12)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "説明文"
        '
        'CmbTextF
        '
        Me.CmbTextF.FormattingEnabled = True
        Me.CmbTextF.Location = New System.Drawing.Point(110, 105)
        Me.CmbTextF.Name = "CmbTextF"
        Me.CmbTextF.Size = New System.Drawing.Size(250, 20)
        Me.CmbTextF.TabIndex = 7
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 108)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(36, 12)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "説明文"
        '
        'CmbPDFTextF
        '
        Me.CmbPDFTextF.Items.AddRange(New Object() {"明朝", "ゴシック"})
        Me.CmbPDFTextF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPDFTextF.FormattingEnabled = True
        Me.CmbPDFTextF.Location = New System.Drawing.Point(110, 105)
        Me.CmbPDFTextF.Name = "CmbPDFTextF"
        Me.CmbPDFTextF.Size = New System.Drawing.Size(120, 20)
        Me.CmbPDFTextF.TabIndex = 7
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(60, 12)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "テキスト１"
        '
        'TxtText1
        '
        Me.TxtText1.Location = New System.Drawing.Point(12, 30)
        Me.TxtText1.Multiline = True
        Me.TxtText1.Name = "TxtText1"
        Me.TxtText1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtText1.Size = New System.Drawing.Size(468, 140)
        Me.TxtText1.TabIndex = 1
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 186)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 12)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "テキスト２"
        '
        'TxtText2
        '
        Me.TxtText2.Location = New System.Drawing.Point(12, 204)
        Me.TxtText2.Multiline = True
        Me.TxtText2.Name = "TxtText2"
        Me.TxtText2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtText2.Size = New System.Drawing.Size(468, 140)
        Me.TxtText2.TabIndex = 3
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(356, 400)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(437, 400)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(75, 23)
        Me.BtnCxl.TabIndex = 2
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmSetup
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(520, 432)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境設定"
        CType(Me.NumCountStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPhotoLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTextLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents BtnPath As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtCoName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbSave1 As System.Windows.Forms.RadioButton
    Friend WithEvents RdbSave2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdbSave3 As System.Windows.Forms.RadioButton
    Friend WithEvents ChkPagePrint As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumCountStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkBlank As System.Windows.Forms.CheckBox
    Friend WithEvents TxtYohaku As System.Windows.Forms.TextBox
    Friend WithEvents ChkFileName As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbPrintSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbPrintSizeC As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbCoverP As System.Windows.Forms.ComboBox
    Friend WithEvents ChkRyomen As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHojoLine As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CmbPhotoStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumPhotoLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbTextStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumTextLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents NumImgQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtKouNo As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtNendo As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtKou As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtDai As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtGou As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtKouName As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtKouKasyo As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtKouAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtKouki As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtChaku As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtShun As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtSekou As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TxtNengo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CmbCoverF As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CmbPDFCoverF As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents CmbCoverText As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents CmbPDFCoverText As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents CmbTitleF As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CmbPDFTitleF As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents CmbTextF As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents CmbPDFTextF As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TxtText1 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TxtText2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
