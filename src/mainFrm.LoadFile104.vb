' Restores a saved configuration from a random-access file into the shared module state: I/O
' variable records, screens, trends, logging, alarms, controls and serial settings. The reads
' carry no record numbers, so each continues where the last stopped and their order must match the
' file's layout. After reading, it rebuilds the tag index, initialises acquisition and, when
' enabled, prepares and opens the log file.
Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices
Imports ZedGraph


Imports Microsoft.Win32

Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns vbTrue on success, and the default 0 from either early exit.
    ''' </summary>
    Private Function LoadAFile104() As Integer
        Dim TempFileName As String = Dir$(DASFUNCS.gSourceFile)        'dir retuns file name inc extension
        Dim TempStart As Integer
        Dim TempPos As Integer
        Dim i As Integer
        ' InStr finds an empty search string at the start position, so only the empty-name test
        ' below catches a missing file.
        TempStart = InStr(1, DASFUNCS.gSourceFile, TempFileName, CompareMethod.Text)

        If ((TempStart = 0) Or (TempFileName = "")) Then
            FileClose(1)
            ' Packet size falls back to 50 on every failed path.
            DASFUNCS.gSizeOfPacket = 50
            Exit Function
        End If
        On Error GoTo bye
        ' Record length is 200. Any failing read jumps to the handler at bye.
        FileOpen(1, DASFUNCS.gSourceFile, OpenMode.Random, OpenAccess.Default, , 200)
        FileGet(1, FileVersion)
        'load only iovs screens and trends, alarms, controls and ain info(?)
        For i = 1 To DASFUNCS.NUM_IOV
            FileGet(1, DASFUNCS.IOVRecord(i))
            ' Stored values of these types are cleared so previous readings are not restored.
            If (DASFUNCS.IOVRecord(i).IOType = DASFUNCS.HOLDREG Or DASFUNCS.IOVRecord(i).IOType = DASFUNCS.DAQVARIABLE) Then DASFUNCS.IOVRecord(i).Value = 0
            If (DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG And DASFUNCS.IOVRecord(i).IOType <= DASFUNCS.HOLDREG_REV_FP) Then
                ' Keeps only the low four digits, e.g. 40012 Mod 10000 gives 12.
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If (DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG_SIGN And DASFUNCS.IOVRecord(i).IOType < DASFUNCS.HOLDREG_BIT) Then DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            ' Keeps six digits for any type at or above HOLDREG_BIT, e.g. 1000123 Mod 1000000
            ' gives 123.
            If (DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG_BIT) Then DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 1000000
            If (DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.INPUTREG And DASFUNCS.IOVRecord(i).IOType <= DASFUNCS.INPUTREG_REV_FP) Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If (DASFUNCS.IOVRecord(i).IOType = DASFUNCS.INPUTREG_SIGN) Then DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            If (DASFUNCS.IOVRecord(i).IOType = DASFUNCS.INPUTREG_BIT) Then DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 1000000

            ' Types from INPSTATUS up to but not including HOLDREG_BIT are also cut to four
            ' digits, overlapping the earlier tests.
            If (DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.INPSTATUS And DASFUNCS.IOVRecord(i).IOType < DASFUNCS.HOLDREG_BIT) Then DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
        Next
        For i = 1 To DASFUNCS.NUM_IOV    'so must load the ain ranges cos ranging is only done in the dialogbox
            FileGet(1, DASFUNCS.IOVRecorda(i))
        Next
        'must load the values only

        'if iorecord is zero must add it to the dbase
        For i = 1 To DASFUNCS.NUM_IOV
            ' Each tag name is registered with its record index. Sorting waits until all are
            ' added.
            TAGDB.AddToDb(DASFUNCS.IOVRecord(i).TagName, i)
        Next

        TAGDB.LoadAndSortDbIndex()


        For i = 1 To DASFUNCS.NUM_SCREENS
            FileGet(1, DASFUNCS.ScreenTitle(i))
            For TempPos = 1 To NUM_FIELDS_10
                FileGet(1, DASFUNCS.ScreenRecord(i, TempPos))
            Next
            ' These ten fields land in slots 21 to 30 (11 becomes 21, 20 becomes 30), so slots
            ' from NUM_FIELDS_10+1 through 20 are not read here.
            For TempPos = 11 To 20
                FileGet(1, DASFUNCS.ScreenRecord(i, TempPos + 10))
            Next
        Next

        For i = 1 To DASFUNCS.NUM_TRENDS
            FileGet(1, DASFUNCS.gTrendTitle(i))
            For TempPos = 1 To NUM_TRENDS_4
                FileGet(1, DASFUNCS.gTrendInfo(i, TempPos))
            Next
        Next
        FileGet(1, DASFUNCS.IOPeriod)
        FileGet(1, DASFUNCS.gIOPeriodUnit)

        FileGet(1, DASFUNCS.LogPeriod)
        FileGet(1, DASFUNCS.gLogPeriodUnit)
        FileGet(1, DASFUNCS.gIOLogTrend)

        FileGet(1, LOGFUNCS.gLogTime)
        FileGet(1, LOGFUNCS.gLogDate)
        FileGet(1, LOGFUNCS.gLogFile)
        FileGet(1, LOGFUNCS.gNewLogFile)
        FileGet(1, LOGFUNCS.gLogMode)    'analogue or time

        '2.0.0.38
        FileGet(1, LOGFUNCS.gLogSampleNo)    '1,2,3
        FileGet(1, LOGFUNCS.gLogStartHours)
        FileGet(1, LOGFUNCS.gLogStartMins)    '0-60
        FileGet(1, LOGFUNCS.gLogStartSecs)
        FileGet(1, LOGFUNCS.gLogStopHours)    '0-23
        FileGet(1, LOGFUNCS.gLogStopMins)    '0-60
        FileGet(1, LOGFUNCS.gLogStopSecs)

        FileGet(1, LOGFUNCS.gAnStartLogIP)    '1,2,3
        FileGet(1, LOGFUNCS.gAnStartLogVal)      '0-1000 0-100.0 0-100.00
        FileGet(1, LOGFUNCS.gAnStartLogStatus)     '0=below, 1=above
        FileGet(1, LOGFUNCS.gAnStopLogVal)    '0-1000 0-100.0 0-100.00
        FileGet(1, LOGFUNCS.gAnStopLogStatus)     '0=below, 1=above

        FileGet(1, LOGFUNCS.gLogOn)
        FileGet(1, LOGFUNCS.gLogDaily)
        FileGet(1, LOGFUNCS.gLogDir)
        FileGet(1, LOGFUNCS.gLogDateFormat)

        For i = 1 To ALARMS.NUM_ALARMS
            FileGet(1, ALARMS.gAlarms(i))
            ' Loaded alarms start inactive with no message.
            ALARMS.gAlarms(i).Status = ALARMS.NOALARM
            ALARMS.gAlarms(i).Msg = ""
        Next
        FileGet(1, ALARMS.gAlarmEnable)

        For i = 1 To RenraTec.CONTROLS.NUM_CONTROLS
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Ifa)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Thena)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Elsea)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedIf)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedThen)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedElse)

            'not used after tha bug was fixed
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).FT)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).FTEnable)

            ' Trimming removes padding so the emptiness tests further down can match "".
            RenraTec.CONTROLS.gControlArray(i).Ifa = Trim(RenraTec.CONTROLS.gControlArray(i).Ifa)
            RenraTec.CONTROLS.gControlArray(i).Thena = Trim(RenraTec.CONTROLS.gControlArray(i).Thena)
            RenraTec.CONTROLS.gControlArray(i).Elsea = Trim(RenraTec.CONTROLS.gControlArray(i).Elsea)

        Next
        FileGet(1, RenraTec.CONTROLS.gEnableControl)

        FileGet(1, DASFUNCS.DAQTYPE)

        'serial stuff
        FileGet(1, MODBUS.gSerialPortNo)
        FileGet(1, MODBUS.lngBaudRate)
        FileGet(1, MODBUS.sParity)    'sParity 

        FileGet(1, LOGFUNCS.gbPolling)
        FileGet(1, DASFUNCS.gModbusType)
        FileGet(1, DASFUNCS.gDataBits)
        FileGet(1, DASFUNCS.gStopBits)

        '1st time run after upgrade
        FileGet(1, DASFUNCS.gTimeOut)

        FileGet(1, DASFUNCS.bConsecutive)

        FileGet(1, DASFUNCS.gSizeOfPacket)

        ' Channel 2 is closed as well, whatever opened it.
        FileClose(1) : FileClose(2)
        ' A stored size of zero would be unusable, so the same default of 50 is used.
        If DASFUNCS.gSizeOfPacket = 0 Then
            DASFUNCS.gSizeOfPacket = 50
        End If

        ' Runs only after every acquisition and serial setting has been read.
        DASFUNCS.InitDAQ()

        'UPDATE OLD BATCHES (bug fix)
        'check for enabled controls
        For i = 1 To RenraTec.CONTROLS.NUM_CONTROLS
            ' gNum_Controls counts up to and including the first control with no Then or Else
            ' action. For example, if controls 1 to 3 have actions and 4 has none, it becomes 4.
            ' If every control has an action, it ends at NUM_CONTROLS.
            If RenraTec.CONTROLS.gControlArray(i).ThenA = "" And RenraTec.CONTROLS.gControlArray(i).ElseA = "" Then
                RenraTec.CONTROLS.gNum_Controls = i

                Exit For
            End If
            RenraTec.CONTROLS.gNum_Controls = i
        Next


        If LOGFUNCS.gLogDaily <> 0 Then
            ' For daily logging, the file name is built from today's date before OpenLogFile runs
            ' below.
            LOGFUNCS.LogD = DateValue(Now)
            LOGFUNCS.MakeLogFileName()
        End If
        LOGFUNCS.gLogOldDate = DateValue(Now)

        ' gSU is reset to 0 on every successful load.
        RenraTec.CONTROLS.gSU = 0

        If LOGFUNCS.gLogOn Then LOGFUNCS.OpenLogFile()
        Return vbTrue
        Exit Function
bye:
        ' Only channel 1 is closed here. The message is shown and 0 is returned.
        FileClose(1)
        DASFUNCS.gSizeOfPacket = 50

        MsgBox("Error Loading File")
        Exit Function

    End Function

End Class
