''' <summary>
''' Licence entry (Mnu_Regist_Click). Only the key that the program's one check (FrmMain.RegCheck)
''' accepts is stored, where RegCon reads it at the next start; any other is refused and nothing
''' is stored.
''' </summary>
Public Class FrmPass
    ''' <summary>
    ''' The program's folder under the user's roaming application data, as FrmMain has it.
    ''' </summary>
    Dim EnvPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim Key As String = TxtKey.Text.Trim

        If FrmMain.RegCheck(Key) = False Then
            MsgBox("ライセンスキーが正しくありません。", MsgBoxStyle.Exclamation, "ライセンス入力")
            TxtKey.Focus()
            TxtKey.SelectAll()
            Exit Sub
        End If

        System.IO.Directory.CreateDirectory(EnvPath)
        System.IO.File.WriteAllText(EnvPath & "/regist.ini", Key)
        RegComp = Key
        MsgBox("ライセンスキーを登録しました。", MsgBoxStyle.Information, "ライセンス入力")
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub

End Class
