<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPageDel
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RdbIns = New System.Windows.Forms.RadioButton
        Me.RdbDel = New System.Windows.Forms.RadioButton
        Me.RdbCrear = New System.Windows.Forms.RadioButton
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdbIns)
        Me.GroupBox1.Controls.Add(Me.RdbDel)
        Me.GroupBox1.Controls.Add(Me.RdbCrear)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'RdbIns
        '
        Me.RdbIns.AutoSize = True
        Me.RdbIns.Location = New System.Drawing.Point(6, 68)
        Me.RdbIns.Name = "RdbIns"
        Me.RdbIns.Size = New System.Drawing.Size(105, 16)
        Me.RdbIns.TabIndex = 2
        Me.RdbIns.Text = "ページを挿入する"
        Me.RdbIns.UseVisualStyleBackColor = True
        '
        'RdbDel
        '
        Me.RdbDel.AutoSize = True
        Me.RdbDel.Location = New System.Drawing.Point(6, 44)
        Me.RdbDel.Name = "RdbDel"
        Me.RdbDel.Size = New System.Drawing.Size(205, 16)
        Me.RdbDel.TabIndex = 1
        Me.RdbDel.Text = "ページを削除して後続のページをつめる"
        Me.RdbDel.UseVisualStyleBackColor = True
        '
        'RdbCrear
        '
        Me.RdbCrear.AutoSize = True
        Me.RdbCrear.Checked = True
        Me.RdbCrear.Location = New System.Drawing.Point(6, 20)
        Me.RdbCrear.Name = "RdbCrear"
        Me.RdbCrear.Size = New System.Drawing.Size(105, 16)
        Me.RdbCrear.TabIndex = 0
        Me.RdbCrear.TabStop = True
        Me.RdbCrear.Text = "ページを消去する"
        Me.RdbCrear.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(110, 112)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(180, 112)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 2
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmPageDel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(256, 152)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPageDel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "表示中のページの消去・挿入"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbIns As System.Windows.Forms.RadioButton
    Friend WithEvents RdbDel As System.Windows.Forms.RadioButton
    Friend WithEvents RdbCrear As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
