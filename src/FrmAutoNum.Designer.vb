<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAutoNum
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMae = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.StartNum = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAto = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdbZen = New System.Windows.Forms.RadioButton
        Me.rdbHan = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblRei = New System.Windows.Forms.Label
        Me.RTxtPhotoTitle = New RoundTripRichTextBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        CType(Me.StartNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "写真の入っているイメージのタイトルに、最初のページから連番を自動入力します。"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "前"
        '
        'txtMae
        '
        Me.txtMae.Location = New System.Drawing.Point(32, 44)
        Me.txtMae.Name = "txtMae"
        Me.txtMae.Size = New System.Drawing.Size(100, 19)
        Me.txtMae.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "開始番号："
        '
        'StartNum
        '
        Me.StartNum.Location = New System.Drawing.Point(80, 72)
        Me.StartNum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.StartNum.Name = "StartNum"
        Me.StartNum.Size = New System.Drawing.Size(52, 19)
        Me.StartNum.TabIndex = 4
        Me.StartNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "後"
        '
        'txtAto
        '
        Me.txtAto.Location = New System.Drawing.Point(32, 100)
        Me.txtAto.Name = "txtAto"
        Me.txtAto.Size = New System.Drawing.Size(100, 19)
        Me.txtAto.TabIndex = 6
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbZen)
        Me.GroupBox4.Controls.Add(Me.rdbHan)
        Me.GroupBox4.Location = New System.Drawing.Point(150, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(158, 48)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "番号"
        '
        'rdbZen
        '
        Me.rdbZen.AutoSize = True
        Me.rdbZen.Checked = True
        Me.rdbZen.Location = New System.Drawing.Point(8, 20)
        Me.rdbZen.Name = "rdbZen"
        Me.rdbZen.Size = New System.Drawing.Size(47, 16)
        Me.rdbZen.TabIndex = 0
        Me.rdbZen.TabStop = True
        Me.rdbZen.Text = "全角"
        Me.rdbZen.UseVisualStyleBackColor = True
        '
        'rdbHan
        '
        Me.rdbHan.AutoSize = True
        Me.rdbHan.Location = New System.Drawing.Point(80, 20)
        Me.rdbHan.Name = "rdbHan"
        Me.rdbHan.Size = New System.Drawing.Size(47, 16)
        Me.rdbHan.TabIndex = 1
        Me.rdbHan.Text = "半角"
        Me.rdbHan.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(150, 103)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "例"
        '
        'lblRei
        '
        Me.lblRei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRei.Location = New System.Drawing.Point(174, 100)
        Me.lblRei.Name = "lblRei"
        Me.lblRei.Size = New System.Drawing.Size(134, 19)
        Me.lblRei.TabIndex = 9
        '
        'RTxtPhotoTitle
        '
        Me.RTxtPhotoTitle.Location = New System.Drawing.Point(8, 136)
        Me.RTxtPhotoTitle.Name = "RTxtPhotoTitle"
        Me.RTxtPhotoTitle.Size = New System.Drawing.Size(274, 27)
        Me.RTxtPhotoTitle.TabIndex = 12
        Me.RTxtPhotoTitle.TabStop = False
        Me.RTxtPhotoTitle.Text = ""
        Me.RTxtPhotoTitle.Visible = False
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(174, 132)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 10
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(244, 132)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 11
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmAutoNum
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(316, 172)
        Me.Controls.Add(Me.RTxtPhotoTitle)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.lblRei)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.txtAto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.StartNum)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMae)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAutoNum"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真タイトル自動番号"
        CType(Me.StartNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMae As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents StartNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAto As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbZen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbHan As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblRei As System.Windows.Forms.Label
    Friend WithEvents RTxtPhotoTitle As RoundTripRichTextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
