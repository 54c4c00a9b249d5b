' Menu and button handlers for the main form, plus the routines that save the setup, load defaults
' and check alarms. Most menu items only show another form, and the toggle buttons flip shared
' global flags that other routines read, such as gAlarmEnable, which CheckAlarms tests first. Save
' As stores the chosen path in gSourceFile and records it in directory.suf beside the executable,
' where FindConfigFile reads it back. It then has SaveAFile write every setup global as sequential
' records to that path. File number 1 is opened and closed within each save or load routine, while
' file number 2 is the log file, held open from Start Logging until Stop Logging or Exit.
Option Explicit On
Imports System.IO
Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each View, Setup, Registration and About item only shows its form; the settings those forms
    ''' edit live in the shared globals that SaveAFile writes.
    ''' </summary>
    Private Sub mnuViewComms_Click(sender As Object, e As EventArgs) Handles mnuViewComms.Click
        CommsFrm.Show()
    End Sub
    Private Sub mnuSetModem_Click(sender As Object, e As EventArgs) Handles mnuSetModem.Click
        ModemSetupFrm.Show()
    End Sub
    Private Sub mnuSetCommPort_Click(sender As Object, e As EventArgs) Handles mnuSetCommPort.Click
        CommPortSetup.Show()
    End Sub
    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        '** Closes all log files
        ' Any nonzero gLogOn is logging; Start Logging sets 255.
        If (gLogOn <> 0) Then
            ' File number 2 is the log file that cmdLog_Click opens through OpenLogFile and closes
            ' on Stop, so it is closed here before the form closes.
            FileClose(2)
        End If
        Me.Close()
    End Sub
    Private Sub mnuRegistration_Click(sender As Object, e As EventArgs) Handles mnuRegistration.Click
        FrmRegister.Show()
    End Sub
    Private Sub mnuViewMinMax_Click(sender As Object, e As EventArgs) Handles mnuViewMinMax.Click
        MinMaxFrm.Show()
    End Sub
    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        TitleScreenFrm.Show()
    End Sub
    Private Sub mnuSetPeriod_Click(sender As Object, e As EventArgs) Handles mnuSetPeriod.Click
        PeriodSetupFrm.Show()
    End Sub
    Private Sub mnuLogFileParams_Click(sender As Object, e As EventArgs) Handles mnuLogFileParams.Click
        LogFileSetupFrm.Show()
    End Sub
    Private Sub mnuSetScreens_Click(sender As Object, e As EventArgs) Handles mnuSetScreens.Click
        ScreenSetupFrm.Show()
    End Sub
    Private Sub mnuSetTrends_Click(sender As Object, e As EventArgs) Handles mnuSetTrends.Click
        TrendsSetupFrm.Show()
    End Sub
    Private Sub mnuSetTags_Click(sender As Object, e As EventArgs) Handles mnuSetTags.Click
        TagsSetupFrm.Show()
    End Sub
    Private Sub mnuViewHistory_Click(sender As Object, e As EventArgs) Handles mnuViewHistory.Click
        ViewHistoryFrm.Show()
    End Sub
    Private Sub mnuViewReadings_Click(sender As Object, e As EventArgs) Handles mnuViewReadings.Click
        ViewReadingsFrm.Show()
    End Sub
    ''' <summary>
    ''' Writes the whole setup to gSourceFile as a fixed sequence of records, so any reader must
    ''' take them back in exactly this order and count. gSourceFile must already hold the target
    ''' path, which mnuSaveAs_Click sets before calling.
    ''' </summary>
    Private Sub SaveAFile()
        Dim x, y As Integer
        On Error GoTo HandleError
        ' Random mode with 200-byte records; every FilePut below passes -1 as the record number,
        ' meaning the record after the last one written, so records land one after another from
        ' record 1.
        FileOpen(1, gSourceFile, OpenMode.Random, , , 200)
        ' The version tag always goes in the first record; LoadAFile reads that record and checks
        ' the prefix.
        FileVersion = "FVxMD_0106"
        FilePut(1, FileVersion, -1)
        '*** Writes Information About Inputs/ Outputs
        For x = 1 To NUM_IOV
            FilePut(1, IOVRecord(x), -1)
        Next

        '*** Writes Information About Inputs/ Outputs
        For x = 1 To NUM_IOV
            ' Both IOVRecord and IOVRecorda are written in full for every variable, the second
            ' array after the first.
            FilePut(1, IOVRecorda(x), -1)
        Next

        '*** Writes Information About Screens/ Outputs
        For x = 1 To NUM_SCREENS
            ' Each screen is stored as its title followed by NUM_FIELDS_34 field records, screen
            ' by screen.
            FilePut(1, ScreenTitle(x), -1)
            For y = 1 To NUM_FIELDS_34
                FilePut(1, ScreenRecord(x, y), -1)
            Next
        Next

        '*** Writes Information About Trends
        For x = 1 To NUM_TRENDS
            ' Same pattern for trends: a title, then NUM_TRENDS_4 info records for that trend.
            FilePut(1, gTrendTitle(x), -1)
            For y = 1 To NUM_TRENDS_4
                FilePut(1, gTrendInfo(x, y), -1)
            Next
        Next

        ' Scan and log timing, log file, start/stop conditions and logging state follow as single
        ' records in this fixed order.
        FilePut(1, IOPeriod, -1)
        FilePut(1, gIOPeriodUnit, -1)
        FilePut(1, LogPeriod, -1)
        FilePut(1, gLogPeriodUnit, -1)
        FilePut(1, gIOLogTrend, -1)
        FilePut(1, gLogTime, -1)
        FilePut(1, gLogDate, -1)
        FilePut(1, gLogFile, -1)
        FilePut(1, gNewLogFile, -1)
        FilePut(1, gLogMode, -1)
        FilePut(1, gLogSampleNo, -1)
        FilePut(1, gLogStartHours, -1)
        FilePut(1, gLogStartMins, -1)
        FilePut(1, gLogStartSecs, -1)
        FilePut(1, gLogStopHours, -1)
        FilePut(1, gLogStopMins, -1)
        FilePut(1, gLogStopSecs, -1)
        FilePut(1, gAnStartLogIP, -1)
        FilePut(1, gAnStartLogVal, -1)
        FilePut(1, gAnStartLogStatus, -1)
        FilePut(1, gAnStopLogVal, -1)
        FilePut(1, gAnStopLogStatus, -1)
        FilePut(1, gLogOn, -1)
        FilePut(1, gLogDaily, -1)
        FilePut(1, gLogDir, -1)

        FilePut(1, gLogDateFormat, -1)

        For x = 1 To NUM_ALARMS
            ' One record per alarm definition, followed by the global alarm-enable flag.
            FilePut(1, gAlarms(x), -1)
        Next
        FilePut(1, gAlarmEnable, -1)
        For x = 1 To NUM_CONTROLS
            ' Control entries are written member by member, eight records per entry, rather than
            ' as one structure.
            FilePut(1, gControlArray(x).Ifa, -1)
            FilePut(1, gControlArray(x).Thena, -1)
            FilePut(1, gControlArray(x).Elsea, -1)
            FilePut(1, gControlArray(x).ParsedIf, -1)
            FilePut(1, gControlArray(x).ParsedThen, -1)
            FilePut(1, gControlArray(x).ParsedElse, -1)
            FilePut(1, gControlArray(x).FT, -1)
            FilePut(1, gControlArray(x).FTEnable, -1)
        Next
        FilePut(1, gEnableControl, -1)
        FilePut(1, DAQTYPE, -1)

        ' Serial, Modbus and TCP communication settings close the file.
        FilePut(1, gSerialPortNo, -1)
        FilePut(1, lngBaudRate, -1)
        FilePut(1, sParity, -1)
        FilePut(1, gbPolling, -1)
        FilePut(1, gModbusType, -1)
        FilePut(1, gDataBits, -1)
        FilePut(1, gStopBits, -1)
        FilePut(1, gTimeOut, -1)
        FilePut(1, bConsecutive, -1)
        FilePut(1, gSizeOfPacket, -1)
        FilePut(1, sMBTCPAddr, -1)
        FilePut(1, sMBTCPPort, -1)
        FilePut(1, TCP_On, -1)

        FileClose(1)
        ' Reported only once everything is written.
        MessageBox.Show("File Saved")
        Exit Sub
HandleError:
        ' Any failure from the open onward lands here; the file is closed and the error text is
        ' shown before the general message.
        FileClose(1)
        MsgBox(Err().Description)
        MsgBox("Error Saving Setup to File")
    End Sub

    Private Sub mnuSaveAs_Click(sender As Object, e As EventArgs) Handles mnuSaveAs.Click
        Dim Result As Integer
        SaveFD.Title = "Save SetUp File As.."
        SaveFD.Filter = "Configuration Files (*.SUF)|*.SUF|Show all|*.*"
        SaveFD.FileName = ""
        SaveFD.OverwritePrompt = True
        Result = SaveFD.ShowDialog()
        ' Cancel leaves the setup file and the stored path unchanged.
        If (Result = DialogResult.Cancel) Then Exit Sub
        ' gSourceFile is set before SaveAFile because SaveAFile writes to whatever path it holds.
        gSourceFile = SaveFD.FileName
        ' Recording the path in directory.suf lets FindConfigFile return this setup file on a
        ' later run.
        WriteConfigFile(SaveFD.FileName)
        SaveAFile()

    End Sub

    Private Sub cmdAlarms_Click(sender As Object, e As EventArgs) Handles cmdAlarms.Click
        ' Flips gAlarmEnable between 0 and 1; while it is 0, CheckAlarms returns without checking
        ' anything, and the label colour shows the state.
        If (gAlarmEnable = 0) Then
            gAlarmEnable = 1
            cmdAlarms.Text = "Disable Alarms"
            LblAlarm.BackColor = System.Drawing.Color.Green
        Else
            gAlarmEnable = 0
            cmdAlarms.Text = "Enable Alarms"
            LblAlarm.BackColor = System.Drawing.Color.Red

        End If
    End Sub

    Private Sub cmdControl_Click(sender As Object, e As EventArgs) Handles cmdControl.Click
        ' Flips gEnableControl between 0 and 1; the flag is saved with the setup by SaveAFile.
        If (gEnableControl = 0) Then
            gEnableControl = 1
            cmdControl.Text = "Disable Control"
        Else
            gEnableControl = 0
            cmdControl.Text = "Enable Control"
        End If

    End Sub
    Private Sub cmdPoll_Click(sender As Object, e As EventArgs) Handles cmdPoll.Click
        ' Flips gbPolling; the flag is also stored in the setup file.
        If gbPolling = False Then
            gbPolling = True
            cmdPoll.Text = "Disable Polling"
        Else
            gbPolling = False
            cmdPoll.Text = "Enable Polling"
        End If

    End Sub

    ''' <summary>
    ''' Resets variables, screens and trend titles to a blank default setup.
    ''' </summary>
    Private Sub DefaultAnalogs()
        Dim x, y As Integer
        Dim DestRange As Single

        '*** Default Modbus Addresses
        '* See Page 34 of PCMF
        '*** Default Modbus Addresses ***

        For x = 1 To MAX_RTUS
            ' RTU x gets Modbus address x, for x from 1 to MAX_RTUS.
            ModbusRecord(x).Address = x
        Next

        '*** Set Defaults for Analog Variables and Set ModbusAddress ***
        For x = 1 To NUM_IOV
            IOVRecord(x).label = "ANALOG VARIABLE " & x
            IOVRecord(x).TagName = "UNUSED" & x

            ' Every default tag is added to the tag database here, and the index is sorted once
            ' after the loop rather than after each add.
            AddToDb(IOVRecord(x).TagName, x)
            IOVRecord(x).ModbusAddr = 0
            IOVRecord(x).IOName = "Analog Variable"
            IOVRecord(x).IONo = 0
            IOVRecord(x).AnOrDig = ANALOG
            IOVRecord(x).IOType = DAQVARIABLE ' Map to Variable
            IOVRecord(x).RawValue1 = 0
            IOVRecord(x).EngValue1 = 0
            IOVRecord(x).RawValue2 = 10
            IOVRecord(x).EngValue2 = 10
            ' m and c are the slope and offset of the line through (RawValue1, EngValue1) and
            ' (RawValue2, EngValue2); with the defaults m = (10 - 0) / (10 - 0) = 1 and c = 0 - 1
            ' * 0 = 0. RawValue2 must differ from RawValue1 or the divide fails.
            IOVRecord(x).m = IOVRecord(x).EngValue2 - IOVRecord(x).EngValue1
            DestRange = IOVRecord(x).RawValue2 - IOVRecord(x).RawValue1
            IOVRecord(x).m = IOVRecord(x).m / DestRange
            IOVRecord(x).c = IOVRecord(x).EngValue1 - IOVRecord(x).m * IOVRecord(x).RawValue1

            IOVRecord(x).Value = 0
            IOVRecord(x).Units = "V"
            IOVRecord(x).LOGDATA = 0
            IOVRecorda(x).ExtractBits = False
            IOVRecorda(x).StartBit = 0
            IOVRecorda(x).EndBit = 0
            IOVRecordb(x).RawRegister = 0
        Next
        gLastTagNo = 1025
        '** Do initial sort of array'*****
        LoadAndSortDbIndex()

        '*** Set Up Defaults for Screens
        For x = 1 To NUM_SCREENS
            For y = 1 To NUM_FIELDS_34
                ScreenRecord(x, y).TagName = ""
                ScreenRecord(x, y).TagNumber = 0
            Next
            ScreenTitle(x).Title = ""
            ScreenTitle(x).Jump = 0
        Next


        For x = 1 To NUM_TRENDS
            ' Trend titles become "1-TREND", "2-TREND" and so on.
            gTrendTitle(x) = x & "-TREND"
        Next x
    End Sub

    ''' <summary>
    ''' Compares each alarm's tag value with its limits and moves the alarm between states. A
    ''' message and a beep come only on a change of state, so an alarm that stays high is not
    ''' reported again on later calls.
    ''' </summary>
    Private Sub CheckAlarms()
        Dim AlmMsg, Msg, NormMsg As String
        Dim AlarmActive As Integer
        Dim CurrentStatus, i, TagRec As Integer, AnOrDig As Integer, Val, HiVal, LoVal As Single
        Dim x, y As Integer
        ' The timestamp is taken once, so every message from one call carries the same date and
        ' time.
        AlmMsg = "ALARM " & DateString & " " & TimeString & " "
        NormMsg = "NORML " & DateString & " " & TimeString & " "
        If (gAlarmEnable = 0) Then Exit Sub
        '*** Loop Through the system checking if any digital statuses have changed
        '*** This is achieved to compare observed status AND Desired status and see if any change needs
        '*** logging
        For i = 1 To NUM_ALARMS
            Msg = "" '*** Clear Alarm Message
            ' Any status code below 0 or above OUTOFALARM is reset to NOALARM before it is tested.
            If (gAlarms(i).Status < 0) Or (gAlarms(i).Status > OUTOFALARM) Then
                gAlarms(i).Status = NOALARM
            End If

            TagRec = gAlarms(i).TagNumber
            ' Alarms with no tag (TagNumber 0 or below) are skipped after the status reset.
            If (TagRec > 0) Then

                AnOrDig = IOVRecord(TagRec).AnOrDig ' Do We have an AnalogInput? True or false
                If (AnOrDig = ANALOG) Then
                    Val = IOVRecord(TagRec).Value
                    HiVal = gAlarms(i).HiVal
                    LoVal = gAlarms(i).LoVal
                    ' CurrentStatus is read once, so all three tests below judge the state from
                    ' before this pass. If HiVal is not above LoVal, a value can pass both the
                    ' high and the low test, and the low alarm, set second, wins.
                    CurrentStatus = gAlarms(i).Status
                    ' An analog alarm may jump straight from low to high or from high to low, and
                    ' may re-alarm after returning to normal.
                    If (Val >= HiVal) And (CurrentStatus = NOALARM Or CurrentStatus = LOALARM Or CurrentStatus = OUTOFALARM) Then
                        gAlarms(i).Status = HIALARM '*** Set a High Alarm
                        Msg = AlmMsg & gAlarms(i).HiAlmMsg
                        Beep()
                    End If
                    If (Val <= LoVal) And (CurrentStatus = NOALARM Or CurrentStatus = HIALARM Or CurrentStatus = OUTOFALARM) Then
                        gAlarms(i).Status = LOALARM '*** Set a Low Alarm
                        Msg = AlmMsg & gAlarms(i).LoAlmMsg
                        Beep()
                    End If
                    ' Normal needs the value strictly between the limits; a value equal to a limit
                    ' stays in alarm. An acknowledged alarm also returns to normal this way.
                    If (Val < HiVal) And (Val > LoVal) And (CurrentStatus = LOALARM Or CurrentStatus = HIALARM Or CurrentStatus = ALARMACK) Then
                        gAlarms(i).Status = OUTOFALARM '*** Set an Alarm Normal
                        Msg = NormMsg & gAlarms(i).NormMsg
                        Beep()
                    End If
                End If
                If (AnOrDig = DIGITAL) Then
                    Val = IOVRecord(TagRec).Value
                    HiVal = gAlarms(i).HiVal
                    LoVal = gAlarms(i).LoVal
                    CurrentStatus = gAlarms(i).Status
                    ' Digital alarms differ from analog ones: a high or low alarm is raised only
                    ' from NOALARM or OUTOFALARM, so there is no direct high-to-low jump.
                    If (Val >= HiVal) And (CurrentStatus = NOALARM Or CurrentStatus = OUTOFALARM) Then
                        gAlarms(i).Status = HIALARM '*** Set a High Alarm
                        Msg = AlmMsg & gAlarms(i).HiAlmMsg
                        Beep()
                    End If
                    If (Val <= LoVal) And (CurrentStatus = NOALARM Or CurrentStatus = OUTOFALARM) Then
                        gAlarms(i).Status = LOALARM '*** Set a Low Alarm
                        Msg = AlmMsg & gAlarms(i).LoAlmMsg
                        Beep()
                    End If
                    If (Val < HiVal) And (Val > LoVal) And (CurrentStatus = HIALARM Or CurrentStatus = LOALARM Or CurrentStatus = ALARMACK) Then
                        gAlarms(i).Status = OUTOFALARM '*** Set an Alarm Normal
                        Msg = NormMsg & gAlarms(i).NormMsg
                        Beep()
                    End If
                End If

                ' Msg is non-empty only when a state changed in this pass; it then updates the
                ' alarm label, the alarm's last message and the message history.
                If (Msg <> "") Then
                    LblAlarmDesc.Text = Msg
                    gAlarms(i).Msg = Msg
                    ' Once the index passes NUM_ALARM_MSG (150), entries 1 to 150 shift down one
                    ' place and entry 0 is dropped. Writing then resumes at 150, so slots 0 to 150
                    ' hold the 151 newest messages.
                    If (gAlmMsgNo > NUM_ALARM_MSG) Then
                        y = 1
                        For x = 0 To NUM_ALARM_MSG - 1
                            gAlarmMsg(x) = gAlarmMsg(y)
                            y = y + 1
                        Next
                        gAlmMsgNo = NUM_ALARM_MSG
                    End If
                    ' The new message goes at gAlmMsgNo, and the index then advances to the next
                    ' free slot.
                    gAlarmMsg(gAlmMsgNo) = Msg
                    gAlmMsgNo = gAlmMsgNo + 1

                End If
            End If
        Next i

        ' Any alarm in a state from HIALARM through OUTOFALARM keeps the current description
        ' shown; only when none is in that range is the label cleared.
        For i = 1 To NUM_ALARMS
            CurrentStatus = gAlarms(i).Status
            If (CurrentStatus >= HIALARM) And (CurrentStatus <= OUTOFALARM) Then
                AlarmActive = 1
            End If
        Next
        If (AlarmActive = 0) Then
            LblAlarmDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Starts or stops logging to file number 2 depending on whether gLogOn is zero.
    ''' </summary>
    Private Sub cmdLog_Click(sender As Object, e As EventArgs) Handles cmdLog.Click
        Dim t As Object
        Dim min, hrs As Long
        Dim sec As Long
        Dim TimeGONE, totalsecs As Long
        If gLogOn = 0 Then '*** Starts Logging
            '*** Checks that a log file name does exist
            If gLogFile = "" Then
                MsgBox("Error No Log File Name Has Been Entered")
                gLogOn = 0
                Exit Sub
            End If
            gLogOn = 255
            Call OpenLogFile() ''** Opens the LogFile
            ' OpenLogFile clears gLogOn when the file did not open, and logging stays stopped.
            If gLogOn = 0 Then Exit Sub
            cmdLog.Text = "Stop Logging"
            LblLog.Text = "Running"
            LblLog.BackColor = System.Drawing.Color.Green

            If gLogDaily <> 0 Then
                '* Show Time in Seconds
                t = TimeValue(Now)
                hrs = Hour(t)
                min = Minute(t)
                sec = Second(t)
                totalsecs = (hrs * 3600) + (min * 60) + sec

                TimeGONE = 0
                ' On an exact multiple the result is a full period, not zero: at 36300 the loop
                ' stops at 36300, steps back to 36240 and gives 60. The loop needs a positive
                ' LogPeriod to finish.
                While TimeGONE < totalsecs
                    TimeGONE = TimeGONE + LogPeriod
                End While
                TimeGONE = TimeGONE - LogPeriod

                Total_IOmSecs = ((totalsecs - TimeGONE) * gLogPeriodUnit)

            End If

        Else
            If gLogOn <> 0 Then
                ' Stop path: the log file is closed and gLogOn returns to 0, so the next click
                ' starts logging again.
                FileClose(2)  '** Closes File
                cmdLog.Text = "Start Logging"
                LblLog.Text = "Stopped"
                LblLog.BackColor = System.Drawing.Color.Red
                gLogOn = 0
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns the setup file path stored as the first record of directory.suf in the executable's
    ''' folder.
    ''' </summary>
    Private Function FindConfigFile() As String
        Dim Tmp As String = ""


        ' Dir returns an empty string when the file is absent.
        Tmp = Dir(Path.GetDirectoryName(Application.ExecutablePath) & "\directory.suf", vbNormal)

        '*** No Config File Exists
        If Tmp = "" Then
            ' Exit Function here leaves the implicit return value, which is Nothing for a String,
            ' whereas a read error returns "".
            Exit Function
        End If
        On Error GoTo HandleError
        ' Only the first record, the setup file path, is read, with the 200-byte record length
        ' WriteConfigFile writes it with.
        FileOpen(1, Path.GetDirectoryName(Application.ExecutablePath) & "\directory.suf", OpenMode.Random, , , 200)
        FileGet(1, Tmp, -1)
        FileClose(1)
        Return Tmp
HandleError:
        FileClose(1)
        Return ""
    End Function
    ''' <summary>
    ''' Writes the given setup path as record 1 of directory.suf, using the same 200-byte record
    ''' length FindConfigFile reads with.
    ''' </summary>
    Private Function WriteConfigFile(ByVal directory As String)
        Dim Tmp As String = Path.GetDirectoryName(Application.ExecutablePath) & "\directory.suf"
        '*** No Config File Exists
        If Tmp = "" Then
            Exit Function
        End If
        On Error GoTo HandleError
        ' Opening in Random mode keeps an existing file, and record 1 is overwritten with the new
        ' path.
        FileOpen(1, Tmp, OpenMode.Random, , , 200)
        FilePut(1, directory, -1)
        FileClose(1)
        Exit Function
HandleError:
        FileClose(1)
        ' On failure the file is closed and the user is asked to restart.
        MsgBox("Internal error with configuration file" & vbCr & " Please restart application")

    End Function
    '*******************************************************************************
    '       Loads Configuration File
    '*******************************************************************************
    Private Function LoadAFile() As Integer
        ' Reads only the version record of gSourceFile into FileVersion and closes the file.
        Dim v As Integer
        Dim Filename As String
        ' Dir gives only the file name, and InStr checks that name appears in the full path,
        ' ignoring case; a missing file exits before any open.
        Filename = Dir(gSourceFile, vbNormal)
        v = InStr(1, gSourceFile, Filename, CompareMethod.Text)
        If (v = 0) Or (Filename = "") Then Exit Function
        On Error GoTo HandleError
        FileOpen(1, gSourceFile, OpenMode.Random, , , -1)
        FileGet(1, FileVersion, -1)
        FileClose(1)
        ' Any version not starting with "FVxMD_0", and any read error, falls back to "FVxMD_0101".
        v = InStr(1, FileVersion, "FVxMD_0", CompareMethod.Text)
        If (v <> 1) Then FileVersion = "FVxMD_0101"
        Exit Function
HandleError:
        FileClose(1)
        FileVersion = "FVxMD_0101"
    End Function

End Class
