' Both functions restore a saved project from gSourceFile into shared globals by reading a
' random-access file on file number 1 in one fixed sequence: IO variable records, screens, trends,
' logging settings, alarms, controls and serial settings. The order of the FileGet calls is the
' file layout, so it must match the code that writes the file exactly. LoadAFile102 differs in a
' few ways: it reads a leading FileVersion with a record length of 200, reads each control field
' separately and trims it, and reads a trailing packet size. After reading, each function rebuilds
' the tag index, calls InitDAQ, counts the controls and prepares logging.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

#End Region

Partial Public Class mainFrm
    Inherits Form

#Region "                 ****** Load File Section ******"

    ''' <summary>
    ''' LoadAFile101 : does the actual file loading for the 101 version.
    ''' </summary>
    Private Function LoadAFile101() As Int32
        Dim i, X As Integer
        Dim RetVal As Integer

        Dim filrec As String

        ' Dir returns only the file name of a match, or an empty string if there is none. InStr
        ' then confirms that this name appears in the full path; a result of 0 means no match.
        filrec = Dir(gSourceFile)
        RetVal = InStr(1, gSourceFile, filrec, CompareMethod.Text)
        ' A missing file skips all loading and falls through to FileClose(1) and Exit Function, so
        ' the Int32 result stays 0.
        If RetVal = 0 Or filrec = "" Then 'really now because we asked for gSourceFile in OpenFile dialog 
            ' Exit empty
        Else

            ' From here on, any runtime error jumps to LoadError. Globals already read before the
            ' failure keep their new values.
            On Error GoTo LoadError       'Probably opening a file for the first time.

            ' No record length is passed here, so the default applies. LoadAFile102 passes 200
            ' instead, so the two layouts are not interchangeable.
            FileOpen(1, gSourceFile, OpenMode.Random)     'open file


            ' Each FileGet without a record number reads the next record in sequence. Holding
            ' register and DAQ variable values are reset to 0 instead of keeping their saved
            ' values.
            For X = 1 To NUM_IOV_256
                FileGet(1, IOVRecord(X))
                If IOVRecord(X).IOType = HOLDREG Or IOVRecord(X).IOType = DAQVARIABLE Then IOVRecord(X).Value = 0
                ' Net effect: types 1 to 10 and 12 to 15 end with IONo Mod 10000, so 1234567
                ' becomes 4567; the bit types 16 and 17 keep six digits (IONo Mod 1000000). Type
                ' 11 keeps IONo as read.
                If IOVRecord(X).IOType >= HOLDREG And IOVRecord(X).IOType <= HOLDREG_REV_FP Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType >= HOLDREG_SIGN And IOVRecord(X).IOType < HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType >= HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 1000000
                If IOVRecord(X).IOType >= INPUTREG And IOVRecord(X).IOType <= INPUTREG_REV_FP Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType = INPUTREG_SIGN Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType = INPUTREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 1000000
                If IOVRecord(X).IOType >= INPSTATUS And IOVRecord(X).IOType < HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
            Next

            ' Every slot is passed to AddToDb with its index, including slots with blank tag
            ' names. LoadAndSortDbIndex runs only after all NUM_IOV_256 tags are added.
            For X = 1 To NUM_IOV_256
                AddToDb(IOVRecord(X).TagName, X)
            Next

            LoadAndSortDbIndex()
            ' For each screen the title comes first, then ten fields into slots 1 to 10. The next
            ' ten stored records land in slots 21 to 30 (i=11 goes to 21, i=20 goes to 30), so
            ' slots 11 to 20 are not filled from the file.
            For X = 1 To NUM_SCREENS_10
                FileGet(1, ScreenTitle(X))
                For i = 1 To NUM_FIELDS_10
                    FileGet(1, ScreenRecord(X, i))
                Next
                For i = 11 To 20
                    FileGet(1, ScreenRecord(X, i + 10))
                Next
            Next X

            ' The trend grid is read row by row: all NUM_TRENDS_4 entries of trend 1, then trend
            ' 2, and so on.
            For X = 1 To NUM_TRENDS_10
                For i = 1 To NUM_TRENDS_4
                    FileGet(1, gTrendInfo(X, i))
                Next
            Next
            ' Scalar settings follow in a fixed order. Inserting or removing one FileGet shifts
            ' every later field.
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
            ' Alarm definitions are loaded, but their runtime status and message are cleared so
            ' that saved alarm state is not shown as active.
            For X = 1 To NUM_ALARMS_20
                FileGet(1, gAlarms(X))
                gAlarms(X).Status = NOALARM
                gAlarms(X).Msg = ""
            Next
            FileGet(1, gAlarmEnable)
            For X = 1 To NUM_CONTROLS_30
                FileGet(1, gControlArray(X))
            Next
            FileGet(1, gEnableControl)
            FileGet(1, DAQTYPE)
            FileGet(1, gSerialPortNo)
            FileGet(1, lngBaudRate)
            FileGet(1, sParity)
            FileGet(1, gbPolling)             'Polling ON or OFF
            FileGet(1, gModbusType)
            FileGet(1, gDataBits)
            FileGet(1, gStopBits)
            FileGet(1, gTimeOut)
            FileGet(1, bConsecutive)
            FileClose(1)
            FileClose(2)

            ' InitDAQ runs only after the serial and Modbus settings are read, so it sees the
            ' loaded values.
            InitDAQ()

            ' gNum_Controls becomes the index of the first control whose Thena and Elsea are both
            ' empty, and that empty slot is counted. Example: controls 1 to 3 filled and 4 empty
            ' gives 4. If none are empty, the result is 30.
            For X = 1 To NUM_CONTROLS_30
                If gControlArray(X).Thena = "" And gControlArray(X).Elsea = "" Then
                    gNum_Controls = X
                    Exit For
                End If
                gNum_Controls = X
            Next

            ' When daily logging is set, LogD is set to today before MakeLogFileName is called.
            If gLogDaily <> False Then
                LogD = DateValue(Now)
                MakeLogFileName()
            End If

            gLogOldDate = DateValue(Now)
            gSU = 0
            ' The log file opens only after the log settings and the log file name are in place.
            If gLogOn <> 0 Then OpenLogFile()
            ' The function returns Int32, so True becomes -1 here.
            Return True
        End If
        FileClose(1)
        Exit Function

' On an error, the file is closed, gSizeOfPacket is set to 50 and False (0) is returned.
LoadError:
        FileClose(1)
        gSizeOfPacket = 50
        MsgBox("Error Loading File")
        Return False
    End Function


    ''' <summary>
    ''' LoadAFile102 : does the actual file loading for the 102 version.
    ''' </summary>
    Private Function LoadAFile102() As Int32
        Dim i, X As Integer
        Dim RetVal As Integer
        Dim filrec As String

        filrec = Dir(gSourceFile)
        RetVal = InStr(1, gSourceFile, filrec, CompareMethod.Text)
        If RetVal = 0 Or filrec = "" Then 'really now because we asked for gSourceFile in OpenFile dialog 
            ' Exit empty
        Else

            On Error GoTo LoadError       'Probably opening a file for the first time.

            ' A record length of 200 is given here, unlike the default used by LoadAFile101.
            FileOpen(1, gSourceFile, OpenMode.Random, , , 200)     'open file

            ' FileVersion is the first item in this layout, so every later read starts one item
            ' further on than in LoadAFile101.
            FileGet(1, FileVersion)

            For X = 1 To NUM_IOV_256
                FileGet(1, IOVRecord(X))
                If IOVRecord(X).IOType = HOLDREG Or IOVRecord(X).IOType = DAQVARIABLE Then IOVRecord(X).Value = 0
                ' This applies the same IONo reduction by type as LoadAFile101.
                If IOVRecord(X).IOType >= HOLDREG And IOVRecord(X).IOType <= HOLDREG_REV_FP Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType >= HOLDREG_SIGN And IOVRecord(X).IOType < HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType >= HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 1000000
                If IOVRecord(X).IOType >= INPUTREG And IOVRecord(X).IOType <= INPUTREG_REV_FP Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType = INPUTREG_SIGN Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
                If IOVRecord(X).IOType = INPUTREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 1000000
                If IOVRecord(X).IOType >= INPSTATUS And IOVRecord(X).IOType < HOLDREG_BIT Then IOVRecord(X).IONo = IOVRecord(X).IONo Mod 10000
            Next

            For X = 1 To NUM_IOV_256

                AddToDb(IOVRecord(X).TagName, X)

            Next

            LoadAndSortDbIndex()
            For X = 1 To NUM_SCREENS_10
                FileGet(1, ScreenTitle(X))
                For i = 1 To NUM_FIELDS_10
                    FileGet(1, ScreenRecord(X, i))
                Next
                ' As in LoadAFile101, the second group of ten fields is stored in slots 21 to 30.
                For i = 11 To 20
                    FileGet(1, ScreenRecord(X, i + 10))
                Next i
            Next
            For X = 1 To NUM_TRENDS_10
                For i = 1 To NUM_TRENDS_4
                    FileGet(1, gTrendInfo(X, i))
                Next
            Next
            ' Paired statements separated by colons still read strictly left to right, in the same
            ' order as LoadAFile101.
            FileGet(1, IOPeriod) : FileGet(1, gIOPeriodUnit)
            FileGet(1, LogPeriod) : FileGet(1, gLogPeriodUnit)
            FileGet(1, gIOLogTrend)
            FileGet(1, gLogTime) : FileGet(1, gLogDate)
            FileGet(1, gLogFile)
            FileGet(1, gNewLogFile) : FileGet(1, gLogMode)
            FileGet(1, gLogSampleNo) : FileGet(1, gLogStartHours)
            FileGet(1, gLogStartMins) : FileGet(1, gLogStartSecs)
            FileGet(1, gLogStopHours) : FileGet(1, gLogStopMins)
            FileGet(1, gLogStopSecs) : FileGet(1, gAnStartLogIP)
            FileGet(1, gAnStartLogVal)
            FileGet(1, gAnStartLogStatus)
            FileGet(1, gAnStopLogVal)
            FileGet(1, gAnStopLogStatus)
            FileGet(1, gLogOn) : FileGet(1, gLogDaily)
            FileGet(1, gLogDir)
            FileGet(1, gLogDateFormat)

            For X = 1 To NUM_ALARMS_20
                FileGet(1, gAlarms(X))
                gAlarms(X).Status = NOALARM
                gAlarms(X).Msg = ""
            Next
            FileGet(1, gAlarmEnable)
            ' Each control is read field by field instead of as a whole structure.
            For X = 1 To NUM_CONTROLS_30
                FileGet(1, gControlArray(X).Ifa)
                FileGet(1, gControlArray(X).Thena)
                FileGet(1, gControlArray(X).Elsea)
                FileGet(1, gControlArray(X).ParsedIf)
                FileGet(1, gControlArray(X).ParsedThen)
                FileGet(1, gControlArray(X).ParsedElse)
                FileGet(1, gControlArray(X).FT)
                FileGet(1, gControlArray(X).FTEnable)
                ' Trimming lets a control stored as blanks count as empty in the gNum_Controls
                ' scan below.
                gControlArray(X).Ifa = Trim(gControlArray(X).Ifa)
                gControlArray(X).Thena = Trim(gControlArray(X).Thena)
                gControlArray(X).Elsea = Trim(gControlArray(X).Elsea)
            Next
            FileGet(1, gEnableControl)
            FileGet(1, DAQTYPE)
            FileGet(1, gSerialPortNo)
            FileGet(1, lngBaudRate)
            FileGet(1, sParity)
            FileGet(1, gbPolling)             'Polling ON OR OFF
            FileGet(1, gModbusType)
            FileGet(1, gDataBits)
            FileGet(1, gStopBits)
            FileGet(1, gTimeOut)
            FileGet(1, bConsecutive)
            ' gSizeOfPacket is the last item in this layout and has no counterpart in
            ' LoadAFile101.
            FileGet(1, gSizeOfPacket)
            FileClose(1)
            FileClose(2)

            ' A stored packet size of 0 is replaced with 50, the same value the error and
            ' not-found paths use.
            If gSizeOfPacket = 0 Then gSizeOfPacket = 50

            InitDAQ()

            For X = 1 To NUM_CONTROLS_30
                ' Because of the trim above, Thena and Elsea values made only of spaces count as
                ' empty here.
                If gControlArray(X).Thena = "" And gControlArray(X).Elsea = "" Then
                    gNum_Controls = X
                    Exit For
                End If
                gNum_Controls = X
            Next

            If gLogDaily <> False Then
                LogD = DateValue(Now)
                MakeLogFileName()
            End If

            gLogOldDate = DateValue(Now)
            gSU = 0
            If gLogOn <> 0 Then OpenLogFile()
            ' As in LoadAFile101, True becomes -1 in the Int32 result.
            Return True
        End If
        ' Unlike LoadAFile101, the not-found path also resets gSizeOfPacket to 50 before returning
        ' 0.
        FileClose(1)
        gSizeOfPacket = 50
        Exit Function

' The error path matches LoadAFile101: the file is closed, the packet size is set to 50, a message
' is shown and 0 is returned.
LoadError:
        FileClose(1)
        gSizeOfPacket = 50
        MsgBox("Error Loading File")
        Return False
    End Function

#End Region

End Class
