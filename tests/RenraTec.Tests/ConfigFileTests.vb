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

        ' A save that cannot write gives the reason, and does not say the file was saved.
        gSourceFile = Path.GetFullPath("gone/setup.suf")
        Dim Failed As List(Of String) = Answering(Sub() Main.mnuSave.PerformClick())
        Assert.Equal({"Error Saving Setup to File"}, Failed.Skip(1))
        Assert.NotEqual("", Failed(0))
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
        ' A long path too, longer than one default-length record holds.
        Dim Saved As String = Path.GetFullPath(New String("L"c, 120) & ".suf")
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

    ''' <summary>
    ''' A setup file of an older version: its version record (101 has none), then LEVEL, an input
    ''' register (Long) at 30005, and ALARMBIT, a holding register bit at register 100, bit 7
    ''' (4010007), both with the register-kind digit in front; every later record blank.
    ''' </summary>
    Private Shared Function OlderFile(ByVal Version As String) As String
        Dim Name As String = Path.GetFullPath(Version & ".suf")
        Dim RecordLength As Integer = If(Version = "FVxMD_0101", 128, 200)
        FileOpen(9, Name, OpenMode.Random, , , RecordLength)
        If Version <> "FVxMD_0101" Then FilePut(9, Version, -1)
        Dim Tag As IOV
        Tag.TagName = "LEVEL" : Tag.IOType = INPUTREG_LONG : Tag.IONo = 30005
        FilePut(9, Tag, -1)
        Tag.TagName = "ALARMBIT" : Tag.IOType = HOLDREG_BIT : Tag.IONo = 4010007
        FilePut(9, Tag, -1)
        FileClose(9)
        Using Blank As New FileStream(Name, FileMode.Open)
            Blank.SetLength(RecordLength * 5000)
        End Using
        Return Name
    End Function

    <Fact>
    Public Sub OlderSetupFilesLoadWithTheirTagsAndAddresses()
        Dim Main As mainFrm = StartMain()
        For Each Version As String In {"FVxMD_0101", "FVxMD_0102", "FVxMD_0103", "FVxMD_0104"}
            Dim Messages As List(Of String) = ChoosingFile(Main.OpenFD, OlderFile(Version), Sub() Main.mnuLoad.PerformClick())
            Assert.DoesNotContain("Error Loading File", Messages)
            Assert.Equal({5, 10007}, {IOVRecord(1).IONo, IOVRecord(2).IONo})
            ' Found by name among the blank tags too.
            Dim Found As Integer
            FindDbTagName("ALARMBIT", Found)
            Assert.Equal(2, Found)
        Next
    End Sub

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Dim Main As mainFrm = StartMain()
        Main.mnuExit.PerformClick()
        Assert.True(Main.IsDisposed)
    End Sub

End Class
