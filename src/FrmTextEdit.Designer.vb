<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTextEdit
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
        Me.RTxtPhotoTitle = New RoundTripRichTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.RTxtWord = New RoundTripRichTextBox
        Me.RTxtTemp = New RoundTripRichTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbFont = New System.Windows.Forms.ComboBox
        Me.cmbSize = New System.Windows.Forms.ComboBox
        Me.cmbStyle = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ColorBox = New System.Windows.Forms.PictureBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        CType(Me.ColorBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "写真タイトル"
        '
        'RTxtPhotoTitle
        '
        Me.RTxtPhotoTitle.HideSelection = False
        Me.RTxtPhotoTitle.Location = New System.Drawing.Point(8, 24)
        Me.RTxtPhotoTitle.Name = "RTxtPhotoTitle"
        Me.RTxtPhotoTitle.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RTxtPhotoTitle.Size = New System.Drawing.Size(274, 27)
        Me.RTxtPhotoTitle.TabIndex = 1
        Me.RTxtPhotoTitle.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "説明文"
        '
        'RTxtWord
        '
        Me.RTxtWord.HideSelection = False
        Me.RTxtWord.Location = New System.Drawing.Point(8, 76)
        Me.RTxtWord.Name = "RTxtWord"
        Me.RTxtWord.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtWord.Size = New System.Drawing.Size(283, 202)
        Me.RTxtWord.TabIndex = 3
        Me.RTxtWord.Text = ""
        '
        'RTxtTemp
        '
        Me.RTxtTemp.Location = New System.Drawing.Point(8, 352)
        Me.RTxtTemp.Name = "RTxtTemp"
        Me.RTxtTemp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTxtTemp.Size = New System.Drawing.Size(283, 40)
        Me.RTxtTemp.TabIndex = 12
        Me.RTxtTemp.TabStop = False
        Me.RTxtTemp.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 290)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "フォント"
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Location = New System.Drawing.Point(56, 286)
        Me.cmbFont.MaxDropDownItems = 12
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(118, 20)
        Me.cmbFont.TabIndex = 5
        '
        'cmbSize
        '
        Me.cmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "15", "16", "18", "20"})
        Me.cmbSize.Location = New System.Drawing.Point(178, 286)
        Me.cmbSize.MaxDropDownItems = 10
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(42, 20)
        Me.cmbSize.TabIndex = 6
        '
        'cmbStyle
        '
        Me.cmbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStyle.Items.AddRange(New Object() {"標準", "斜体", "太字", "太字斜体"})
        Me.cmbStyle.Location = New System.Drawing.Point(224, 286)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(67, 20)
        Me.cmbStyle.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 322)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "カラー"
        '
        'ColorBox
        '
        Me.ColorBox.BackColor = System.Drawing.Color.Black
        Me.ColorBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorBox.Location = New System.Drawing.Point(56, 314)
        Me.ColorBox.Name = "ColorBox"
        Me.ColorBox.Size = New System.Drawing.Size(44, 28)
        Me.ColorBox.TabIndex = 9
        Me.ColorBox.TabStop = False
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(157, 312)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 10
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(227, 312)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 11
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmTextEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(300, 352)
        Me.Controls.Add(Me.RTxtTemp)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.ColorBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbStyle)
        Me.Controls.Add(Me.cmbSize)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.RTxtWord)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RTxtPhotoTitle)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTextEdit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "文字編集"
        CType(Me.ColorBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RTxtPhotoTitle As RoundTripRichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RTxtWord As RoundTripRichTextBox
    Friend WithEvents RTxtTemp As RoundTripRichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColorBox As System.Windows.Forms.PictureBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
