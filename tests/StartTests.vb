Public Class StartTests
    <Fact>
    Public Sub TheFrameworkOpensTheDefaultMainWithCaptionsFromTheLanguageFile()
        Dim main = Program.Main()
        Assert.Same(main, Program.StartedForm)
        Ui.Run(Sub()
                   Assert.True(main.Visible)
                   Assert.Equal("文件", main.FileMenu.Text)
                   Assert.Equal("退出", main.ExitToolStripMenuItem.Text)
                   Assert.StartsWith("玻璃刻花软件", main.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutTheDongleTheProgramRunsAsTheTrialAndSaysSo()
        Program.Main()
        Ui.Run(Sub() Assert.False(New SmartX3().HaveDog))
        Assert.Equal("没有插入软件狗", Program.StartWarningTitle)
        Assert.Contains("试用版软件", Program.StartWarningText)
    End Sub
End Class
