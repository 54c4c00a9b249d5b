Public Class ConfigFileTests

    <Fact>
    Public Sub SaveAsksForANameOnceAndSaveAsMakesAnotherFileCurrent()
        FreshStart()
        ' A directory.suf whose record cannot be read gives no file name.
        File.WriteAllBytes(Path.Combine(ExeFolder, "directory.suf"), {5})
        Dim Main As mainFrm = My.Forms.mainFrm
        Main.Show()
        Assert.Equal("", gSourceFile)
        Dim First As String = Path.GetFullPath("first.suf")
        Assert.Equal({"File Saved"}, ChoosingFile(Main.SaveFD, First, Sub() Main.mnuSave.PerformClick()))
        Assert.True(File.Exists(First))

        File.Delete(First)
        ChoosingFile(Main.SaveFD, Path.GetFullPath("asked.suf"), Sub() Main.mnuSave.PerformClick())
        Assert.True(File.Exists(First))
        Assert.False(File.Exists("asked.suf"))

        Dim Second As String = Path.GetFullPath("second.suf")
        ChoosingFile(Main.SaveFD, Second, Sub() Main.mnuSaveAs.PerformClick())
        Assert.True(File.Exists(Second))
        Assert.Equal(Second, gSourceFile)
        ' Cancel leaves the current file alone.
        Assert.Empty(ChoosingFile(Main.SaveFD, Nothing, Sub() Main.mnuSaveAs.PerformClick()))
        Assert.Equal(Second, gSourceFile)
    End Sub

    ''' <summary>
    ''' A tag, the periods, an alarm, a control rule and the Modbus TCP setting away from their
    ''' defaults.
    ''' </summary>
    Private Shared Sub ChangeSettings()
        DefineTag(1, "LEVEL", HOLDREG, 7, 10, 1)
        IOPeriod = 2
        LogPeriod = 4
        gAlarms(1).Tag = "LEVEL"
        gAlarms(1).TagNumber = 1
        gAlarms(1).HiVal = 80
        gControlArray(1).Ifa = "@LEVEL>5"
        gControlArray(1).Thena = "@UNUSED2=1"
        sMBTCPAddr = "127.0.0.1"
        sMBTCPPort = "1502"
    End Sub

    Private Shared Sub AssertChangedSettings()
        Assert.Equal({"LEVEL", "7", "0.1"}, {IOVRecord(1).TagName, IOVRecord(1).IONo.ToString(), IOVRecord(1).m.ToString()})
        Assert.Equal({2S, 4S}, {IOPeriod, LogPeriod})
        Assert.Equal({"LEVEL", "80"}, {gAlarms(1).Tag, gAlarms(1).HiVal.ToString()})
        Assert.Equal({"@LEVEL>5", "@UNUSED2=1"}, {gControlArray(1).Ifa, gControlArray(1).Thena})
        Assert.Equal({"127.0.0.1", "1502"}, {sMBTCPAddr, sMBTCPPort})
    End Sub

    <Fact>
    Public Sub NewConfigurationResetsAndLoadBringsEverySavedValueBack()
        Dim Main As mainFrm = StartMain()
        ChangeSettings()
        Dim Saved As String = Path.GetFullPath("setup.suf")
        ChoosingFile(Main.SaveFD, Saved, Sub() Main.mnuSaveAs.PerformClick())

        Assert.Equal({"Configuration Set to Default"}, Answering(Sub() Main.mnuNew.PerformClick()))
        Assert.Equal({"UNUSED1", "", ""}, {IOVRecord(1).TagName, gAlarms(1).Tag, gControlArray(1).Ifa})
        Assert.Equal({1S, 1S}, {IOPeriod, LogPeriod})
        sMBTCPPort = ""

        ' Cancel leaves the settings alone; the load reopens the serial port, which Mono cannot.
        ChoosingFile(Main.OpenFD, Nothing, Sub() Main.mnuLoad.PerformClick())
        Assert.Equal("UNUSED1", IOVRecord(1).TagName)
        ChoosingFile(Main.OpenFD, Saved, Sub() Main.mnuLoad.PerformClick())
        Assert.Equal(Saved, gSourceFile)
        AssertChangedSettings()
    End Sub

    <Fact>
    Public Sub TheNextStartLoadsTheLastSavedFile()
        Dim Main As mainFrm = StartMain()
        ChangeSettings()
        Dim Saved As String = Path.GetFullPath("last.suf")
        ChoosingFile(Main.SaveFD, Saved, Sub() Main.mnuSaveAs.PerformClick())
        Main.Dispose()
        ' The next start, as a new process has it.
        gSourceFile = ""
        Answering(Sub() Main.mnuNew.PerformClick())
        sMBTCPAddr = ""
        Answering(Sub() My.Forms.mainFrm.Show())
        Assert.Equal(Saved, gSourceFile)
        AssertChangedSettings()
    End Sub

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Dim Main As mainFrm = StartMain()
        Main.mnuExit.PerformClick()
        Assert.True(Main.IsDisposed)
    End Sub

End Class
