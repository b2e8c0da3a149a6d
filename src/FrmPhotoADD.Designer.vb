<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPhotoADD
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextP = New System.Windows.Forms.Panel
        Me.RTxtTemp = New RoundTripRichTextBox
        Me.RTxtWord = New RoundTripRichTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ColorBox = New System.Windows.Forms.PictureBox
        Me.cmbFont = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbSize = New System.Windows.Forms.ComboBox
        Me.cmbStyle = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbText = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.NoP = New System.Windows.Forms.Panel
        Me.lblRei = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.RTxtPhotoTitle = New RoundTripRichTextBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.StartNum = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdbHan = New System.Windows.Forms.RadioButton
        Me.rdbZen = New System.Windows.Forms.RadioButton
        Me.txtAto = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMae = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cbAutoNo = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbOver = New System.Windows.Forms.RadioButton
        Me.rbIns = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbDown = New System.Windows.Forms.RadioButton
        Me.rbUp = New System.Windows.Forms.RadioButton
        Me.rbDate = New System.Windows.Forms.RadioButton
        Me.rbFile = New System.Windows.Forms.RadioButton
        Me.lblPhoto = New System.Windows.Forms.Label
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.GroupBox3.SuspendLayout()
        Me.TextP.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.ColorBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.NoP.SuspendLayout()
        CType(Me.StartNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextP)
        Me.GroupBox3.Controls.Add(Me.cbText)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(319, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(305, 379)
        Me.GroupBox3.TabIndex = 83
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "テキスト"
        '
        'TextP
        '
        Me.TextP.Controls.Add(Me.RTxtTemp)
        Me.TextP.Controls.Add(Me.RTxtWord)
        Me.TextP.Controls.Add(Me.Label5)
        Me.TextP.Controls.Add(Me.GroupBox6)
        Me.TextP.Controls.Add(Me.ColorBox)
        Me.TextP.Controls.Add(Me.cmbFont)
        Me.TextP.Controls.Add(Me.Label6)
        Me.TextP.Controls.Add(Me.cmbSize)
        Me.TextP.Controls.Add(Me.cmbStyle)
        Me.TextP.Controls.Add(Me.Label8)
        Me.TextP.Controls.Add(Me.Label7)
        Me.TextP.Enabled = False
        Me.TextP.Location = New System.Drawing.Point(7, 37)
        Me.TextP.Name = "TextP"
        Me.TextP.Size = New System.Drawing.Size(293, 334)
        Me.TextP.TabIndex = 63
        '
        'RTxtTemp
        '
        Me.RTxtTemp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTxtTemp.ForeColor = System.Drawing.Color.Black
        Me.RTxtTemp.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.RTxtTemp.Location = New System.Drawing.Point(3, 316)
        Me.RTxtTemp.Name = "RTxtTemp"
        Me.RTxtTemp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtTemp.Size = New System.Drawing.Size(283, 40)
        Me.RTxtTemp.TabIndex = 77
        Me.RTxtTemp.Text = ""
        Me.RTxtTemp.Visible = False
        '
        'RTxtWord
        '
        Me.RTxtWord.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTxtWord.ForeColor = System.Drawing.Color.Black
        Me.RTxtWord.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.RTxtWord.Location = New System.Drawing.Point(3, 3)
        Me.RTxtWord.Name = "RTxtWord"
        Me.RTxtWord.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtWord.Size = New System.Drawing.Size(283, 202)
        Me.RTxtWord.TabIndex = 53
        Me.RTxtWord.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 267)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 11)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "カラー"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(65, 260)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(221, 50)
        Me.GroupBox6.TabIndex = 54
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "テキスト挿入"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(118, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 24)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "テキスト２挿入"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(11, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "テキスト１挿入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ColorBox
        '
        Me.ColorBox.BackColor = System.Drawing.Color.Black
        Me.ColorBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorBox.Location = New System.Drawing.Point(3, 278)
        Me.ColorBox.Name = "ColorBox"
        Me.ColorBox.Size = New System.Drawing.Size(44, 28)
        Me.ColorBox.TabIndex = 55
        Me.ColorBox.TabStop = False
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(3, 233)
        Me.cmbFont.MaxDropDownItems = 15
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(150, 21)
        Me.cmbFont.TabIndex = 56
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(207, 222)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 11)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "飾り"
        '
        'cmbSize
        '
        Me.cmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSize.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "15", "16", "18", "20"})
        Me.cmbSize.Location = New System.Drawing.Point(159, 233)
        Me.cmbSize.MaxDropDownItems = 10
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(42, 21)
        Me.cmbSize.TabIndex = 58
        '
        'cmbStyle
        '
        Me.cmbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbStyle.FormattingEnabled = True
        Me.cmbStyle.Items.AddRange(New Object() {"標準", "斜体", "太字", "太字斜体"})
        Me.cmbStyle.Location = New System.Drawing.Point(209, 233)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(77, 21)
        Me.cmbStyle.TabIndex = 60
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(1, 222)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 11)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "フォント"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(157, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 11)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "サイズ"
        '
        'cbText
        '
        Me.cbText.AutoSize = True
        Me.cbText.Location = New System.Drawing.Point(17, 19)
        Me.cbText.Name = "cbText"
        Me.cbText.Size = New System.Drawing.Size(112, 16)
        Me.cbText.TabIndex = 0
        Me.cbText.Text = "テキストを入力する"
        Me.cbText.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.NoP)
        Me.GroupBox5.Controls.Add(Me.cbAutoNo)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(7, 198)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(297, 245)
        Me.GroupBox5.TabIndex = 82
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "オートナンバー"
        '
        'NoP
        '
        Me.NoP.Controls.Add(Me.lblRei)
        Me.NoP.Controls.Add(Me.Label10)
        Me.NoP.Controls.Add(Me.RTxtPhotoTitle)
        Me.NoP.Controls.Add(Me.RichTextBox1)
        Me.NoP.Controls.Add(Me.Label1)
        Me.NoP.Controls.Add(Me.StartNum)
        Me.NoP.Controls.Add(Me.Label3)
        Me.NoP.Controls.Add(Me.GroupBox4)
        Me.NoP.Controls.Add(Me.txtAto)
        Me.NoP.Controls.Add(Me.Label12)
        Me.NoP.Controls.Add(Me.Label4)
        Me.NoP.Controls.Add(Me.txtMae)
        Me.NoP.Controls.Add(Me.Label2)
        Me.NoP.Controls.Add(Me.Label9)
        Me.NoP.Enabled = False
        Me.NoP.Location = New System.Drawing.Point(6, 37)
        Me.NoP.Name = "NoP"
        Me.NoP.Size = New System.Drawing.Size(285, 202)
        Me.NoP.TabIndex = 1
        '
        'lblRei
        '
        Me.lblRei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRei.Location = New System.Drawing.Point(40, 168)
        Me.lblRei.Name = "lblRei"
        Me.lblRei.Size = New System.Drawing.Size(240, 20)
        Me.lblRei.TabIndex = 76
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 169)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 15)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "例"
        '
        'RTxtPhotoTitle
        '
        Me.RTxtPhotoTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTxtPhotoTitle.ForeColor = System.Drawing.Color.Black
        Me.RTxtPhotoTitle.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.RTxtPhotoTitle.Location = New System.Drawing.Point(-10, 199)
        Me.RTxtPhotoTitle.Name = "RTxtPhotoTitle"
        Me.RTxtPhotoTitle.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle.Size = New System.Drawing.Size(274, 27)
        Me.RTxtPhotoTitle.TabIndex = 77
        Me.RTxtPhotoTitle.Text = ""
        Me.RTxtPhotoTitle.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.RichTextBox1.Location = New System.Drawing.Point(-10, 165)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(274, 27)
        Me.RichTextBox1.TabIndex = 78
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(285, 12)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "最初の写真から最後の写真まで連番を自動入力できます。"
        '
        'StartNum
        '
        Me.StartNum.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.StartNum.Location = New System.Drawing.Point(91, 134)
        Me.StartNum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.StartNum.Name = "StartNum"
        Me.StartNum.Size = New System.Drawing.Size(69, 23)
        Me.StartNum.TabIndex = 74
        Me.StartNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.StartNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "前"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbHan)
        Me.GroupBox4.Controls.Add(Me.rdbZen)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(176, 44)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(72, 72)
        Me.GroupBox4.TabIndex = 66
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "番号"
        '
        'rdbHan
        '
        Me.rdbHan.AutoSize = True
        Me.rdbHan.Location = New System.Drawing.Point(12, 43)
        Me.rdbHan.Name = "rdbHan"
        Me.rdbHan.Size = New System.Drawing.Size(47, 16)
        Me.rdbHan.TabIndex = 1
        Me.rdbHan.Text = "半角"
        Me.rdbHan.UseVisualStyleBackColor = True
        '
        'rdbZen
        '
        Me.rdbZen.AutoSize = True
        Me.rdbZen.Checked = True
        Me.rdbZen.Location = New System.Drawing.Point(12, 21)
        Me.rdbZen.Name = "rdbZen"
        Me.rdbZen.Size = New System.Drawing.Size(47, 16)
        Me.rdbZen.TabIndex = 0
        Me.rdbZen.TabStop = True
        Me.rdbZen.Text = "全角"
        Me.rdbZen.UseVisualStyleBackColor = True
        '
        'txtAto
        '
        Me.txtAto.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAto.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAto.Location = New System.Drawing.Point(40, 84)
        Me.txtAto.Name = "txtAto"
        Me.txtAto.Size = New System.Drawing.Size(120, 23)
        Me.txtAto.TabIndex = 65
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(6, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(274, 3)
        Me.Label12.TabIndex = 73
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "後"
        '
        'txtMae
        '
        Me.txtMae.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMae.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMae.Location = New System.Drawing.Point(40, 52)
        Me.txtMae.Name = "txtMae"
        Me.txtMae.Size = New System.Drawing.Size(120, 23)
        Me.txtMae.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(247, 12)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "また、番号の前後に任意のテキストを追加できます。"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "開始番号："
        '
        'cbAutoNo
        '
        Me.cbAutoNo.AutoSize = True
        Me.cbAutoNo.Location = New System.Drawing.Point(17, 19)
        Me.cbAutoNo.Name = "cbAutoNo"
        Me.cbAutoNo.Size = New System.Drawing.Size(142, 16)
        Me.cbAutoNo.TabIndex = 0
        Me.cbAutoNo.Text = "オートナンバーを入力する"
        Me.cbAutoNo.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbOver)
        Me.GroupBox2.Controls.Add(Me.rbIns)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(7, 123)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(297, 69)
        Me.GroupBox2.TabIndex = 81
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "挿入/上書き"
        '
        'rbOver
        '
        Me.rbOver.AutoSize = True
        Me.rbOver.Location = New System.Drawing.Point(15, 40)
        Me.rbOver.Name = "rbOver"
        Me.rbOver.Size = New System.Drawing.Size(189, 16)
        Me.rbOver.TabIndex = 1
        Me.rbOver.Text = "現在のページに上書きして取り込む"
        Me.rbOver.UseVisualStyleBackColor = True
        '
        'rbIns
        '
        Me.rbIns.AutoSize = True
        Me.rbIns.Checked = True
        Me.rbIns.Location = New System.Drawing.Point(15, 18)
        Me.rbIns.Name = "rbIns"
        Me.rbIns.Size = New System.Drawing.Size(241, 16)
        Me.rbIns.TabIndex = 0
        Me.rbIns.TabStop = True
        Me.rbIns.Text = "現在のページの間にページを挿入して取り込む"
        Me.rbIns.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.rbDate)
        Me.GroupBox1.Controls.Add(Me.rbFile)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(7, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(297, 89)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "並び順"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbDown)
        Me.Panel1.Controls.Add(Me.rbUp)
        Me.Panel1.Location = New System.Drawing.Point(15, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(241, 25)
        Me.Panel1.TabIndex = 2
        '
        'rbDown
        '
        Me.rbDown.AutoSize = True
        Me.rbDown.Location = New System.Drawing.Point(117, 4)
        Me.rbDown.Name = "rbDown"
        Me.rbDown.Size = New System.Drawing.Size(47, 16)
        Me.rbDown.TabIndex = 1
        Me.rbDown.Text = "降順"
        Me.rbDown.UseVisualStyleBackColor = True
        '
        'rbUp
        '
        Me.rbUp.AutoSize = True
        Me.rbUp.Checked = True
        Me.rbUp.Location = New System.Drawing.Point(58, 4)
        Me.rbUp.Name = "rbUp"
        Me.rbUp.Size = New System.Drawing.Size(47, 16)
        Me.rbUp.TabIndex = 0
        Me.rbUp.TabStop = True
        Me.rbUp.Text = "昇順"
        Me.rbUp.UseVisualStyleBackColor = True
        '
        'rbDate
        '
        Me.rbDate.AutoSize = True
        Me.rbDate.Location = New System.Drawing.Point(15, 40)
        Me.rbDate.Name = "rbDate"
        Me.rbDate.Size = New System.Drawing.Size(196, 16)
        Me.rbDate.TabIndex = 1
        Me.rbDate.TabStop = True
        Me.rbDate.Text = "撮影日時の順に並び替えて取り込む"
        Me.rbDate.UseVisualStyleBackColor = True
        '
        'rbFile
        '
        Me.rbFile.AutoSize = True
        Me.rbFile.Checked = True
        Me.rbFile.Location = New System.Drawing.Point(15, 18)
        Me.rbFile.Name = "rbFile"
        Me.rbFile.Size = New System.Drawing.Size(194, 16)
        Me.rbFile.TabIndex = 0
        Me.rbFile.TabStop = True
        Me.rbFile.Text = "ファイル名の順に並び替えて取り込む"
        Me.rbFile.UseVisualStyleBackColor = True
        '
        'lblPhoto
        '
        Me.lblPhoto.AutoSize = True
        Me.lblPhoto.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPhoto.ForeColor = System.Drawing.Color.Red
        Me.lblPhoto.Location = New System.Drawing.Point(5, 4)
        Me.lblPhoto.Name = "lblPhoto"
        Me.lblPhoto.Size = New System.Drawing.Size(232, 12)
        Me.lblPhoto.TabIndex = 79
        Me.lblPhoto.Text = "～枚の写真データを取り込もうとしています。"
        '
        'BtnCxl
        '
        Me.BtnCxl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCxl.Location = New System.Drawing.Point(560, 411)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 78
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(490, 411)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 77
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'FrmPhotoADD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(627, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPhoto)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPhotoADD"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "複数データの一括取り込み"
        Me.TopMost = True
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TextP.ResumeLayout(False)
        Me.TextP.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.ColorBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.NoP.ResumeLayout(False)
        Me.NoP.PerformLayout()
        CType(Me.StartNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextP As System.Windows.Forms.Panel
    Friend WithEvents RTxtTemp As RoundTripRichTextBox
    Friend WithEvents RTxtWord As RoundTripRichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColorBox As System.Windows.Forms.PictureBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbText As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents NoP As System.Windows.Forms.Panel
    Friend WithEvents lblRei As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents RTxtPhotoTitle As RoundTripRichTextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StartNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbHan As System.Windows.Forms.RadioButton
    Friend WithEvents rdbZen As System.Windows.Forms.RadioButton
    Friend WithEvents txtAto As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMae As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbAutoNo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbOver As System.Windows.Forms.RadioButton
    Friend WithEvents rbIns As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbDown As System.Windows.Forms.RadioButton
    Friend WithEvents rbUp As System.Windows.Forms.RadioButton
    Friend WithEvents rbDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbFile As System.Windows.Forms.RadioButton
    Friend WithEvents lblPhoto As System.Windows.Forms.Label
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
End Class
