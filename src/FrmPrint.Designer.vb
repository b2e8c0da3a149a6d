<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrint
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbPrinter = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumCopy = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumStart = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumLast = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChkCover = New System.Windows.Forms.CheckBox
        Me.ChkRyomen = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RdbIndexNo = New System.Windows.Forms.RadioButton
        Me.RdbIndexWith = New System.Windows.Forms.RadioButton
        Me.RdbIndexOnly = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RdbColor = New System.Windows.Forms.RadioButton
        Me.RdbMono = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbSize = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CmbSizeC = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmbQuality = New System.Windows.Forms.ComboBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        CType(Me.NumCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "プリンタ"
        '
        'CmbPrinter
        '
        Me.CmbPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrinter.Location = New System.Drawing.Point(100, 12)
        Me.CmbPrinter.Name = "CmbPrinter"
        Me.CmbPrinter.Size = New System.Drawing.Size(248, 20)
        Me.CmbPrinter.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "部数"
        '
        'NumCopy
        '
        Me.NumCopy.Location = New System.Drawing.Point(100, 42)
        Me.NumCopy.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumCopy.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumCopy.Name = "NumCopy"
        Me.NumCopy.Size = New System.Drawing.Size(60, 19)
        Me.NumCopy.TabIndex = 1
        Me.NumCopy.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "印刷範囲"
        '
        'NumStart
        '
        Me.NumStart.Location = New System.Drawing.Point(100, 72)
        Me.NumStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumStart.Name = "NumStart"
        Me.NumStart.Size = New System.Drawing.Size(60, 19)
        Me.NumStart.TabIndex = 2
        Me.NumStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(166, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "～"
        '
        'NumLast
        '
        Me.NumLast.Location = New System.Drawing.Point(190, 72)
        Me.NumLast.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumLast.Name = "NumLast"
        Me.NumLast.Size = New System.Drawing.Size(60, 19)
        Me.NumLast.TabIndex = 3
        Me.NumLast.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(256, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "ページ"
        '
        'ChkCover
        '
        Me.ChkCover.AutoSize = True
        Me.ChkCover.Checked = True
        Me.ChkCover.Location = New System.Drawing.Point(14, 102)
        Me.ChkCover.Name = "ChkCover"
        Me.ChkCover.TabIndex = 4
        Me.ChkCover.Text = "表紙を印刷する"
        Me.ChkCover.UseVisualStyleBackColor = True
        '
        'ChkRyomen
        '
        Me.ChkRyomen.AutoSize = True
        Me.ChkRyomen.Location = New System.Drawing.Point(190, 102)
        Me.ChkRyomen.Name = "ChkRyomen"
        Me.ChkRyomen.TabIndex = 5
        Me.ChkRyomen.Text = "両面印刷"
        Me.ChkRyomen.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdbIndexNo)
        Me.GroupBox1.Controls.Add(Me.RdbIndexWith)
        Me.GroupBox1.Controls.Add(Me.RdbIndexOnly)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 48)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "インデックス"
        '
        'RdbIndexNo
        '
        Me.RdbIndexNo.AutoSize = True
        Me.RdbIndexNo.Checked = True
        Me.RdbIndexNo.Location = New System.Drawing.Point(10, 20)
        Me.RdbIndexNo.Name = "RdbIndexNo"
        Me.RdbIndexNo.TabIndex = 0
        Me.RdbIndexNo.TabStop = True
        Me.RdbIndexNo.Text = "印刷しない"
        Me.RdbIndexNo.UseVisualStyleBackColor = True
        '
        'RdbIndexWith
        '
        Me.RdbIndexWith.AutoSize = True
        Me.RdbIndexWith.Location = New System.Drawing.Point(110, 20)
        Me.RdbIndexWith.Name = "RdbIndexWith"
        Me.RdbIndexWith.TabIndex = 1
        Me.RdbIndexWith.Text = "ページと印刷"
        Me.RdbIndexWith.UseVisualStyleBackColor = True
        '
        'RdbIndexOnly
        '
        Me.RdbIndexOnly.AutoSize = True
        Me.RdbIndexOnly.Location = New System.Drawing.Point(220, 20)
        Me.RdbIndexOnly.Name = "RdbIndexOnly"
        Me.RdbIndexOnly.TabIndex = 2
        Me.RdbIndexOnly.Text = "インデックスのみ"
        Me.RdbIndexOnly.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RdbColor)
        Me.GroupBox2.Controls.Add(Me.RdbMono)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 182)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 48)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "色"
        '
        'RdbColor
        '
        Me.RdbColor.AutoSize = True
        Me.RdbColor.Location = New System.Drawing.Point(10, 20)
        Me.RdbColor.Name = "RdbColor"
        Me.RdbColor.TabIndex = 0
        Me.RdbColor.Text = "カラー"
        Me.RdbColor.UseVisualStyleBackColor = True
        '
        'RdbMono
        '
        Me.RdbMono.AutoSize = True
        Me.RdbMono.Location = New System.Drawing.Point(110, 20)
        Me.RdbMono.Name = "RdbMono"
        Me.RdbMono.TabIndex = 1
        Me.RdbMono.Text = "モノクロ"
        Me.RdbMono.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "用紙（ページ）"
        '
        'CmbSize
        '
        Me.CmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSize.Location = New System.Drawing.Point(100, 240)
        Me.CmbSize.Name = "CmbSize"
        Me.CmbSize.Size = New System.Drawing.Size(60, 20)
        Me.CmbSize.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(190, 243)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "用紙（表紙）"
        '
        'CmbSizeC
        '
        Me.CmbSizeC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSizeC.Location = New System.Drawing.Point(288, 240)
        Me.CmbSizeC.Name = "CmbSizeC"
        Me.CmbSizeC.Size = New System.Drawing.Size(60, 20)
        Me.CmbSizeC.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 273)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "印刷品質"
        '
        'CmbQuality
        '
        Me.CmbQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbQuality.Items.AddRange(New Object() {"低画質", "標準", "高画質"})
        Me.CmbQuality.Location = New System.Drawing.Point(100, 270)
        Me.CmbQuality.Name = "CmbQuality"
        Me.CmbQuality.Size = New System.Drawing.Size(100, 20)
        Me.CmbQuality.TabIndex = 10
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(214, 300)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 11
        Me.BtnOK.Text = "印刷"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(284, 300)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 12
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmPrint
        '
        Me.AcceptButton = Me.BtnOK
        Me.CancelButton = Me.BtnCxl
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 344)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmbPrinter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumCopy)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumStart)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumLast)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ChkCover)
        Me.Controls.Add(Me.ChkRyomen)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CmbSize)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CmbSizeC)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CmbQuality)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCxl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPrint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "印刷"
        CType(Me.NumCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumCopy As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumLast As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChkCover As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRyomen As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbIndexNo As System.Windows.Forms.RadioButton
    Friend WithEvents RdbIndexWith As System.Windows.Forms.RadioButton
    Friend WithEvents RdbIndexOnly As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbColor As System.Windows.Forms.RadioButton
    Friend WithEvents RdbMono As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CmbSizeC As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmbQuality As System.Windows.Forms.ComboBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
