''' <summary>
''' Checks a first start from scratch. The splash shows the program version and the unregistered
''' notice and creates the registration file. The main window creates directory.suf, starts with no
''' source file, and keeps every activity label at Stopped even after both timers tick. Its top menu
''' has six entries in this order.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SplashThenMainWindowWithDefaultsAndAllStopped()
        FreshStart()
        Dim Splash As TitleScreenFrm = My.Forms.TitleScreenFrm
        Splash.Show()
        Assert.StartsWith("RENRATEC V" & My.Application.Info.Version.ToString, Splash.lblProgramName.Text)
        Assert.True(Splash.TxtRegd.Visible)
        Assert.True(File.Exists("kpems100.vbc"))

        Dim Main As mainFrm = My.Forms.mainFrm
        Main.Show()
        Assert.True(File.Exists(Path.Combine(ExeFolder, "directory.suf")))
        Assert.Equal("", gSourceFile)
        Invoke(Main, "PollTimer_Tick")
        Invoke(Main, "IOPeriodTimer_Tick")
        Assert.Equal("Stopped", Main.LblPoll.Text)
        Assert.Equal("Stopped", Main.LblLog.Text)
        Assert.Equal("Stopped", Main.LblAlarm.Text)
        Assert.Equal("Stopped", Main.LblControl.Text)
        Assert.Equal(New String() {"&File", "&Setup", "&View", "&Registration", "&Help", "&About"}, Main.mnuStripMain.Items.Cast(Of ToolStripItem)().Select(Function(Item) Item.Text).ToArray())
    End Sub

End Class
