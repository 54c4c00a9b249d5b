' Writes sampled channel values as comma-separated rows to a log file held open on file number 2,
' and keeps the indices of an in-memory trend buffer. OpenLogFile opens or creates the file and
' writes a heading row. On each call, LOGDATA first lets CheckLogStatus decide whether logging is
' active, by sample count, by an analogue start and stop level, or by a time-of-day window. It
' then rolls over to a new file when the day, week or month changes and appends one row. The
' column order in AddLogHeading must match the order in which LOGDATA writes its columns.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports VB = Microsoft.VisualBasic

Module LOGFUNCS
	''' <summary>
	''' gLogTime and gLogDate switch on the time and date columns when non-zero, gLogOn must be
	''' non-zero for any logging, and a gLogDateFormat of 0 puts the day first in dates and file
	''' names, otherwise the month.
	''' </summary>
	Public gLogTime, gLogDate, gLogOn, gLogDateFormat As Byte
	Public gLogFile As String
	Public gLogDir As String
    ''' <summary>
    ''' These are typed Object and are compared with the date and month from the latest LOGDATA call
    ''' to spot rollovers.
    ''' </summary>
    Public gLogOldDate, gLogOldMonth, gLogSyncToDay As Object
	Public gNewLogFile As Short
    Public gAnStartLogIP, gAnStartLogStatus, gAnStopLogIP, gAnStopLogStatus As Short
	Public gAnStartLogVal, gAnStopLogVal As Single
    ''' <summary>
    ''' gStartLog is 1 while rows are written, gLogMode selects the start rule (0, 1 or 2), and
    ''' gLogSampleNo caps the sample count in mode 0, where 0 means no cap.
    ''' </summary>
    Public gStartLog, gLogSampleNo, gLogMode As Short
	Public gLogStartHours, gLogStartMins, gLogStartSecs As Integer
	Public gLogSamples As Integer
	Public gLogStopHours, gLogStopMins, gLogStopSecs As Integer
	''' <summary>
	''' 0 keeps one file, 1 starts a new file daily, 2 weekly and 3 monthly.
	''' </summary>
	Public gLogDaily As Short
	''' <summary>
	''' Time stamp written in each row, set only by FindLogDateTime and AddLogTimeDate, so it stays
	''' fixed while LOGDATA runs.
	''' </summary>
	Public LogHrs, LogMins, LogSecs, LogmS As Short
    Public LogD As Object
Public gbPolling As Boolean


    Sub CheckLogStatus()

        Dim WasLogging As Integer
        Dim Comp As Object

        Dim D As System.DateTime
        Dim D1 As TimeSpan
        Dim Total As Long

        Comp = False

        ' Remembers whether logging was active before this call, so the time stamp is taken only
        ' when logging turns on.
        If gStartLog = 0 Then WasLogging = 0 Else WasLogging = True
        If gLogMode = 0 Then 'AS Soon As Possible
            gStartLog = 0
            If gLogSampleNo = 0 Then
                gStartLog = 1
            ElseIf gLogSamples < gLogSampleNo Then
                gStartLog = 1
            Else
                gLogSamples = 0
                gLogOn = 0 'clear log flag
                FileClose(2) 'close file
            End If
        Else
            'analogue trend
            If gLogMode = 1 Then
                If gStartLog = 0 Then
                    ' A non-zero status ("greater") starts logging when the channel rises above
                    ' gAnStartLogVal; otherwise it starts when the channel falls below it.
                    If gAnStartLogStatus <> 0 Then
                        If IOVRecord(gAnStartLogIP).Value <= gAnStartLogVal Then
                            Comp = False
                        Else : Comp = True
                        End If
                    Else ' line start inverted
                        If IOVRecord(gAnStartLogIP).Value >= gAnStartLogVal Then
                            Comp = False
                        Else : Comp = True
                        End If
                    End If
                    If Comp = True Then
                        gStartLog = 1
                    End If
                Else 'must check stop if started
                    If gStartLog = 1 Then
                        If gAnStopLogStatus <> 0 Then
                            If IOVRecord(gAnStartLogIP).Value <= gAnStopLogVal Then
                                Comp = False
                            Else : Comp = True
                            End If
                        Else ' line start inverted
                            If IOVRecord(gAnStartLogIP).Value >= gAnStopLogVal Then
                                Comp = False
                            Else : Comp = True
                            End If
                        End If
                    End If
                    If Comp = True Then
                        gStartLog = 0
                    End If

                End If
            End If
            'Timeand Date
            If gLogMode = 2 Then
                gStartLog = 0
                D = Date.Now
                D1 = D.TimeOfDay
                ' Seconds since midnight, compared with gLogStartSecs and gLogStopSecs, which hold
                ' seconds of day.
                Total = D1.TotalSeconds
                ' Start 3600 and stop 7200 log from 01:00 to 02:00 inclusive.
                If gLogStopSecs > gLogStartSecs Then
                    If gLogStartSecs <= Total Then
                        If gLogStopSecs >= Total Then gStartLog = 1
                    End If
                Else
                    If Total >= gLogStartSecs Then gStartLog = 1
                    If Total <= gLogStopSecs Then gStartLog = 1
                End If
            End If
            If WasLogging = 0 And gStartLog = 1 Then
                FindLogDateTime()
            End If
        End If

    End Sub

    Sub ClearTrend()
        Dim Cnt As Integer
        Dim Count As Integer
        Dim D As Date
        Dim Days As Double

        ' Resets the ring buffer so that it spans every trend point.
        StartPos = 1
        EndPos = NUM_TREND_PTS

        D = Now()
        ' Converts IOPeriod seconds to days, so an IOPeriod of 60 stamps each older point one
        ' minute before the next.
        Days = IOPeriod / (60 * 60 * 24)
        For Count = NUM_TREND_PTS To 1 Step -1
            For Cnt = 1 To NUM_TREND_LINES
                AIs(Cnt, Count) = 0
            Next Cnt
            AIsTime(Count) = D
            D = D.AddDays(-Days)
        Next Count
    End Sub

    Sub FindLogDateTime()

        Dim BlankTime As Object

        BlankTime = TimeValue(Now)
        LogD = DateValue(Now)
        LogmS = 0
        LogHrs = Hour(BlankTime)
        LogMins = Minute(BlankTime)
        LogSecs = Second(BlankTime)
    End Sub

    Sub IncrementTrendData()
        ' Moves both ends of the ring forward together, wrapping from NUM_TREND_PTS back to 1, so
        ' the window length stays the same.
        EndPos = EndPos + 1
        If EndPos > NUM_TREND_PTS Then EndPos = 1
        StartPos = StartPos + 1
        If StartPos > NUM_TREND_PTS Then StartPos = 1

    End Sub

    Sub LOGDATA()

        Dim LogValStr As String, LogVal As Single
        Dim Cnt As Integer
        Dim DaySt As Integer
        Dim MonthSt As Integer
        Dim LogTimeComma As Integer
        Dim BlankTime As Object

        ' CheckLogStatus can clear gLogOn in mode 0, so gLogOn is tested again on the next line.
        If gLogOn <> 0 Then CheckLogStatus()
        If gLogOn <> 0 And gStartLog = 1 Then
            'check for log files
            'midnight check
            LogD = DateValue(Now)
            DaySt = Weekday(LogD)
            MonthSt = Month(LogD)
            If gLogDaily = 1 Then 'start new file on midnight once
                If gLogOldDate <> LogD Then
                    ' The name is built from LogD, so it must be set first; the new file is opened
                    ' with Output, which truncates any file with the same name.
                    MakeLogFileName()
                    FileClose(2) 'close current file
                    FileOpen(2, gLogFile, OpenMode.Output)
                    AddLogHeading()
                End If
                gLogOldDate = LogD
            End If
            If gLogDaily = 2 Then 'start new file on new week
                ' The new file starts only on the first sample taken on the day Weekday returns 1,
                ' because gLogOldDate is updated on every call.
                If gLogOldDate <> LogD And DaySt = 1 Then
                    MakeLogFileName()
                    FileClose(2) 'close current file
                    FileOpen(2, gLogFile, OpenMode.Output)
                    AddLogHeading()
                End If
                gLogOldDate = LogD
            End If
            If gLogDaily = 3 Then 'start new file on new Month
                ' gLogOldMonth compares with the month of the last sample, so a month change
                ' starts a new file even when the day number is the same.
                If gLogOldDate <> LogD And gLogOldMonth <> MonthSt Then
                    MakeLogFileName()
                    FileClose(2) 'close current file
                    FileOpen(2, gLogFile, OpenMode.Output)
                    AddLogHeading()
                End If
                gLogOldDate = LogD
                gLogOldMonth = MonthSt
            End If
            gLogSamples = gLogSamples + 1  'inc sample no
            LogVal = gLogSamples
            ' The first column is the elapsed log time: with unit 1 and LogPeriod 500, the third
            ' sample gives 1500 ms, written as 1.500; with any other unit and LogPeriod 10, it
            ' gives 30.
            LogVal = LogVal * LogPeriod
            If gLogPeriodUnit = 1 Then 'msecs
                LogVal = LogVal / 1000
                LogValStr = Format(LogVal, "0.000")
            Else
                LogValStr = Format(LogVal, "0")
            End If
            LogValStr = LogValStr & ","

            LogTimeComma = 0
            If gLogTime Then
                BlankTime = TimeSerial(LogHrs, LogMins, LogSecs)
                LogValStr = LogValStr & Format(BlankTime, "HH:mm:ss")
                LogValStr = LogValStr & ","
            End If
            If gLogDate Then
                If gLogDateFormat = 0 Then
                    LogValStr = LogValStr & Format(LogD, "dd/MM/yy")
                Else
                    LogValStr = LogValStr & Format(LogD, "MM/dd/yy")
                End If
                LogValStr = LogValStr & ","
            End If

            ' Write errors are ignored from here, so a failed write drops the row without stopping
            ' the caller.
            On Error Resume Next
            Print(2, LogValStr)
            For Cnt = 1 To NUM_IOV
                If IOVRecord(Cnt).LOGDATA Then
                    ' Puts a comma before every logged channel except the first, and PrintLine
                    ' ends the row.
                    If LogTimeComma = 1 Then
                        Print(2, ",")
                    End If
                    Print(2, IOVRecord(Cnt).Value)
                    LogTimeComma = 1
                End If
            Next Cnt
            PrintLine(2, "")
        End If
    End Sub

    Sub MakeLogFileName()
        If gLogDateFormat = 0 Then
            ' Day-first format gives DA, then two digits each for day, month and year, then .CSV,
            ' placed in gLogDir.
            gLogFile = gLogDir + "DA" + Format(LogD, "ddMMyy") + ".CSV"
        Else
            gLogFile = gLogDir + "DA" + Format(LogD, "MMddyy") + ".CSV"
        End If
    End Sub

    Sub OpenLogFile()

        Dim Test As String, Pos As Integer

        On Error GoTo ErrFile
        If gLogDaily = 0 Then
            ' In single-file mode, a non-zero gNewLogFile truncates the file and writes a new
            ' heading; otherwise rows are appended.
            If gNewLogFile = 0 Then
                FileOpen(2, gLogFile, OpenMode.Append)
            Else
                FileOpen(2, gLogFile, OpenMode.Output)
                AddLogHeading()
            End If
        Else
            ' Dir returns only the file name, so InStr checks that the name appears in the full
            ' path before the existing file is appended to.
            Test = Dir(gLogFile)
            Pos = InStr(1, gLogFile, Test, CompareMethod.Text)
            If Pos < 1 Or Test = "" Then 'start new file and put heading
                FileOpen(2, gLogFile, OpenMode.Output)
                AddLogHeading()
            Else
                FileOpen(2, gLogFile, OpenMode.Append)
            End If
        End If
        ' Stamps the start time used by the time column.
        Call FindLogDateTime()
        Exit Sub
ErrFile:
        ' Any open failure reports the name and switches logging off, so LOGDATA writes nothing.
        MsgBox("Error Problem Opening Log File " + gLogFile + " " + "Check it is a Valid File Name")
        gLogOn = 0
    End Sub


    Sub AddLogHeading()
        Dim logStr As String, Scomma As String
            Dim Cnt As Integer
            Scomma = ""
            ' Each column after LOG PERIOD is added under the same flags and in the same channel
            ' order as in LOGDATA, so the headings line up with the data.
            logStr = "LOG PERIOD"
            Scomma = ""
            If gLogTime Then
                Scomma = ","
                logStr = logStr & Scomma & "TIME"
            End If

            If gLogDate Then
                Scomma = ","
                logStr = logStr & Scomma & "DATE"
            End If
            For Cnt = 1 To NUM_IOV
                If IOVRecord(Cnt).LOGDATA Then
                    Scomma = ","
                    logStr = logStr & Scomma & IOVRecord(Cnt).label
                End If
            Next Cnt
            PrintLine(2, logStr)

    End Sub
    Sub AddLogTimeDate(ByVal TotalmSecs As Long)


        Dim BlankTime As Object

        ' Refreshes only the time fields from the clock; LogD is left as it is.
        BlankTime = TimeValue(Now)
        LogmS = 0
        LogHrs = Hour(BlankTime)
        LogMins = Minute(BlankTime)
        LogSecs = Second(BlankTime)

    End Sub

End Module
