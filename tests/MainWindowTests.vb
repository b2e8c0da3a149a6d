''' <summary>
''' Starts the main form and checks its caption and page label, then that a title edited in
''' setup.ini between two starts is read back.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub MainWindowLoads()
        Dim main As FrmMain = StartMain()
        Run(Sub()
                Assert.Equal("galdatia - （無題）", main.Text)
                Assert.True(File.Exists(Path.Combine(EnvPath, "setup.ini")))
                Assert.Equal("Page 1/ 1", main.LblPage.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SettingsFileWrittenAtFirstStartIsReadBack()
        StartMain()
        Dim ini As String = Path.Combine(EnvPath, "setup.ini")
        Dim lines As String() = File.ReadAllLines(ini)
        ' The 23rd line (index 22) holds the default title that the first start wrote, and it is
        ' then swapped for another title before the second start.
        Assert.Equal("工事写真報告書", lines(22))
        lines(22) = "写真台帳"
        File.WriteAllLines(ini, lines)
        Dim main As FrmMain = StartMain(keepFiles:=True)
        Run(Sub()
                Assert.Equal("写真台帳", D_Title)
                Assert.Equal("写真台帳", main.lblD_Title.Text)
            End Sub)
    End Sub

End Class
