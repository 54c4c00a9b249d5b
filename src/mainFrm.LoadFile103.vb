' Restores a saved configuration from a random-access file into shared module state: I/O variable
' records, screens, trends, logging settings, alarms, control rules and serial/Modbus settings.
' FileGet calls without record numbers read the values one after another, so the read order must
' match the order in which the file was written. After reading, the code rebuilds and sorts the
' tag index, initializes data acquisition, counts the used control rules and opens the log if
' logging is on. A missing file or any read error leaves the packet size at 50 and returns 0.
Imports System.IO
Imports ZedGraph
Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    Private Function LoadAFile103() As Integer
        Dim Str As String
        Dim start As Integer
        Dim i As Integer
        Dim j As Integer
        ' Dir returns only the file name when the file exists and an empty string otherwise. A
        ' result of 0 or an empty name means the file is absent, so the function returns its
        ' default 0.
        Str = Dir(DASFUNCS.gSourceFile)
        start = InStr(1, DASFUNCS.gSourceFile, Str, vbTextCompare)
        If start = 0 Or Str = "" Then
            FileClose(1)
            DASFUNCS.gSizeOfPacket = 50
            Exit Function
        End If
        On Error GoTo errLoadVariables
        ' Channel 1 is opened in Random mode with a record length of 200, and every FileGet below
        ' reads from it.
        FileOpen(1, DASFUNCS.gSourceFile, OpenMode.Random, , , 200)
        FileGet(1, FileVersion)
        For i = 1 To DASFUNCS.NUM_IOV
            FileGet(1, DASFUNCS.IOVRecord(i))
            ' Stored values of holding registers and DAQ variables are cleared to 0, so readings
            ' from the earlier session are not shown as current.
            If DASFUNCS.IOVRecord(i).IOType = DASFUNCS.HOLDREG Or DASFUNCS.IOVRecord(i).IOType = DASFUNCS.DAQVARIABLE Then
                DASFUNCS.IOVRecord(i).Value = 0
            End If
            ' Mod 10000 keeps the last four digits, so 123456 becomes 3456. Mod 1000000 keeps six,
            ' for the bit types 16 and 17, which the four-digit checks leave alone.
            If DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG And DASFUNCS.IOVRecord(i).IOType <= DASFUNCS.HOLDREG_REV_FP Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG_SIGN And DASFUNCS.IOVRecord(i).IOType < DASFUNCS.HOLDREG_BIT Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.HOLDREG_BIT Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 1000000
            End If
            If DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.INPUTREG And DASFUNCS.IOVRecord(i).IOType <= DASFUNCS.INPUTREG_REV_FP Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If DASFUNCS.IOVRecord(i).IOType = DASFUNCS.INPUTREG_SIGN Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
            If DASFUNCS.IOVRecord(i).IOType = DASFUNCS.INPUTREG_BIT Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 1000000
            End If
            If DASFUNCS.IOVRecord(i).IOType >= DASFUNCS.INPSTATUS And DASFUNCS.IOVRecord(i).IOType < DASFUNCS.HOLDREG_BIT Then
                DASFUNCS.IOVRecord(i).IONo = DASFUNCS.IOVRecord(i).IONo Mod 10000
            End If
        Next
        ' Indexing waits until all records are read, so each tag name is paired with its final
        ' array position before the index is sorted.
        For i = 1 To DASFUNCS.NUM_IOV
            TAGDB.AddToDb(DASFUNCS.IOVRecord(i).TagName, i)
        Next
        TAGDB.LoadAndSortDbIndex()
        For i = 1 To DASFUNCS.NUM_SCREENS
            FileGet(1, DASFUNCS.ScreenTitle(i))
            For j = 1 To NUM_FIELDS_10
                FileGet(1, DASFUNCS.ScreenRecord(i, j))
            Next
            ' Saved fields 11 to 20 are placed in slots 21 to 30; for example, j = 11 goes to slot
            ' 21. Slots 11 to 20 are not filled from the file.
            For j = 11 To 20
                FileGet(1, DASFUNCS.ScreenRecord(i, j + 10))
            Next
        Next

        For i = 1 To DASFUNCS.NUM_TRENDS
            FileGet(1, DASFUNCS.gTrendTitle(i))
            For j = 1 To NUM_TRENDS_4
                FileGet(1, DASFUNCS.gTrendInfo(i, j))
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
        FileGet(1, LOGFUNCS.gLogMode)
        FileGet(1, LOGFUNCS.gLogSampleNo)
        FileGet(1, LOGFUNCS.gLogStartHours)
        FileGet(1, LOGFUNCS.gLogStartMins)
        FileGet(1, LOGFUNCS.gLogStartSecs)
        FileGet(1, LOGFUNCS.gLogStopHours)
        FileGet(1, LOGFUNCS.gLogStopMins)
        FileGet(1, LOGFUNCS.gLogStopSecs)
        FileGet(1, LOGFUNCS.gAnStartLogIP)
        FileGet(1, LOGFUNCS.gAnStartLogVal)
        FileGet(1, LOGFUNCS.gAnStartLogStatus)
        FileGet(1, LOGFUNCS.gAnStopLogVal)
        FileGet(1, LOGFUNCS.gAnStopLogStatus)
        FileGet(1, LOGFUNCS.gLogOn)
        FileGet(1, LOGFUNCS.gLogDaily)
        FileGet(1, LOGFUNCS.gLogDir)
        FileGet(1, LOGFUNCS.gLogDateFormat)
        ' Alarm definitions are loaded with their status set to NOALARM and an empty message, so
        ' every alarm starts inactive.
        For i = 1 To ALARMS.NUM_ALARMS
            FileGet(1, ALARMS.gAlarms(i))
            ALARMS.gAlarms(i).Status = ALARMS.NOALARM
            ALARMS.gAlarms(i).Msg = ""
        Next i
        FileGet(1, ALARMS.gAlarmEnable)
        For i = 1 To RenraTec.CONTROLS.NUM_CONTROLS
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Ifa)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Thena)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).Elsea)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedIf)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedThen)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).ParsedElse)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).FT)
            FileGet(1, RenraTec.CONTROLS.gControlArray(i).FTEnable)
            ' The rule texts are trimmed of surrounding spaces, so a blank Then or Else compares
            ' equal to an empty string in the count below.
            RenraTec.CONTROLS.gControlArray(i).Ifa = Trim(RenraTec.CONTROLS.gControlArray(i).Ifa)
            RenraTec.CONTROLS.gControlArray(i).Thena = Trim(RenraTec.CONTROLS.gControlArray(i).Thena)
            RenraTec.CONTROLS.gControlArray(i).Elsea = Trim(RenraTec.CONTROLS.gControlArray(i).Elsea)
        Next i
        FileGet(1, RenraTec.CONTROLS.gEnableControl)
        FileGet(1, DASFUNCS.DAQTYPE)
        FileGet(1, MODBUS.gSerialPortNo)
        FileGet(1, MODBUS.lngBaudRate)
        FileGet(1, MODBUS.sParity)
        FileGet(1, LOGFUNCS.gbPolling)
        FileGet(1, DASFUNCS.gModbusType)
        FileGet(1, DASFUNCS.gDataBits)
        FileGet(1, DASFUNCS.gStopBits)
        FileGet(1, DASFUNCS.gTimeOut)
        FileGet(1, DASFUNCS.bConsecutive)
        FileGet(1, DASFUNCS.gSizeOfPacket)
        FileClose(1)
        FileClose(2)
        ' A stored packet size of 0 is replaced by the default of 50, the same value used on
        ' failure.
        If DASFUNCS.gSizeOfPacket = 0 Then
            DASFUNCS.gSizeOfPacket = 50
        End If
        ' Data acquisition is initialized only after the communication settings above have been
        ' read.
        Call DASFUNCS.InitDAQ()
        ' gNum_Controls becomes the index of the first rule whose Then and Else are both empty,
        ' and that blank rule is included. If rules 1 to 3 are filled and rule 4 is blank, the
        ' count is 4. If no rule is blank, the count is NUM_CONTROLS.
        For i = 1 To RenraTec.CONTROLS.NUM_CONTROLS
            If Trim(RenraTec.CONTROLS.gControlArray(i).Thena) = "" And Trim(RenraTec.CONTROLS.gControlArray(i).Elsea) = "" Then
                RenraTec.CONTROLS.gNum_Controls = i
                Exit For
            End If
            RenraTec.CONTROLS.gNum_Controls = i
        Next i
        ' With daily logging, today's date is stored in LogD before MakeLogFileName runs, and
        ' gLogOldDate holds the same date for later comparison.
        If LOGFUNCS.gLogDaily Then
            LOGFUNCS.LogD = DateValue(Now)
            LOGFUNCS.MakeLogFileName()
        End If
        LOGFUNCS.gLogOldDate = DateValue(Now)
        RenraTec.CONTROLS.gSU = 0
        If LOGFUNCS.gLogOn Then LOGFUNCS.OpenLogFile()
        ' The Boolean True assigned to an Integer result gives -1. The paths that return early
        ' leave the result at 0.
        LoadAFile103 = True
        Exit Function
' Reached by any read error after On Error. It closes channel 1, restores the packet size of 50
' and reports the failure, and the result stays 0.
errLoadVariables:
        FileClose(1)
        DASFUNCS.gSizeOfPacket = 50
        MsgBox("Error Loading File", _
        MsgBoxStyle.OkOnly)
    End Function

End Class
