<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImgDel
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
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RdbIns = New System.Windows.Forms.RadioButton
        Me.RdbMameClear = New System.Windows.Forms.RadioButton
        Me.RdbTextClear = New System.Windows.Forms.RadioButton
        Me.RdbImgClear = New System.Windows.Forms.RadioButton
        Me.RdbDel = New System.Windows.Forms.RadioButton
        Me.RdbClear = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(144, 208)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 0
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCxl.Location = New System.Drawing.Point(214, 208)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 1
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdbIns)
        Me.GroupBox1.Controls.Add(Me.RdbMameClear)
        Me.GroupBox1.Controls.Add(Me.RdbTextClear)
        Me.GroupBox1.Controls.Add(Me.RdbImgClear)
        Me.GroupBox1.Controls.Add(Me.RdbDel)
        Me.GroupBox1.Controls.Add(Me.RdbClear)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 184)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'RdbIns
        '
        Me.RdbIns.AutoSize = True
        Me.RdbIns.Location = New System.Drawing.Point(9, 151)
        Me.RdbIns.Name = "RdbIns"
        Me.RdbIns.Size = New System.Drawing.Size(143, 16)
        Me.RdbIns.TabIndex = 5
        Me.RdbIns.Text = "新しいイメージを挿入する"
        Me.RdbIns.UseVisualStyleBackColor = True
        '
        'RdbMameClear
        '
        Me.RdbMameClear.AutoSize = True
        Me.RdbMameClear.Location = New System.Drawing.Point(9, 120)
        Me.RdbMameClear.Name = "RdbMameClear"
        Me.RdbMameClear.Size = New System.Drawing.Size(99, 16)
        Me.RdbMameClear.TabIndex = 4
        Me.RdbMameClear.Text = "豆図を消去する"
        Me.RdbMameClear.UseVisualStyleBackColor = True
        '
        'RdbTextClear
        '
        Me.RdbTextClear.AutoSize = True
        Me.RdbTextClear.Location = New System.Drawing.Point(9, 98)
        Me.RdbTextClear.Name = "RdbTextClear"
        Me.RdbTextClear.Size = New System.Drawing.Size(111, 16)
        Me.RdbTextClear.TabIndex = 3
        Me.RdbTextClear.Text = "テキストを消去する"
        Me.RdbTextClear.UseVisualStyleBackColor = True
        '
        'RdbImgClear
        '
        Me.RdbImgClear.AutoSize = True
        Me.RdbImgClear.Location = New System.Drawing.Point(9, 76)
        Me.RdbImgClear.Name = "RdbImgClear"
        Me.RdbImgClear.Size = New System.Drawing.Size(112, 16)
        Me.RdbImgClear.TabIndex = 2
        Me.RdbImgClear.Text = "イメージを消去する"
        Me.RdbImgClear.UseVisualStyleBackColor = True
        '
        'RdbDel
        '
        Me.RdbDel.AutoSize = True
        Me.RdbDel.Location = New System.Drawing.Point(9, 45)
        Me.RdbDel.Name = "RdbDel"
        Me.RdbDel.Size = New System.Drawing.Size(254, 16)
        Me.RdbDel.TabIndex = 1
        Me.RdbDel.Text = "イメージとテキストを削除して後続のデータをつめる"
        Me.RdbDel.UseVisualStyleBackColor = True
        '
        'RdbClear
        '
        Me.RdbClear.AutoSize = True
        Me.RdbClear.Checked = True
        Me.RdbClear.Location = New System.Drawing.Point(9, 23)
        Me.RdbClear.Name = "RdbClear"
        Me.RdbClear.Size = New System.Drawing.Size(156, 16)
        Me.RdbClear.TabIndex = 0
        Me.RdbClear.TabStop = True
        Me.RdbClear.Text = "イメージとテキストを消去する"
        Me.RdbClear.UseVisualStyleBackColor = True
        '
        'FrmImgDel
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(292, 247)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImgDel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "イメージ～の消去・挿入"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbIns As System.Windows.Forms.RadioButton
    Friend WithEvents RdbMameClear As System.Windows.Forms.RadioButton
    Friend WithEvents RdbTextClear As System.Windows.Forms.RadioButton
    Friend WithEvents RdbImgClear As System.Windows.Forms.RadioButton
    Friend WithEvents RdbDel As System.Windows.Forms.RadioButton
    Friend WithEvents RdbClear As System.Windows.Forms.RadioButton
End Class
