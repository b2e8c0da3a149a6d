Public Class MainWindowTests

    <Fact>
    Public Sub MainWindowLoads()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                Assert.Equal("galdatia - （無題）", main.Text)
                Assert.True(File.Exists(Path.Combine(EnvPath, "setup.ini")))
                Assert.Equal("Page 1/ 1", main.LblPage.Text)
                main.Close()
            End Sub)
    End Sub

End Class
