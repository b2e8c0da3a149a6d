<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLayout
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
        Me.RdbLayout0 = New System.Windows.Forms.RadioButton
        Me.RdbLayout1 = New System.Windows.Forms.RadioButton
        Me.RdbLayout2 = New System.Windows.Forms.RadioButton
        Me.RdbLayout3 = New System.Windows.Forms.RadioButton
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdbLayout0)
        Me.GroupBox1.Controls.Add(Me.RdbLayout1)
        Me.GroupBox1.Controls.Add(Me.RdbLayout2)
        Me.GroupBox1.Controls.Add(Me.RdbLayout3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "レイアウト"
        '
        'RdbLayout0
        '
        Me.RdbLayout0.AutoSize = True
        Me.RdbLayout0.Location = New System.Drawing.Point(6, 20)
        Me.RdbLayout0.Name = "RdbLayout0"
        Me.RdbLayout0.Size = New System.Drawing.Size(129, 16)
        Me.RdbLayout0.TabIndex = 0
        Me.RdbLayout0.TabStop = True
        Me.RdbLayout0.Text = "横写真３枚"
        Me.RdbLayout0.UseVisualStyleBackColor = True
        '
        'RdbLayout1
        '
        Me.RdbLayout1.AutoSize = True
        Me.RdbLayout1.Location = New System.Drawing.Point(6, 44)
        Me.RdbLayout1.Name = "RdbLayout1"
        Me.RdbLayout1.Size = New System.Drawing.Size(129, 16)
        Me.RdbLayout1.TabIndex = 1
        Me.RdbLayout1.Text = "縦写真２枚"
        Me.RdbLayout1.UseVisualStyleBackColor = True
        '
        'RdbLayout2
        '
        Me.RdbLayout2.AutoSize = True
        Me.RdbLayout2.Location = New System.Drawing.Point(6, 68)
        Me.RdbLayout2.Name = "RdbLayout2"
        Me.RdbLayout2.Size = New System.Drawing.Size(189, 16)
        Me.RdbLayout2.TabIndex = 2
        Me.RdbLayout2.Text = "横写真（上）・縦写真（下）"
        Me.RdbLayout2.UseVisualStyleBackColor = True
        '
        'RdbLayout3
        '
        Me.RdbLayout3.AutoSize = True
        Me.RdbLayout3.Location = New System.Drawing.Point(6, 92)
        Me.RdbLayout3.Name = "RdbLayout3"
        Me.RdbLayout3.Size = New System.Drawing.Size(189, 16)
        Me.RdbLayout3.TabIndex = 3
        Me.RdbLayout3.Text = "縦写真（上）・横写真（下）"
        Me.RdbLayout3.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(110, 128)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(180, 128)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 2
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmLayout
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(256, 168)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLayout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ページレイアウトの変更"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbLayout0 As System.Windows.Forms.RadioButton
    Friend WithEvents RdbLayout1 As System.Windows.Forms.RadioButton
    Friend WithEvents RdbLayout2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdbLayout3 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
