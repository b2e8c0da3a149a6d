<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAccess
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
        Me.P_Bar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'P_Bar
        '
        Me.P_Bar.Location = New System.Drawing.Point(12, 16)
        Me.P_Bar.Maximum = 100
        Me.P_Bar.Minimum = 0
        Me.P_Bar.Name = "P_Bar"
        Me.P_Bar.Size = New System.Drawing.Size(296, 24)
        Me.P_Bar.TabIndex = 0
        '
        'FrmAccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 56)
        Me.ControlBox = False
        Me.Controls.Add(Me.P_Bar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAccess"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真データ確認中"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents P_Bar As System.Windows.Forms.ProgressBar
End Class
