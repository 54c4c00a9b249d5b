' Restores a saved project from the random-access file in gSourceFile into the form's shared
' state, reading IO variable records, screens, trends, logging settings, alarms, control rules and
' DAQ, serial and Modbus TCP settings in one fixed sequence. FileGet reads sequentially, so the
' order of calls is the file layout and must match the order the data was written. Both loaders
' then reset runtime values, rebuild the sorted tag index, call InitDAQ, count the used controls
' and open the log if logging is on. The two functions differ only in how each screen's records
' are laid out.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO


Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

#End Region

#Region "Load a File"

    'Function to Load all Variables to Screen and IO
    Private Function LoadAFile105() As Integer
        Dim x As Integer
        Dim Y As Integer
        Dim File As String
        Dim idx As Integer


        ' Dir returns only the file name part, or "" when nothing matches; the InStr test also
        ' requires that name to occur in the full path. Either failure goes to Infile2, which
        ' returns 0 after setting the default packet size.
        File = Dir(gSourceFile)
        x = InStr(1, gSourceFile, File, CompareMethod.Text)
        If (x = 0) Or (File = "") Then GoTo Infile2


        ' The existence check above runs before this handler is set; any error from here on closes
        ' channel 1, sets the default packet size, shows a message and returns 0.
        On Error GoTo InfileError1

        ' Random mode with a 200-byte record length: each FileGet below omits the record number,
        ' so it reads the next record and each field takes its own slot.
        FileOpen(1, gSourceFile, OpenMode.Random, , , 200)
        FileGet(1, FileVersion)

        'Load File Version

        'Load  IOV
        'Loads 1024 IOV Records
        For x = 1 To NUM_IOV
            FileGet(1, IOVRecord(x))

            ' Holding registers and DAQ variables start at zero instead of their saved value;
            ' other IO types keep the value read from the file.
            If IOVRecord(x).IOType = HOLDREG Or IOVRecord(x).IOType = DAQVARIABLE Then
                IOVRecord(x).Value = 0
            End If
        Next

        'Load IOV Array
        For x = 1 To NUM_IOV
            FileGet(1, IOVRecorda(x))
        Next

        'Add To Tag DataBase
        For x = 1 To NUM_IOV
            ' Each tag is registered with its 1-based IOV index before the index is sorted once at
            ' the end.
            AddToDb(IOVRecord(x).TagName, x)
        Next

        LoadAndSortDbIndex()

        '  Load Screen Details and Screens
        'Load Screen Title Records 1-50
        For x = 1 To NUM_SCREENS
            FileGet(1, ScreenTitle(x))

            'Def: Load 0-10 and 11-20 for Set (GD) Points
            'Load Screen Records 1-50, Channels 0 - 10
            For Y = 1 To NUM_FIELDS_10
                ' This layout fills only screen slots 1 to NUM_FIELDS_10 here.
                FileGet(1, ScreenRecord(x, Y))
            Next Y

            'Load Screen Records 1-50, Channels 21-30
            For Y = 11 To 20
                ' The second group of ten is shifted by ten, so Y = 11 lands in slot 21 and Y = 20
                ' in slot 30; slots 11 to 20 are not read and keep their earlier contents.
                FileGet(1, ScreenRecord(x, Y + 10))
            Next Y

        Next x

        'Load Trends Titles
        For x = 1 To NUM_TRENDS
            FileGet(1, gTrendTitle(x))

            'Load Trend Info - Ptr to IOV - 4 Trends per Screen
            For Y = 1 To NUM_TRENDS_4
                ' Each trend title is followed by its NUM_TRENDS_4 info records.
                FileGet(1, gTrendInfo(x, Y))
            Next
        Next

        'Load DAQF Object Data

        FileGet(1, IOPeriod)
        FileGet(1, gIOPeriodUnit)
        FileGet(1, LogPeriod)
        FileGet(1, gLogPeriodUnit)
        FileGet(1, gIOLogTrend)

        FileGet(1, gLogTime)
        FileGet(1, gLogDate)

        FileGet(1, gLogFile)
        FileGet(1, gNewLogFile)
        FileGet(1, gLogMode)
        FileGet(1, gLogSampleNo)

        FileGet(1, gLogStartHours)
        FileGet(1, gLogStartMins)
        FileGet(1, gLogStartSecs)

        FileGet(1, gLogStopHours)
        FileGet(1, gLogStopMins)
        FileGet(1, gLogStopSecs)

        FileGet(1, gAnStartLogIP)
        FileGet(1, gAnStartLogVal)
        FileGet(1, gAnStartLogStatus)

        FileGet(1, gAnStopLogVal)
        FileGet(1, gAnStopLogStatus)

        FileGet(1, gLogOn)

        FileGet(1, gLogDaily)
        FileGet(1, gLogDir)
        FileGet(1, gLogDateFormat)


        For idx = 1 To NUM_ALARMS
            FileGet(1, gAlarms(idx))
            ' Saved alarm definitions are kept, but status and message are cleared so no alarm is
            ' active right after loading.
            gAlarms(idx).Status = NOALARM
            gAlarms(idx).Msg = ""
        Next

        FileGet(1, gAlarmEnable)


        'Control
        For idx = 1 To NUM_CONTROLS
            ' The fields are read one at a time, each from its own record, rather than as one
            ' structure.
            FileGet(1, gControlArray(idx).Ifa)
            FileGet(1, gControlArray(idx).Thena)
            FileGet(1, gControlArray(idx).Elsea)
            FileGet(1, gControlArray(idx).ParsedIf)
            FileGet(1, gControlArray(idx).ParsedThen)
            FileGet(1, gControlArray(idx).ParsedElse)
            FileGet(1, gControlArray(idx).FT)
            FileGet(1, gControlArray(idx).FTEnable)
            ' Trimming removes the padding from the three texts, so a rule with only blanks
            ' becomes "" and the emptiness test further down matches it.
            gControlArray(idx).Ifa = Trim(gControlArray(idx).Ifa)
            gControlArray(idx).Thena = Trim(gControlArray(idx).Thena)
            gControlArray(idx).Elsea = Trim(gControlArray(idx).Elsea)
        Next


        FileGet(1, gEnableControl)

        FileGet(1, DAQTYPE)
        FileGet(1, gSerialPortNo)
        FileGet(1, lngBaudRate)
        FileGet(1, sParity)
        FileGet(1, gbPolling)
        FileGet(1, gModbusType)
        FileGet(1, gDataBits)
        FileGet(1, gStopBits)
        FileGet(1, gTimeOut)
        FileGet(1, bConsecutive)
        FileGet(1, gSizeOfPacket)

        FileGet(1, sMBTCPAddr)
        FileGet(1, sMBTCPPort)
        FileGet(1, TCP_On)


        FileClose(1)
        FileClose(2)

        ' A stored packet size of 0 is replaced by 50, the same default both failure paths set.
        If (gSizeOfPacket = 0) Then gSizeOfPacket = 50

        ' InitDAQ runs only after every communication setting above has been read.
        InitDAQ()

        For idx = 1 To NUM_CONTROLS
            ' gNum_Controls becomes the index of the first rule whose Then and Else texts are both
            ' empty; its If text is not checked. Example: rules 1 to 3 have actions and rule 4 has
            ' none, so the count is 4. If no rule is empty, the loop ends with NUM_CONTROLS.
            If (gControlArray(idx).Thena = "") And (gControlArray(idx).Elsea = "") Then
                gNum_Controls = idx
                Exit For
            End If
            gNum_Controls = idx
        Next

        If (gLogDaily) Then
            ' DateValue drops the time, so LogD holds today's date at midnight; the daily name is
            ' made before OpenLogFile runs below.
            LogD = DateValue(Now)
            MakeLogFileName()
        End If

        gLogOldDate = DateValue(Now)

        gSU = 0

        If (gLogOn) Then OpenLogFile()

        ' With Option Strict Off, True stored in the Integer result becomes -1; the failure paths
        ' leave the default 0.
        LoadAFile105 = True
        Exit Function

Infile2:
        FileClose(1)
        gSizeOfPacket = 50
        Exit Function

InfileError1:
        FileClose(1)
        gSizeOfPacket = 50
        MsgBox("Error Loading File")
        Exit Function

    End Function


    ''' <summary>
    ''' Same steps and order as LoadAFile105, with a contiguous screen layout.
    ''' </summary>
    Private Function LoadAFile106() As Integer
        Dim x As Integer
        Dim Y As Integer
        Dim File As String
        Dim idx As Integer


        File = Dir(gSourceFile)
        x = InStr(1, gSourceFile, File, CompareMethod.Text)
        ' Returns 0 without touching the loaded state when the file is missing.
        If (x = 0) Or (File = "") Then GoTo Infile2


        On Error GoTo InfileError1

        ' Records are read one after another in the same 200-byte slots as LoadAFile105, so both
        ' loaders share the layout after the screen section.
        FileOpen(1, gSourceFile, OpenMode.Random, , , 200)
        FileGet(1, FileVersion)

        'Load File Version

        'Load  IOV
        'Loads 1024 IOV Records
        For x = 1 To NUM_IOV
            FileGet(1, IOVRecord(x))

            If IOVRecord(x).IOType = HOLDREG Or IOVRecord(x).IOType = DAQVARIABLE Then
                IOVRecord(x).Value = 0
            End If
        Next

        'Load IOV Array
        For x = 1 To NUM_IOV
            FileGet(1, IOVRecorda(x))
        Next

        'Add To Tag DataBase
        For x = 1 To NUM_IOV
            AddToDb(IOVRecord(x).TagName, x)
        Next

        LoadAndSortDbIndex()

        'Load Screen Details and Screens
        'Load Screen Title Records 1-50
        For x = 1 To NUM_SCREENS
            FileGet(1, ScreenTitle(x))

            'Load Screen Records 1-50, Channels 1 - 34
            For Y = 1 To NUM_FIELDS_34
                ' Every screen slot from 1 to NUM_FIELDS_34 is read in order, with no gap as in
                ' LoadAFile105.
                FileGet(1, ScreenRecord(x, Y))
            Next Y

        Next x

        'Load Trends Titles
        For x = 1 To NUM_TRENDS
            FileGet(1, gTrendTitle(x))

            'Load Trend Info - Ptr to IOV - 4 Trends per Screen
            For Y = 1 To NUM_TRENDS_4
                FileGet(1, gTrendInfo(x, Y))
            Next
        Next

        'Load DAQF Object Data

        FileGet(1, IOPeriod)
        FileGet(1, gIOPeriodUnit)
        FileGet(1, LogPeriod)
        FileGet(1, gLogPeriodUnit)
        FileGet(1, gIOLogTrend)

        FileGet(1, gLogTime)
        FileGet(1, gLogDate)

        FileGet(1, gLogFile)
        FileGet(1, gNewLogFile)
        FileGet(1, gLogMode)
        FileGet(1, gLogSampleNo)

        FileGet(1, gLogStartHours)
        FileGet(1, gLogStartMins)
        FileGet(1, gLogStartSecs)

        FileGet(1, gLogStopHours)
        FileGet(1, gLogStopMins)
        FileGet(1, gLogStopSecs)

        FileGet(1, gAnStartLogIP)
        FileGet(1, gAnStartLogVal)
        FileGet(1, gAnStartLogStatus)

        FileGet(1, gAnStopLogVal)
        FileGet(1, gAnStopLogStatus)

        FileGet(1, gLogOn)

        FileGet(1, gLogDaily)
        FileGet(1, gLogDir)
        FileGet(1, gLogDateFormat)


        For idx = 1 To NUM_ALARMS
            FileGet(1, gAlarms(idx))
            gAlarms(idx).Status = NOALARM
            gAlarms(idx).Msg = ""
        Next

        FileGet(1, gAlarmEnable)


        'Control
        For idx = 1 To NUM_CONTROLS
            FileGet(1, gControlArray(idx).Ifa)
            FileGet(1, gControlArray(idx).Thena)
            FileGet(1, gControlArray(idx).Elsea)
            FileGet(1, gControlArray(idx).ParsedIf)
            FileGet(1, gControlArray(idx).ParsedThen)
            FileGet(1, gControlArray(idx).ParsedElse)
            FileGet(1, gControlArray(idx).FT)
            FileGet(1, gControlArray(idx).FTEnable)
            gControlArray(idx).Ifa = Trim(gControlArray(idx).Ifa)
            gControlArray(idx).Thena = Trim(gControlArray(idx).Thena)
            gControlArray(idx).Elsea = Trim(gControlArray(idx).Elsea)
        Next


        FileGet(1, gEnableControl)

        FileGet(1, DAQTYPE)
        FileGet(1, gSerialPortNo)
        FileGet(1, lngBaudRate)
        FileGet(1, sParity)
        FileGet(1, gbPolling)
        FileGet(1, gModbusType)
        FileGet(1, gDataBits)
        FileGet(1, gStopBits)
        FileGet(1, gTimeOut)
        FileGet(1, bConsecutive)
        FileGet(1, gSizeOfPacket)

        FileGet(1, sMBTCPAddr)
        FileGet(1, sMBTCPPort)
        FileGet(1, TCP_On)


        FileClose(1)
        FileClose(2)

        ' The 0 check must come after the last read, because FileGet overwrote gSizeOfPacket.
        If (gSizeOfPacket = 0) Then gSizeOfPacket = 50

        InitDAQ()

        For idx = 1 To NUM_CONTROLS
            ' Same counting as LoadAFile105: stops at the first rule with no Then or Else action.
            If (gControlArray(idx).Thena = "") And (gControlArray(idx).Elsea = "") Then
                gNum_Controls = idx
                Exit For
            End If
            gNum_Controls = idx
        Next

        If (gLogDaily) Then
            LogD = DateValue(Now)
            MakeLogFileName()
        End If

        gLogOldDate = DateValue(Now)

        gSU = 0

        ' Opens the log only when the loaded settings enable it, after the daily name and
        ' gLogOldDate are set.
        If (gLogOn) Then OpenLogFile()

        ' Success is signalled by -1; the callers see 0 for both a missing file and a read error.
        LoadAFile106 = True
        Exit Function
Infile2:
        FileClose(1)
        gSizeOfPacket = 50

        Exit Function

InfileError1:
        FileClose(1)
        gSizeOfPacket = 50

        MsgBox("Error Loading File")
        Exit Function

    End Function

#End Region

End Class
