<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPreview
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
        Me.PicView = New System.Windows.Forms.PictureBox
        Me.RdoDraw = New System.Windows.Forms.RadioButton
        Me.RdoTrim = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbColor = New System.Windows.Forms.ComboBox
        Me.BtnClear = New System.Windows.Forms.Button
        Me.BtnCut = New System.Windows.Forms.Button
        Me.BtnUndo = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCxl = New System.Windows.Forms.Button
        CType(Me.PicView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicView
        '
        Me.PicView.BackColor = System.Drawing.Color.DarkGray
        Me.PicView.Location = New System.Drawing.Point(8, 8)
        Me.PicView.Name = "PicView"
        Me.PicView.Size = New System.Drawing.Size(792, 594)
        Me.PicView.TabIndex = 0
        Me.PicView.TabStop = False
        '
        'RdoDraw
        '
        Me.RdoDraw.AutoSize = True
        Me.RdoDraw.Checked = True
        Me.RdoDraw.Location = New System.Drawing.Point(8, 616)
        Me.RdoDraw.Name = "RdoDraw"
        Me.RdoDraw.Size = New System.Drawing.Size(47, 16)
        Me.RdoDraw.TabIndex = 1
        Me.RdoDraw.TabStop = True
        Me.RdoDraw.Text = "描画"
        Me.RdoDraw.UseVisualStyleBackColor = True
        '
        'RdoTrim
        '
        Me.RdoTrim.AutoSize = True
        Me.RdoTrim.Location = New System.Drawing.Point(64, 616)
        Me.RdoTrim.Name = "RdoTrim"
        Me.RdoTrim.Size = New System.Drawing.Size(77, 16)
        Me.RdoTrim.TabIndex = 2
        Me.RdoTrim.Text = "トリミング"
        Me.RdoTrim.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(156, 618)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "色"
        '
        'CmbColor
        '
        Me.CmbColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbColor.Items.AddRange(New Object() {"赤", "青", "緑", "黄", "黒", "白"})
        Me.CmbColor.Location = New System.Drawing.Point(176, 614)
        Me.CmbColor.Name = "CmbColor"
        Me.CmbColor.Size = New System.Drawing.Size(56, 20)
        Me.CmbColor.TabIndex = 4
        '
        'BtnClear
        '
        Me.BtnClear.Location = New System.Drawing.Point(244, 610)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(80, 28)
        Me.BtnClear.TabIndex = 5
        Me.BtnClear.Text = "描画消去"
        Me.BtnClear.UseVisualStyleBackColor = True
        '
        'BtnCut
        '
        Me.BtnCut.Location = New System.Drawing.Point(336, 610)
        Me.BtnCut.Name = "BtnCut"
        Me.BtnCut.Size = New System.Drawing.Size(80, 28)
        Me.BtnCut.TabIndex = 6
        Me.BtnCut.Text = "切り取り"
        Me.BtnCut.UseVisualStyleBackColor = True
        '
        'BtnUndo
        '
        Me.BtnUndo.Location = New System.Drawing.Point(424, 610)
        Me.BtnUndo.Name = "BtnUndo"
        Me.BtnUndo.Size = New System.Drawing.Size(104, 28)
        Me.BtnUndo.TabIndex = 7
        Me.BtnUndo.Text = "トリミング解除"
        Me.BtnUndo.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(640, 610)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(72, 28)
        Me.BtnOK.TabIndex = 8
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCxl
        '
        Me.BtnCxl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCxl.Location = New System.Drawing.Point(720, 610)
        Me.BtnCxl.Name = "BtnCxl"
        Me.BtnCxl.Size = New System.Drawing.Size(80, 28)
        Me.BtnCxl.TabIndex = 9
        Me.BtnCxl.Text = "キャンセル"
        Me.BtnCxl.UseVisualStyleBackColor = True
        '
        'FrmPreview
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCxl
        Me.ClientSize = New System.Drawing.Size(808, 646)
        Me.Controls.Add(Me.BtnCxl)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnUndo)
        Me.Controls.Add(Me.BtnCut)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.CmbColor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RdoTrim)
        Me.Controls.Add(Me.RdoDraw)
        Me.Controls.Add(Me.PicView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPreview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プレビュー"
        CType(Me.PicView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicView As System.Windows.Forms.PictureBox
    Friend WithEvents RdoDraw As System.Windows.Forms.RadioButton
    Friend WithEvents RdoTrim As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbColor As System.Windows.Forms.ComboBox
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents BtnCut As System.Windows.Forms.Button
    Friend WithEvents BtnUndo As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCxl As System.Windows.Forms.Button
End Class
