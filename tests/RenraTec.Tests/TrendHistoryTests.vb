''' <summary>
''' These tests drive the trend setup, live trend and history viewer forms through their controls,
''' then check the program's shared state and the ZedGraph curves the forms draw. Each test starts
''' the main form with StartMain and then sets shared state such as gTrendInfo, IOVRecord, AIs,
''' AIsTime or EndPos. It advances time with Seconds before it shows the form under test. WriteLog
''' makes CSV logs through the main form's own log button, and OpenHistory loads such a path into
''' the history viewer. Curve counts pens from 1 and Plotted counts curves from 0.
''' </summary>
Public Class TrendHistoryTests

    <Fact>
    Public Sub TrendSetupKeepsLabelsAndPensAndRefusesUnknownTags()
        StartMain()
        Dim Setup As TrendsSetupFrm = My.Forms.TrendsSetupFrm
        Setup.Show()
        Setup.txtTrendLabel.Text = "TANKS"
        ' The pen tags are typed in lower and mixed case; after paging away and back they read
        ' upper-cased, and gTrendInfo holds their tag numbers 1 and 5.
        Setup.cboTagPen1.Text = "unused1"
        Setup.cboTagPen2.Text = "UNUSED5"
        ' Next saves trend 1 before it moves on, which is why paging back can show its values.
        Setup.cmdNext.PerformClick()
        Assert.Equal("2", Setup.txtTrendNum.Text)
        Setup.cmdPrevious.PerformClick()
        Assert.Equal({"TANKS", "UNUSED1", "UNUSED5"}, {Setup.txtTrendLabel.Text, Setup.cboTagPen1.Text, Setup.cboTagPen2.Text})
        Assert.Equal({1S, 5S}, {gTrendInfo(1, 1), gTrendInfo(1, 2)})
        ' The combo index counts from 0 and trend numbers from 1, so index 2 is trend 3.
        Setup.cboGoTo.SelectedIndex = 2
        Assert.Equal("3", Setup.txtTrendNum.Text)

        ' On exit an unknown tag brings up a message naming it, and the form is left open rather
        ' than disposed.
        Setup.cboTagPen1.Text = "NOPE"
        Assert.Equal({"Tag Name NOPE not Found"}, Answering(Sub() Setup.cmdExit.PerformClick()))
        Assert.False(Setup.IsDisposed)
    End Sub

    Private Shared Function Curve(ByVal View As ViewTrendsFrm, ByVal Pen As Integer) As ZedGraph.IPointList
        ' Pen counts from 1 but CurveList from 0, hence Pen - 1.
        Return View.ZGraph1.GraphPane.CurveList(Pen - 1).Points
    End Function

    <Fact>
    Public Sub ViewTrendsFollowsTheValuesWithTheirTimesAndScales()
        Dim Main As mainFrm = StartMain()
        ' Pen 1 follows tag 1 and pen 2 follows tag 2, so after three steps the newest values are
        ' 3 and 30.
        gTrendInfo(1, 1) = 1
        gTrendInfo(1, 2) = 2
        For Second As Integer = 1 To 3
            IOVRecord(1).Value = Second
            IOVRecord(2).Value = 10 * Second
            Seconds(Main, 1)
        Next
        Dim View As ViewTrendsFrm = My.Forms.ViewTrendsFrm
        View.Show()
        ' With the timer off, only the explicit TimerTrend_Tick calls refresh the curves, so
        ' points cannot shift between assertions.
        View.TimerTrend.Enabled = False
        ' Last is taken once and reused after later refreshes, so the curve length must stay fixed
        ' as samples are added.
        Dim Last As Integer = Curve(View, 1).Count - 1
        Assert.Equal({3.0, 30.0}, {Curve(View, 1)(Last).Y, Curve(View, 2)(Last).Y})
        ' X is an OLE Automation date, so the newest point must convert to a time within the last
        ' five seconds.
        Assert.InRange(Date.FromOADate(Curve(View, 1)(Last).X), Now.AddSeconds(-5), Now)

        ' Samples logged between two refreshes are added oldest first, and at most 200 of them.
        IOVRecord(1).Value = 5
        Seconds(Main, 1)
        IOVRecord(1).Value = 4
        Seconds(Main, 1)
        Invoke(View, "TimerTrend_Tick")
        Assert.Equal({5.0, 4.0}, {Curve(View, 1)(Last - 1).Y, Curve(View, 1)(Last).Y})
        ' This logs 250 samples, more than the 200 a refresh adds, and the value stays at 4, so
        ' the newest point still reads 4.
        Seconds(Main, 250)
        Invoke(View, "TimerTrend_Tick")
        Assert.Equal(4.0, Curve(View, 1)(Curve(View, 1).Count - 1).Y)

        ' Percentages of the engineering range 0-10; a fixed scale; a scale that is not a number.
        View.rbPercentage.Checked = True
        ' The value 4 of a 0 to 10 range gives 4 / 10 * 100 = 40, compared to three decimals.
        Assert.Equal(40.0, Curve(View, 1)(Curve(View, 1).Count - 1).Y, 3)
        View.txtScaleMin.Text = "0"
        View.txtScaleMax.Text = "20"
        View.rbFixedScale.Checked = True
        Invoke(View, "TimerTrend_Tick")
        Assert.Equal(20.0, View.ZGraph1.GraphPane.YAxis.Scale.Max)
        ' A non-numeric maximum leaves the axis at the 20 set by the previous tick.
        View.txtScaleMax.Text = "high"
        Invoke(View, "TimerTrend_Tick")
        Assert.Equal(20.0, View.ZGraph1.GraphPane.YAxis.Scale.Max)

        ' The graph title carries the trend number, so paging forward and back shows 2 and then 1.
        View.cmdNext.PerformClick()
        Assert.Equal("Trend Number: 2", View.ZGraph1.GraphPane.Title.Text)
        View.cmdPrevious.PerformClick()
        Assert.Equal("Trend Number: 1", View.ZGraph1.GraphPane.Title.Text)
    End Sub

    <Fact>
    Public Sub TheTrendWindowWrapsAtTheRingsEnd()
        StartMain()
        gTrendInfo(1, 1) = 1
        ' Every ring slot holds its own index as its value, stamped at a fixed base time plus that
        ' many seconds.
        For Slot As Integer = 1 To NUM_TREND_PTS
            AIs(1, Slot) = Slot
            AIsTime(Slot) = #1/1/2000#.AddSeconds(Slot)
        Next
        ' The newest sample is at slot 199, so a 200-point window has to wrap past the ring's
        ' start.
        EndPos = 199
        Dim View As ViewTrendsFrm = My.Forms.ViewTrendsFrm
        View.Show()
        ' Points 1 to 199 are slots 1 to 199, and point 0 wraps to the ring's last slot, whose
        ' value 10000 is its own index.
        Assert.Equal({10000.0, 1.0, 199.0}, {Curve(View, 1)(0).Y, Curve(View, 1)(1).Y, Curve(View, 1)(199).Y})
        ' The time axis ends at the newest point.
        Assert.Equal(Curve(View, 1)(199).X, View.ZGraph1.GraphPane.XAxis.Scale.Max)
    End Sub

    <Fact>
    Public Sub TrendsFollowingTheLogPeriodGetTheirTimes()
        Dim Main As mainFrm = StartMain()
        Dim Periods As PeriodSetupFrm = My.Forms.PeriodSetupFrm
        Periods.Show()
        ' A two-second log period is chosen, and the trends are set to follow it; exit applies the
        ' setting.
        Periods.txtLogPeriod.Text = "2"
        Periods.rbLogPeriod.Checked = True
        Periods.cmdExit.PerformClick()
        ' All stamps are reset to an old fixed time so that a fresh stamp at EndPos shows a sample
        ' was taken.
        For Slot As Integer = 1 To NUM_TREND_PTS
            AIsTime(Slot) = #1/1/2000#
        Next
        Seconds(Main, 4)
        Assert.InRange(AIsTime(EndPos), Now.AddSeconds(-5), Now)
    End Sub

    ''' <summary>
    ''' Logs Count rows, one a second, of tags 1 to Tags (tag 1 holding the row number) through the
    ''' program's own logging; with or without the Time and Date stamps, or with the time alone.
    ''' </summary>
    Friend Shared Function WriteLog(ByVal Main As mainFrm, ByVal FileName As String, ByVal Stamps As Boolean, ByVal Tags As Integer, ByVal Count As Integer, Optional ByVal DateStamp As Boolean = True) As String
        ' The full path is returned, and it is the path the history viewer quotes when it refuses
        ' the running log.
        gLogFile = Path.GetFullPath(FileName)
        gLogDaily = 0
        gNewLogFile = -1
        gLogTime = If(Stamps, 1, 0)
        ' The date stamp is written only when Stamps is also set.
        gLogDate = If(Stamps AndAlso DateStamp, 1, 0)
        ' With both periods at 1, each one-second step writes one row.
        IOPeriod = 1
        LogPeriod = 1
        For Tag As Integer = 1 To Tags
            ' Tag N logs the value N, except tag 1, which the loop below overwrites with the row
            ' number.
            IOVRecord(Tag).LOGDATA = 1
            IOVRecord(Tag).Value = Tag
        Next
        ' The first click starts logging and the second stops it; a further click starts it again.
        Main.cmdLog.PerformClick()
        For Row As Integer = 1 To Count
            IOVRecord(1).Value = Row
            Seconds(Main, 1)
        Next
        Main.cmdLog.PerformClick()
        Return gLogFile
    End Function

    Friend Shared Function OpenHistory(ByVal Log As String) As ViewHistoryFrm
        Dim History As ViewHistoryFrm = My.Forms.ViewHistoryFrm
        History.Show()
        ChoosingFile(History.OpenFD, Log, Sub() History.cmdSelectFile.PerformClick())
        Return History
    End Function

    Private Shared Function Plotted(ByVal History As ViewHistoryFrm, ByVal Curve As Integer) As ZedGraph.IPointList
        Return History.ZGraph1.GraphPane.CurveList(Curve).Points
    End Function

    <Fact>
    Public Sub HistoryPlotsALogAgainstPeriodOrTimeAndPagesThroughIt()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = WriteLog(Main, "history.csv", True, 9, 399)
        Dim History As ViewHistoryFrm = OpenHistory(Log)
        ' Ten items for nine tags: index N selects ANALOG VARIABLE N.
        Assert.Equal(10, History.lstbxVariables.Items.Count)
        History.lstbxVariables.SetSelected(1, True)
        History.lstbxVariables.SetSelected(9, True)
        Assert.Equal({"ANALOG VARIABLE 1", "ANALOG VARIABLE 9"}, History.ZGraph1.GraphPane.CurveList.Select(Function(Line) Line.Label.Text).ToArray())
        ' Against the period, X starts at 1, and the first page holds rows 1 to 200.
        Assert.Equal({1.0, 1.0, 200.0}, {Plotted(History, 0)(0).X, Plotted(History, 0)(0).Y, Plotted(History, 0)(199).Y})
        Assert.Equal(9.0, Plotted(History, 1)(0).Y)
        History.rbTime.Checked = True
        ' The time axis uses the rows' stamps, all written within the last few minutes.
        Assert.InRange(Date.FromOADate(Plotted(History, 0)(0).X), Now.AddMinutes(-5), Now)

        ' The second page holds 199 rows; its last slot is padding, not a stale point.
        History.cmdForward.PerformClick()
        ' 399 rows split as 200 + 199, so page two spans rows 201 to 399 in points 0 to 198.
        Assert.Equal({201.0, 399.0, 0.0}, {Plotted(History, 0)(0).Y, Plotted(History, 0)(198).Y, Plotted(History, 0)(199).Y})
        Assert.Equal({"No More Points To Plot"}, Answering(Sub() History.cmdForward.PerformClick()))
        History.cmdBackward.PerformClick()
        ' Backward returns to page one, whose last slot holds row 200.
        Assert.Equal(200.0, Plotted(History, 0)(199).Y)

        ' The first eight of more selected items are plotted.
        For Item As Integer = 0 To 9
            History.lstbxVariables.SetSelected(Item, True)
        Next
        Assert.Equal(8, History.ZGraph1.GraphPane.CurveList.Count)
        ' Curve 7 reads ANALOG VARIABLE 7, so item 0 also counts among the eight.
        Assert.Equal("ANALOG VARIABLE 7", History.ZGraph1.GraphPane.CurveList(7).Label.Text)
    End Sub

    <Fact>
    Public Sub HistoryPlotsALogWithoutTimeStampsAgainstLogPeriod()
        Dim Main As mainFrm = StartMain()
        Dim History As ViewHistoryFrm = OpenHistory(WriteLog(Main, "plain.csv", False, 1, 5))
        History.lstbxVariables.SetSelected(1, True)
        ' Without stamps X is the row's period count, 1 to 5.
        Assert.Equal({1.0, 5.0}, {Plotted(History, 0)(0).X, Plotted(History, 0)(4).X})
        Assert.Equal(5.0, Plotted(History, 0)(4).Y)
    End Sub

    <Fact>
    Public Sub HistoryPlotsALogWithTheTimeButNoDateAgainstTheTimeAlone()
        Dim Main As mainFrm = StartMain()
        Dim Log As String = WriteLog(Main, "timed.csv", True, 1, 5, DateStamp:=False)
        ' The second line is the first data row, and its second field is the time stamp text.
        Dim FirstTime As String = File.ReadAllLines(Log)(1).Split(","c)(1)
        Dim History As ViewHistoryFrm = OpenHistory(Log)
        History.lstbxVariables.SetSelected(1, True)
        Assert.Equal(5.0, Plotted(History, 0)(4).Y)
        History.rbTime.Checked = True
        ' Parsing the time alone takes today's date; X must match it to six decimals.
        Assert.Equal(DateTime.Parse(FirstTime).ToOADate(), Plotted(History, 0)(0).X, 6)
    End Sub

    <Fact>
    Public Sub ASecondLogKeepsTheSelectedTagsWhenItHasThemAndDropsThemWhenNot()
        Dim Main As mainFrm = StartMain()
        Dim First As String = WriteLog(Main, "first.csv", True, 3, 2)
        Dim Second As String = WriteLog(Main, "second.csv", True, 3, 5)
        ' WriteLog only sets LOGDATA for tags 1 to Tags, so tag 3 is cleared here or it would stay
        ' logged from earlier calls.
        IOVRecord(3).LOGDATA = 0
        Dim Other As String = WriteLog(Main, "other.csv", True, 2, 1)
        Dim History As ViewHistoryFrm = OpenHistory(First)
        History.lstbxVariables.SetSelected(1, True)
        History.lstbxVariables.SetSelected(3, True)

        ChoosingFile(History.OpenFD, Second, Sub() History.cmdSelectFile.PerformClick())
        ' The second log has tags 1 to 3, so indices 1 and 3 stay selected; in row 5 tag 1 reads 5
        ' and tag 3 reads 3.
        Assert.Equal({1, 3}, History.lstbxVariables.SelectedIndices.Cast(Of Integer)().ToArray())
        Assert.Equal({"ANALOG VARIABLE 1", "ANALOG VARIABLE 3"}, History.ZGraph1.GraphPane.CurveList.Select(Function(Line) Line.Label.Text).ToArray())
        Assert.Equal({5.0, 3.0}, {Plotted(History, 0)(4).Y, Plotted(History, 1)(4).Y})

        ChoosingFile(History.OpenFD, Other, Sub() History.cmdSelectFile.PerformClick())
        ' The third log lacks tag 3, and all curves are dropped, not just that tag's.
        Assert.Empty(History.ZGraph1.GraphPane.CurveList)
    End Sub

    <Fact>
    Public Sub HistoryOpensALogWithoutRowsAndRefusesTheLogBeingWritten()
        Dim Main As mainFrm = StartMain()
        Dim Empty As String = WriteLog(Main, "empty.csv", True, 1, 0)
        Dim Shown As String = WriteLog(Main, "shown.csv", True, 1, 3)
        Dim Log As String = WriteLog(Main, "running.csv", True, 1, 1)
        ' This click starts logging again while gLogFile still names running.csv.
        Main.cmdLog.PerformClick()
        Dim History As ViewHistoryFrm = My.Forms.ViewHistoryFrm
        History.Show()
        ' A log with a header but no rows gives the end-of-points message.
        Assert.Equal({"No More Points To Plot"}, ChoosingFile(History.OpenFD, Empty, Sub() History.cmdSelectFile.PerformClick()))
        ChoosingFile(History.OpenFD, Shown, Sub() History.cmdSelectFile.PerformClick())
        Assert.Equal({"Cannot View Current Logging File " & Log}, ChoosingFile(History.OpenFD, Log, Sub() History.cmdSelectFile.PerformClick()))
        ' The file shown stays the one plotted.
        History.lstbxVariables.SetSelected(1, True)
        ' Row 3 of shown.csv holds 3 for tag 1, proving the refused file did not replace it.
        Assert.Equal(3.0, Plotted(History, 0)(2).Y)
        ' This stops the logging restarted above.
        Main.cmdLog.PerformClick()
    End Sub

End Class
