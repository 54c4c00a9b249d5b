''' <summary>
''' Each test starts the main form, fills the alarm setup form through EnterAlarm, presses its
''' buttons, then checks the shared gAlarms slots and the forms' text. The first test covers paging
''' between slots and deleting one. The second covers entries the setup form refuses and clearing a
''' slot. The third enables alarms, drives channel 1's value through the main form's IO timer and
''' reads the bottom bar and the alarm view list.
''' </summary>
Public Class AlarmTests

    ''' <summary>
    ''' Messages are built from the tag plus HIGH, LOW or NORMAL, so later asserts can tell the
    ''' alarm states apart by the last word of a line.
    ''' </summary>
    Private Shared Sub EnterAlarm(ByVal Setup As AlarmSetupFrm, ByVal Tag As String, ByVal High As String, ByVal Low As String)
        Setup.cboTagName.Text = Tag
        Setup.txtHighAlarmVal.Text = High
        Setup.txtHighAlarmMsg.Text = Tag & " HIGH"
        Setup.txtLowAlarmVal.Text = Low
        Setup.txtLowAlarmMsg.Text = Tag & " LOW"
        Setup.txtNormalMsg.Text = Tag & " NORMAL"
    End Sub

    <Fact>
    Public Sub SetupKeepsAlarmsWhilePagingAndDeleteMovesTheNextOneUp()
        StartMain()
        Dim Setup As AlarmSetupFrm = My.Forms.AlarmSetupFrm
        Setup.Show()
        EnterAlarm(Setup, "unused1", "80", "20")
        Setup.cmdNext.PerformClick()
        EnterAlarm(Setup, "UNUSED2", "8", "2")
        Setup.cmdPrevious.PerformClick()
        ' The tag was typed lowercase but reads back uppercase on the form and in gAlarms.
        Assert.Equal("UNUSED1", Setup.cboTagName.Text)
        Assert.Equal("80", Setup.txtHighAlarmVal.Text)
        Assert.Equal({"UNUSED1", "UNUSED2"}, {gAlarms(1).Tag, gAlarms(2).Tag})
        Assert.Equal(2.0F, gAlarms(2).LoVal)

        ' Deleting slot 1 moves slot 2 up into it, so the form then shows UNUSED2 and slot 2 is
        ' left empty.
        Setup.cmdDelete.PerformClick()
        Assert.Equal("UNUSED2", Setup.cboTagName.Text)
        Setup.cmdNext.PerformClick()
        Assert.Equal({"UNUSED2", ""}, {gAlarms(1).Tag, gAlarms(2).Tag})
        Assert.Equal("UNUSED2 LOW", gAlarms(1).LoAlmMsg)
    End Sub

    <Fact>
    Public Sub SetupRefusesHighNotAboveLowNonNumbersAndUnknownTags()
        StartMain()
        Dim Setup As AlarmSetupFrm = My.Forms.AlarmSetupFrm
        Setup.Show()
        EnterAlarm(Setup, "UNUSED1", "20", "20")
        Assert.Equal({"High Alarm Value must be greater than Low Alarm Value"}, Answering(Sub() Setup.cmdNext.PerformClick()))
        EnterAlarm(Setup, "UNUSED1", "high", "20")
        Assert.Equal({"High and Low Alarm Values must be numbers"}, Answering(Sub() Setup.cmdNext.PerformClick()))
        EnterAlarm(Setup, "NOPE", "80", "20")
        Assert.Equal({"Tag Name Not Found"}, Answering(Sub() Setup.cmdNext.PerformClick()))
        ' After each refused entry the form stays on alarm 1 and nothing is stored in slot 1.
        Assert.Equal("1", Setup.txtAlarmNum.Text)
        Assert.Equal("", gAlarms(1).Tag)

        ' A tag of spaces clears the slot.
        EnterAlarm(Setup, "UNUSED1", "80", "20")
        Setup.cmdNext.PerformClick()
        Setup.cmdPrevious.PerformClick()
        Setup.cboTagName.Text = "   "
        Setup.cmdNext.PerformClick()
        ' Clearing the slot also resets both limits to 0.
        Assert.Equal({"", "0", "0"}, {gAlarms(1).Tag, gAlarms(1).HiVal.ToString(), gAlarms(1).LoVal.ToString()})
    End Sub

    <Fact>
    Public Sub EnabledAlarmsReportCrossingsInTheBottomBarAndViewAlarmsListsThem()
        Dim Main As mainFrm = StartMain()
        Dim Setup As AlarmSetupFrm = My.Forms.AlarmSetupFrm
        Setup.Show()
        EnterAlarm(Setup, "UNUSED1", "80", "20")
        Setup.cmdExit.PerformClick()
        ' Alarms are reported only once they are enabled through the main form's alarm button.
        Invoke(Main, "cmdAlarms_Click")

        ' Each crossing sets channel 1's value and then runs one tick of the main form's IO timer.
        Dim Crossing = Sub(Value As Single)
                           IOVRecord(1).Value = Value
                           gOldTime = -1
                           Invoke(Main, "IOPeriodTimer_Tick")
                       End Sub
        ' With limits 80 and 20, the value 90 raises HIGH, 10 raises LOW and 50 returns to NORMAL.
        Crossing(90)
        Assert.Matches("^ALARM \S+ \S+ UNUSED1 HIGH$", Main.LblAlarmDesc.Text)
        Crossing(10)
        Assert.EndsWith("UNUSED1 LOW", Main.LblAlarmDesc.Text)
        Crossing(50)
        Assert.Matches("^NORML .* UNUSED1 NORMAL$", Main.LblAlarmDesc.Text)

        Dim View As AlarmViewFrm = My.Forms.AlarmViewFrm
        View.Show()
        Assert.Equal({"HIGH", "LOW", "NORMAL"}, View.lstAlarmMsgs.Items.Cast(Of String)().Select(Function(Line) Line.Split(" "c).Last()).ToArray())
        Crossing(95)
        Invoke(View, "AlarmTimer_Tick")
        ' The view picks up the fourth crossing only on its own timer tick.
        Assert.Equal(4, View.lstAlarmMsgs.Items.Count)
        Assert.EndsWith("UNUSED1 HIGH", View.lstAlarmMsgs.Items(3))

        ' File > New clears the alarms, raised ones too: with alarms enabled again none shows.
        Answering(Sub() Main.mnuNew.PerformClick())
        Invoke(Main, "cmdAlarms_Click")
        Crossing(95)
        Assert.Equal("", Main.LblAlarmDesc.Text)
    End Sub

End Class
