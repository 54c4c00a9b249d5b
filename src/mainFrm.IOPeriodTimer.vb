Imports System.Timers
Imports System.Threading
Imports ZedGraph
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32


Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    Private OldIOPeriodUnit As Integer
    Private OldIOPeriod As Integer
    Private SampleDue As Integer
    Private SilentTicks As Integer
    Private PortReopens As Long

    Private Sub IOPeriodTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IOPeriodTimer.Tick
        Dim Loop1 As Integer
        Dim Trend As Integer   'What trend Data to Turn to
        Dim iVar As Integer    'General purpose index
        Dim sngA As Single
        Dim loop2 As Integer


        If Not bRegistered Then
            RegTimer += 1
            ' Without registration, after 1800 ticks polling, logging, alarms and controls are all
            ' switched off. Restarting the count at 30 means this repeats every 1771 ticks after
            ' that.
            If RegTimer > 1800 Then
                gbPolling = False
                cmdPoll.Text = "Enable Polling"
                RegTimer = NUM_CONTROLS_30
                gLogOn = 0
                cmdLog.Text = "Start Logging"
                gAlarmEnable = 0
                cmdAlarms.Text = "Enable Alarms"
                gEnableControl = 0
                cmdControl.Text = "Enable Controls"
            End If
        End If

        ' SilentTicks counts ticks in which none of devices 1 to 243 answered; any answer, or polling being
        ' off, puts it back to zero.
        SilentTicks = SilentTicks + 1


        If gbPolling Then
            For loop1 = 1 To MAX_RTUS
                If ModbusRecord(loop1).CommsOK > 0 Then
                    SilentTicks = 0
                End If


            Next loop1

        Else
            SilentTicks = 0
        End If


        ' More than 30 silent ticks reopen the serial port and count the reopen. A TCP link is not
        ' reopened here.
        If SilentTicks > 30 Then
            If TCP_On = 0 Then
                OpenComPort(gSerialPortNo, lngBaudRate, gDataBits, sParity, gStopBits)

                SilentTicks = 0
                PortReopens = PortReopens + 1
                TxtReopens.Text = Str(PortReopens)
            Else


            End If

        End If

        'Inform User Logging is Running in Toolbar


        If Not LOGFUNCS.gLogOn = 0 Then
            ' The labels are refreshed on every tick, so changes to these flags made elsewhere
            ' show up within one tick.
            cmdLog.Text = "Stop Logging"
            LblLog.Text = "Running"
            LblLog.BackColor = Color.Green

        End If

        If LOGFUNCS.gLogOn = 0 Then
            cmdLog.Text = "Start Logging"
            LblLog.Text = "Stopped"
            LblLog.BackColor = Color.Red

        End If


        'Inform User Alarms is Running in Toolbar

        If gAlarmEnable = 1 Then
            cmdAlarms.Text = "Disable Alarms"
            LblAlarm.Text = "Running"
            LblAlarm.BackColor = Color.Green
        End If

        If gAlarmEnable = 0 Then
            cmdAlarms.Text = "Enable Alarms"
            LblAlarm.Text = "Stopped"
            LblAlarm.BackColor = Color.Red
        End If


        'Inform User Control is Running in Toolbar

        If gEnableControl = 1 Then
            cmdControl.Text = "Disable Controls"
            LblControl.Text = "Running"
            LblControl.BackColor = Color.Green

        End If

        If gEnableControl = 0 Then
            cmdControl.Text = "Enable Controls"
            LblControl.Text = "Stopped"
            LblControl.BackColor = Color.Red

        End If


        'Do Logs and Alarms
        Dim lngAlarmTime As Long = Now.TimeOfDay.TotalSeconds

        ' OldIOPeriodUnit and OldIOPeriod hold the unit and period from the last tick, so the timer is only reset when
        ' they change. Unit 1000 is seconds with a 1 second tick; unit 1 ticks every IOPeriod
        ' milliseconds, and Timer.Interval throws if IOPeriod is below 1.
        If Not OldIOPeriodUnit = DASFUNCS.gIOPeriodUnit Then


            'Check period unit
            If DASFUNCS.gIOPeriodUnit = 1000 Then
                ' the period is seconds
                IOPeriodTimer.Interval = 1000
            End If

            If DASFUNCS.gIOPeriodUnit = 1 Then
                'the period is milliseconds
                IOPeriodTimer.Interval = DASFUNCS.IOPeriod
            End If

            'Set the Old Values for comparison next time
            OldIOPeriodUnit = DASFUNCS.gIOPeriodUnit
            OldIOPeriod = DASFUNCS.IOPeriod


            'Reset Averaging code until next Tick
            DASFUNCS.gADCCount = 0

        End If

        ' Covers a period change made while the unit stays in milliseconds.
        If DASFUNCS.gIOPeriodUnit = 1 And Not OldIOPeriod = DASFUNCS.IOPeriod Then
            'Set it
            IOPeriodTimer.Interval = DASFUNCS.IOPeriod

            'Set the Old Values for comparison next time
            OldIOPeriod = DASFUNCS.IOPeriod


            'Reset Averaging code until next Tick
            DASFUNCS.gADCCount = 0
        End If

        'See if we are avergaing data
        SampleDue = 0

        ' In seconds mode a sample is taken on each IOPeriod-th new second. With IOPeriod 5,
        ' SampleDue is set on every fifth second that differs from gOldTime.
        If DASFUNCS.gIOPeriodUnit = 1000 Then
            'Seconds
            If Not gOldTime = lngAlarmTime Then
                DASFUNCS.gTimer = DASFUNCS.gTimer + 1
                If DASFUNCS.gTimer >= DASFUNCS.IOPeriod Then
                    DASFUNCS.gTimer = 0
                    SampleDue = -1
                End If
            End If


        End If

        ' In milliseconds mode every tick is a sample.
        If DASFUNCS.gIOPeriodUnit = 1 Then
            'Milliseconds
            'Millisecons update
            SampleDue = -1
        End If

        'Do we average or not depends on AverageData flag

        If Not SampleDue = 0 Then


            'accumulate averaging data
            For loop1 = 1 To NUM_IOV
                'Check for maximum value
                sngA = IOVRecord(loop1).Value
                ' Min and max are only updated on sample ticks and only for records 1 to 1024, so
                ' the clock records below are never tracked.
                If sngA > IOVRecord(loop1).MaxValue Then
                    IOVRecord(loop1).MaxValue = sngA
                End If
                'check for minumum value
                If sngA < IOVRecord(loop1).MinValue Then
                    IOVRecord(loop1).MinValue = sngA
                End If

            Next

            ' gIOLogTrend 0 feeds trends on every sample, and -1 feeds them only when a log entry
            ' is written.
            If gIOLogTrend = 0 Then
                'Put in trend data here
                'update trends and alarm trends on SCADA page if
                'new trend sample occurs

                LOGFUNCS.IncrementTrendData()
                loop2 = 1
                Trend = 1
                For loop1 = 1 To NUM_TREND_LINES 'No. of Trend Data Samples

                    ' There are 4 pens per trend, so 200 samples span 50 trends. loop1 6 reads
                    ' trend 2, pen 2. A pen index outside 1 to 1024 plots as zero.
                    iVar = DASFUNCS.gTrendInfo(Trend, loop2)
                    If iVar > 0 And iVar <= NUM_IOV Then
                        'This AI has been specified
                        AIs(loop1, DASFUNCS.EndPos) = IOVRecord(iVar).Value
                    Else
                        'There are not this many AIs selected or its disconnected
                        'Set the value to zero

                        AIs(loop1, DASFUNCS.EndPos) = 0
                    End If

                    loop2 = loop2 + 1

                    If loop2 > 4 Then
                        loop2 = 1
                        Trend = Trend + 1
                    End If


                Next
                'Set Time and Data at End Point
                AIsTime(DASFUNCS.EndPos) = Now

            End If


            'Time stamp local RTC variables
            IOVRecord(1025).Value = CLng(Now.TimeOfDay.TotalSeconds)
            ' Weekday counts from Sunday as 1.
            IOVRecord(1026).Value = Hour(Now)
            IOVRecord(1027).Value = Minute(Now)
            IOVRecord(1028).Value = Second(Now)
            IOVRecord(1029).Value = Weekday(Now, vbSunday)
            IOVRecord(1030).Value = gSU

            'Code to Log Data if Time is OK

            'Logging is now timebased on the time elapsed since the last tick of the above polling code
            'so all tick host program at same time.

            'Time Base is used. Note Ticks are always mSecs.

            'Get Time Interval in mSecs
            Dim lngTimeInterval As Long
            ' Converted to milliseconds, so IOPeriod 5 in seconds gives 5000.
            lngTimeInterval = IOPeriod
            If DASFUNCS.gIOPeriodUnit = 1000 Then
                lngTimeInterval = lngTimeInterval * 1000
            End If


            Dim lngLogPeriod As Long
            lngLogPeriod = LogPeriod

            ' A LogPeriod of 60 in seconds gives 60000.
            If DASFUNCS.gLogPeriodUnit = 1000 Then lngLogPeriod = lngLogPeriod * 1000


            ' Nominal sample time is added, not measured time. With 500 ms samples and a 2 s log
            ' period, every fourth sample logs, and any overshoot is dropped by the reset.
            Total_IOmSecs = Total_IOmSecs + lngTimeInterval

            'Check if period has elapsed
            If Total_IOmSecs >= lngLogPeriod Then


                'Log the data here

                LOGFUNCS.AddLogTimeDate(Total_IOmSecs)
                LOGFUNCS.LOGDATA()

                'Trends Update here ONLY if Log period is recording period


                If gIOLogTrend = -1 Then

                    LOGFUNCS.IncrementTrendData()
                    loop2 = 1
                    Trend = 1
                    For loop1 = 1 To NUM_TREND_LINES 'No. of Trend Data Samples

                        iVar = DASFUNCS.gTrendInfo(Trend, loop2)
                        If iVar > 0 And iVar <= NUM_IOV Then
                            'This AI has been specified
                            AIs(loop1, DASFUNCS.EndPos) = IOVRecord(iVar).Value
                        Else
                            'There are not this many AIs selected or its disconnected
                            'Set the value to zero

                            AIs(loop1, DASFUNCS.EndPos) = 0
                        End If

                        loop2 = loop2 + 1

                        If loop2 > 4 Then
                            loop2 = 1
                            Trend = Trend + 1
                        End If


                    Next
                    AIsTime(DASFUNCS.EndPos) = Now

                End If

                'Reset code for next time
                Total_IOmSecs = 0

            End If
        End If

        ' do control language
        DoControlLanguage()

        ' Alarms run at most once per wall-clock second. gOldTime is updated last so the seconds
        ' count above compares against the same previous second.
        If Not gOldTime = lngAlarmTime Then
            CheckAlarms()
            gOldTime = lngAlarmTime
        End If


    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim tmp As String
        Dim NewOne As String
        tmp = Application.StartupPath.ToString
        ' The help file must sit beside the executable. Process.Start throws if it cannot be
        ' opened.
        NewOne = tmp + "\TelririxModbus_net.chm"
        HelpProvider1.HelpNamespace = NewOne
        Process.Start(NewOne)

    End Sub


    ''' <summary>
    ''' Both leaving and closing the form close the TCP link.
    ''' </summary>
    Private Sub mainFrm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

        CloseTCP()
    End Sub

    Private Sub mainFrm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        CloseTCP()
    End Sub

End Class
