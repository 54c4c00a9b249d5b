''' <summary>
''' Tests of data logging. SetUpLogging drives the log-file and period setup forms. cmdLog starts
''' and stops logging, while Seconds runs IOPeriodTimer's work one second at a time. That lets each
''' test count rows: with an I/O period of 1 s and a log period of 2 s, every two seconds add one
''' row below the heading. Rows reads the file back while the program may still hold it. Conditions
''' sets start and stop conditions through LogConditionsFrm and checks which message boxes its Exit
''' shows.
''' </summary>
Public Class LoggingTests

    ''' <summary>
    ''' Setup > Logging > File Parameters: Time and Date stamps, and a single new file or daily
    ''' files named in the save dialog; Setup > Periods 1 s / 2 s; tags 1 and 2 logged.
    ''' </summary>
    Private Shared Function SetUpLogging(ByVal FileName As String, Optional ByVal Daily As Boolean = False) As String
        Dim Setup As LogFileSetupFrm = My.Forms.LogFileSetupFrm
        Setup.Show()
        Setup.chkTimeStamp.Checked = True
        Setup.chkDateStamp.Checked = True
        Setup.rbNewFile.Checked = True
        If Daily Then
            ' In daily mode the save dialog opens as soon as the daily option is checked, so the
            ' check change is the job that ChoosingFile answers.
            ChoosingFile(Setup.SaveFDLogging, Path.GetFullPath(FileName), Sub() Setup.rbDailyLogFiles.Checked = True)
        Else
            Setup.rbSingleFile.Checked = True
            ChoosingFile(Setup.SaveFDLogging, Path.GetFullPath(FileName), Sub() Setup.btnNewLogFile.PerformClick())
        End If
        Setup.cmdExit.PerformClick()
        Dim Periods As PeriodSetupFrm = My.Forms.PeriodSetupFrm
        Periods.Show()
        Periods.txtIOPeriod.Text = "1"
        Periods.txtLogPeriod.Text = "2"
        Periods.cmdExit.PerformClick()
        For Tag As Integer = 1 To 2
            ' Only tags marked with LOGDATA become columns. Values 11 and 22 are what the row
            ' assertions look for.
            IOVRecord(Tag).LOGDATA = 1
            IOVRecord(Tag).Value = Tag * 11
        Next
        Return Path.GetFullPath(FileName)
    End Function

    Private Shared Function Rows(ByVal FileName As String) As String()
        ' ReadWrite sharing lets the file be read while the program still has it open for logging.
        Using Reader As New StreamReader(New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return Reader.ReadToEnd().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Private Shared Sub Conditions(ByVal Main As mainFrm, ByVal Fill As Action(Of LogConditionsFrm), Optional ByVal Expected As String() = Nothing)
        Main.mnuLogStartCond.PerformClick()
        Dim Dialog As LogConditionsFrm = My.Forms.LogConditionsFrm
        Fill(Dialog)
        ' With no Expected given, Exit must show no message box at all.
        Assert.Equal(If(Expected, {}), Answering(Sub() Dialog.cmdExit.PerformClick()))
    End Sub

    <Fact>
    Public Sub StartLoggingWritesAHeadingAndARowEachLogPeriodAndAppendModeAddsToIt()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("single.csv")
        Main.cmdLog.PerformClick()
        Assert.Equal("Running", Main.LblLog.Text)
        Seconds(Main, 4)
        Main.cmdLog.PerformClick()
        Assert.Equal("Stopped", Main.LblLog.Text)
        Dim Lines As String() = Rows(Log)
        Assert.Equal("LOG PERIOD,TIME,DATE,ANALOG VARIABLE 1,ANALOG VARIABLE 2", Lines(0))
        ' Four seconds at a log period of 2 give two rows, plus the heading.
        Assert.Equal(3, Lines.Length)
        ' The last row is stamped 4 in its first column; the values may be padded with spaces.
        Assert.Matches("^4,\d\d:\d\d:\d\d," & Regex.Escape(Format(Today, "dd/MM/yy")) & ", ?11 ?, ?22 ?$", Lines(2))

        Dim Setup As LogFileSetupFrm = My.Forms.LogFileSetupFrm
        Setup.Show()
        Setup.rbAppendToFile.Checked = True
        Setup.cmdExit.PerformClick()
        Main.cmdLog.PerformClick()
        Seconds(Main, 2)
        Main.cmdLog.PerformClick()
        ' Appending for two seconds adds exactly one row and no second heading: 3 + 1 = 4.
        Assert.Equal(4, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub FileExitWhileLoggingClosesTheLogWithItsRows()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("exit.csv")
        Main.cmdLog.PerformClick()
        Seconds(Main, 4)
        Main.mnuExit.PerformClick()
        ' Exit writes the two rows logged so far before the program closes.
        Assert.Equal(3, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub AFileChosenToAppendToKeepsItsNameWhenSingleFileIsSelected()
        StartMain()
        ' Daily mode is set beforehand, so the test shows that single-file append clears it back
        ' to 0.
        gLogDaily = 1
        Dim Setup As LogFileSetupFrm = My.Forms.LogFileSetupFrm
        Setup.Show()
        Setup.rbSingleFile.Checked = True
        Setup.rbAppendToFile.Checked = True
        Dim Chosen As String = Path.GetFullPath("kept.csv")
        File.WriteAllText(Chosen, "")
        ChoosingFile(Setup.OpenFDLogging, Chosen, Sub() Setup.btnOpenLogFile.PerformClick())
        Setup.cmdExit.PerformClick()
        Assert.Equal({Chosen, "0"}, {gLogFile, gLogDaily.ToString()})
    End Sub

    <Fact>
    Public Sub DailyFilesAreNamedDAAndTheDate()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("DA" & Format(Today, "ddMMyy") & ".CSV", Daily:=True)
        ' Naming the file from the save dialog left daily mode on.
        Assert.Equal(1S, gLogDaily)
        ' The day changes while logging: the next row opens the new day's file by its name.
        Main.cmdLog.PerformClick()
        File.Delete(Log)
        ' The file is deleted and the last log date set to yesterday. The next row must then open
        ' today's file afresh, so it holds one heading and one row.
        gLogOldDate = Today.AddDays(-1)
        Seconds(Main, 2)
        Main.cmdLog.PerformClick()
        Assert.EndsWith("DA" & Format(Today, "ddMMyy") & ".CSV", gLogFile)
        Assert.Equal(2, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub ASampleCountStopsLoggingByItself()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("samples.csv")
        Conditions(Main, Sub(Dialog)
                             Dialog.rbSamples.Checked = True
                             Dialog.txtSamples.Text = "3"
                         End Sub)
        Main.cmdLog.PerformClick()
        ' Ten seconds would give five rows, but the count of 3 stops logging after three: 3 rows
        ' plus the heading.
        Seconds(Main, 10)
        Assert.Equal(4, Rows(Log).Length)
        Assert.Equal("Stopped", Main.LblLog.Text)
    End Sub

    <Fact>
    Public Sub ATagAboveTheStartValueStartsLoggingAndBelowTheStopValueStopsIt()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("tag.csv")
        ' A tag above 8, whose stop value the dialog shows again.
        IOVRecord(20).TagName = "LEVEL"
        ' The index is re-sorted so the conditions dialog can find LEVEL by name.
        LoadAndSortDbIndex()
        Conditions(Main, Sub(Dialog)
                             Dialog.rbTag.Checked = True
                             Dialog.cboTagName.Text = "LEVEL"
                             Dialog.rbStartGreater.Checked = True
                             Dialog.txtTagStartVal.Text = "50"
                             Dialog.rbStopLess.Checked = True
                             Dialog.txtTagStopVal.Text = "20"
                         End Sub)
        ' Reopening the dialog without changes must still show 20, and its Exit must raise
        ' nothing.
        Conditions(Main, Sub(Dialog) Assert.Equal("20", Dialog.txtTagStopVal.Text.Trim()))
        Main.cmdLog.PerformClick()
        ' Each value lasts one log period. 10 does not start logging; 60 (>50) starts it; 30 is
        ' not <20, so it logs again; 10 stops it; and 40 is not >50, so it does not restart.
        For Each Value As Single In {10, 60, 30, 10, 40}
            IOVRecord(20).Value = Value
            Seconds(Main, 2)
        Next
        Main.cmdLog.PerformClick()
        ' Logged at 60 and 30 only.
        Assert.Equal(3, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub ATimeWindowLogsOnlyWithinIt()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("time.csv")
        Dim Window = Sub(FromHours As Integer, ToHours As Integer)
                         Conditions(Main, Sub(Dialog)
                                              Dialog.rbTime.Checked = True
                                              ' Times are given to the minute in the HH:mm form
                                              ' the dialog reads.
                                              Dialog.txtStartTime.Text = Format(Now.AddHours(FromHours), "HH:mm")
                                              Dialog.txtStopTime.Text = Format(Now.AddHours(ToHours), "HH:mm")
                                          End Sub)
                     End Sub
        ' One to two hours ahead excludes now, so the first four seconds log nothing.
        Window(1, 2)
        Main.cmdLog.PerformClick()
        Seconds(Main, 4)
        ' One hour back to one hour ahead includes now, so the next four seconds log two rows.
        Window(-1, 1)
        Seconds(Main, 4)
        Main.cmdLog.PerformClick()
        ' Rows only from the second window.
        Assert.Equal(3, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub TheConditionsDialogLeavesTheLogFileAsItIs()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = SetUpLogging("open.csv")
        ' A sample count of 0 means continuous sampling, so logging runs until it is stopped.
        Conditions(Main, Sub(Dialog) Dialog.txtSamples.Text = "0")
        Main.cmdLog.PerformClick()
        Assert.Equal("Running", Main.LblLog.Text)
        Seconds(Main, 2)
        ' Opening the dialog again while logging must not truncate or reopen the file. The two
        ' rows from before and after it, plus the heading, give 3.
        Conditions(Main, Sub(Dialog) Dialog.txtSamples.Text = "0")
        Seconds(Main, 2)
        Main.cmdLog.PerformClick()
        Assert.Equal(3, Rows(Log).Length)
    End Sub

    <Fact>
    Public Sub LoggingStaysStoppedWithoutAFileOrWhenItCannotOpen()
        Dim Main As mainFrm = StartMain()
        gLogFile = ""
        Assert.Equal({"Error No Log File Name Has Been Entered"}, Answering(Sub() Main.cmdLog.PerformClick()))
        gLogFile = Path.GetFullPath("missing/folder.csv")
        ' Single-file mode, so the missing folder in gLogFile itself is what fails to open.
        gLogDaily = 0
        Dim Messages As List(Of String) = Answering(Sub() Main.cmdLog.PerformClick())
        Assert.StartsWith("Error Problem Opening Log File", Messages.Single())
        ' A tick after the failed start confirms that nothing began logging.
        Seconds(Main, 1)
        Assert.Equal(0, gLogOn)
        Assert.Equal("Stopped", Main.LblLog.Text)
    End Sub

    <Fact>
    Public Sub TheSetupDialogsRefuseBadEntries()
        Dim Main As mainFrm = StartMain()
        Conditions(Main, Sub(Dialog)
                             Dialog.rbTag.Checked = True
                             Dialog.cboTagName.Text = "NOPE"
                             Dialog.txtTagStartVal.Text = "1"
                             Dialog.txtTagStopVal.Text = "2"
                         End Sub, {"Tag Name Could not be found"})
        Conditions(Main, Sub(Dialog)
                             Dialog.rbSamples.Checked = True
                             ' A sample count that is not a number is refused with the allowed
                             ' range.
                             Dialog.txtSamples.Text = "ten"
                         End Sub, {"Sample Number must be between 0 and 32000" & vbCr & "Enter 0 for continuous sampling"})

        Dim Periods As PeriodSetupFrm = My.Forms.PeriodSetupFrm
        Periods.Show()
        Periods.txtIOPeriod.Text = "5"
        Periods.txtLogPeriod.Text = "2"
        ' An I/O period longer than the log period is refused.
        Assert.Equal({"Period for I/O Readings must be less than or equal to Logging Period"}, Answering(Sub() Periods.cmdExit.PerformClick()))
        ' The refused entry leaves both periods at their fresh-start value of 1.
        Assert.Equal({1S, 1S}, {IOPeriod, LogPeriod})
    End Sub

End Class
