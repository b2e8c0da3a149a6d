<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPDFready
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
        Me.ChkCover = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NudStart = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.NudLast = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RdbQLow = New System.Windows.Forms.RadioButton
        Me.RdbQMid = New System.Windows.Forms.RadioButton
        Me.RdbQHigh = New System.Windows.Forms.RadioButton
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.NudStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkCover
        '
        Me.ChkCover.AutoSize = True
        Me.ChkCover.Checked = True
        Me.ChkCover.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCover.Location = New System.Drawing.Point(14, 12)
        Me.ChkCover.Name = "ChkCover"
        Me.ChkCover.Size = New System.Drawing.Size(108, 16)
        Me.ChkCover.TabIndex = 0
        Me.ChkCover.Text = "表紙を出力する"
        Me.ChkCover.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NudStart)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.NudLast)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力ページ"
        '
        'NudStart
        '
        Me.NudStart.Location = New System.Drawing.Point(16, 20)
        Me.NudStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NudStart.Name = "NudStart"
        Me.NudStart.Size = New System.Drawing.Size(64, 19)
        Me.NudStart.TabIndex = 0
        Me.NudStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "～"
        '
        'NudLast
        '
        Me.NudLast.Location = New System.Drawing.Point(128, 20)
        Me.NudLast.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NudLast.Name = "NudLast"
        Me.NudLast.Size = New System.Drawing.Size(64, 19)
        Me.NudLast.TabIndex = 2
        Me.NudLast.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RdbQLow)
        Me.GroupBox2.Controls.Add(Me.RdbQMid)
        Me.GroupBox2.Controls.Add(Me.RdbQHigh)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像の品質"
        '
        'RdbQLow
        '
        Me.RdbQLow.AutoSize = True
        Me.RdbQLow.Location = New System.Drawing.Point(12, 20)
        Me.RdbQLow.Name = "RdbQLow"
        Me.RdbQLow.Size = New System.Drawing.Size(35, 16)
        Me.RdbQLow.TabIndex = 0
        Me.RdbQLow.Text = "低"
        Me.RdbQLow.UseVisualStyleBackColor = True
        '
        'RdbQMid
        '
        Me.RdbQMid.AutoSize = True
        Me.RdbQMid.Checked = True
        Me.RdbQMid.Location = New System.Drawing.Point(84, 20)
        Me.RdbQMid.Name = "RdbQMid"
        Me.RdbQMid.Size = New System.Drawing.Size(47, 16)
        Me.RdbQMid.TabIndex = 1
        Me.RdbQMid.TabStop = True
        Me.RdbQMid.Text = "標準"
        Me.RdbQMid.UseVisualStyleBackColor = True
        '
        'RdbQHigh
        '
        Me.RdbQHigh.AutoSize = True
        Me.RdbQHigh.Location = New System.Drawing.Point(156, 20)
        Me.RdbQHigh.Name = "RdbQHigh"
        Me.RdbQHigh.Size = New System.Drawing.Size(35, 16)
        Me.RdbQHigh.TabIndex = 2
        Me.RdbQHigh.Text = "高"
        Me.RdbQHigh.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(110, 152)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(64, 32)
        Me.BtnOK.TabIndex = 3
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.Location = New System.Drawing.Point(180, 152)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(64, 32)
        Me.BtnCxl.TabIndex = 4
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmPDFready
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(256, 192)
        Me.Controls.Add(Me.ChkCover)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCxl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPDFready"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF出力設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NudStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChkCover As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NudStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NudLast As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RdbQLow As System.Windows.Forms.RadioButton
    Friend WithEvents RdbQMid As System.Windows.Forms.RadioButton
    Friend WithEvents RdbQHigh As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
