''' <summary>
''' Checks that values from the setup dialog FrmSetup, a blank setup.ini and a licence key entry end
''' up in the shared state and files the main form uses. Values are saved in one run and checked
''' after a second StartMain with keepFiles:=True. Message box texts collect in Messages and are
''' read after the run.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub SettingsSavedBySetupAreReadBackAtStart()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                Answer(Of FrmSetup)(Sub(f)
                                        f.TxtTitle.Text = "写真台帳"
                                        ' TxtSText(0) feeds the first menu entry, MenuTan1, which
                                        ' is checked both right after OK and after the restart.
                                        f.TxtSText(0).Text = "既設管撤去"
                                        f.BtnOK.PerformClick()
                                    End Sub)
                main.Mnu_Setup.PerformClick()
                Assert.Equal("写真台帳", main.lblD_Title.Text)
                Assert.Equal("既設管撤去", main.MenuTan1.Text)
                main.Close()
            End Sub)

        ' The second start rebuilds the form from the kept files, so the title and menu text here
        ' can only come from what setup wrote.
        main = StartMain(keepFiles:=True)
        Run(Sub()
                Assert.Equal("写真台帳", D_Title)
                Assert.Equal("既設管撤去", main.MenuTan1.Text)
                Assert.True(main.MenuTan1.Enabled)
                ' Cancel changes nothing.
                Answer(Of FrmSetup)(Sub(f)
                                        f.TxtTitle.Text = "別の題目"
                                        f.BtnCxl.PerformClick()
                                    End Sub)
                main.Mnu_Setup.PerformClick()
                Assert.Equal("写真台帳", D_Title)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptySettingsFileIsWrittenAgainWithTheDefaults()
        Directory.CreateDirectory(EnvPath)
        ' The file exists but is empty, so the start has to refill it rather than create it, and
        ' its first line is checked afterwards.
        File.WriteAllText(Path.Combine(EnvPath, "setup.ini"), "")
        Dim main As FrmMain = StartMain(keepFiles:=True)
        Run(Sub()
                Assert.Equal("galdatia - （無題）", main.Text)
                Assert.Equal("5.0.0", File.ReadLines(Path.Combine(EnvPath, "setup.ini")).First())
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub WrongLicenceKeyIsRefused()
        Dim main As FrmMain = StartMain()
        ' Messages is cleared after StartMain, so the single-message check below counts only the
        ' refusal from the licence dialog.
        Messages.Clear()
        Run(Sub()
                Answer(Of FrmPass)(Sub(f)
                                       f.TxtKey.Text = "1234-5678-90"
                                       f.BtnOK.PerformClick()
                                   End Sub)
                ' OK answers the refusal message, after which FrmPass opens again and is
                ' cancelled, so the wrong key is never stored.
                AnswerMsgBox(DialogResult.OK)
                Answer(Of FrmPass)(Sub(f) f.BtnCxl.PerformClick())
                main.Mnu_Regist.PerformClick()
                ' Still unregistered: License entry offers FrmPass again.
                Answer(Of FrmPass)(Sub(f) f.BtnCxl.PerformClick())
                main.Mnu_Regist.PerformClick()
                main.Close()
            End Sub)
        Assert.Equal("ライセンス入力: ライセンスキーが正しくありません。", Messages.Single())
        ' RegComp stays empty and no regist.ini is written, as both checks below require.
        Assert.True(String.IsNullOrEmpty(RegComp))
        Assert.False(File.Exists(Path.Combine(EnvPath, "regist.ini")))
    End Sub

End Class
