<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhotoOpenEr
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
        Me.LblFileName = New System.Windows.Forms.Label
        Me.LblFileSize = New System.Windows.Forms.Label
        Me.BtnFind = New System.Windows.Forms.Button
        Me.BtnSkip = New System.Windows.Forms.Button
        Me.BtnAllSkip = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "写真帳に登録された次の画像ファイルが見つかりません。"
        '
        'LblFileName
        '
        Me.LblFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblFileName.Location = New System.Drawing.Point(12, 32)
        Me.LblFileName.Name = "LblFileName"
        Me.LblFileName.Size = New System.Drawing.Size(400, 36)
        Me.LblFileName.TabIndex = 1
        '
        'LblFileSize
        '
        Me.LblFileSize.Location = New System.Drawing.Point(12, 74)
        Me.LblFileSize.Name = "LblFileSize"
        Me.LblFileSize.Size = New System.Drawing.Size(400, 16)
        Me.LblFileSize.TabIndex = 2
        '
        'BtnFind
        '
        Me.BtnFind.Location = New System.Drawing.Point(12, 100)
        Me.BtnFind.Name = "BtnFind"
        Me.BtnFind.Size = New System.Drawing.Size(128, 32)
        Me.BtnFind.TabIndex = 3
        Me.BtnFind.Text = "ファイルを指定..."
        Me.BtnFind.UseVisualStyleBackColor = True
        '
        'BtnSkip
        '
        Me.BtnSkip.Location = New System.Drawing.Point(148, 100)
        Me.BtnSkip.Name = "BtnSkip"
        Me.BtnSkip.Size = New System.Drawing.Size(128, 32)
        Me.BtnSkip.TabIndex = 4
        Me.BtnSkip.Text = "スキップ"
        Me.BtnSkip.UseVisualStyleBackColor = True
        '
        'BtnAllSkip
        '
        Me.BtnAllSkip.Location = New System.Drawing.Point(284, 100)
        Me.BtnAllSkip.Name = "BtnAllSkip"
        Me.BtnAllSkip.Size = New System.Drawing.Size(128, 32)
        Me.BtnAllSkip.TabIndex = 5
        Me.BtnAllSkip.Text = "すべてスキップ"
        Me.BtnAllSkip.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ﾌｧｲﾙ|*.jpg;*.jpeg;*.bmp;*.png;*.gif;*.tif;*.tiff|すべてのﾌｧｲﾙ(*.*)|*.*"
        Me.OpenFileDialog1.Title = "画像ファイルの指定"
        '
        'PhotoOpenEr
        '
        Me.CancelButton = Me.BtnSkip
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 144)
        Me.Controls.Add(Me.BtnAllSkip)
        Me.Controls.Add(Me.BtnSkip)
        Me.Controls.Add(Me.BtnFind)
        Me.Controls.Add(Me.LblFileSize)
        Me.Controls.Add(Me.LblFileName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PhotoOpenEr"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "画像ファイルが見つかりません"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFileName As System.Windows.Forms.Label
    Friend WithEvents LblFileSize As System.Windows.Forms.Label
    Friend WithEvents BtnFind As System.Windows.Forms.Button
    Friend WithEvents BtnSkip As System.Windows.Forms.Button
    Friend WithEvents BtnAllSkip As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
