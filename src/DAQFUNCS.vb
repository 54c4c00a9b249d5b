Module TAGDB
    ''' <summary>
    ''' Only the index is rebuilt from IOVRecord, so the record's TagName must already be cleared
    ''' there for the name to drop out of IODb.
    ''' </summary>
    Public Sub DeleteTagName(TN As Integer)

        LoadAndSortDbIndex()

    End Sub
    ''' <summary>
    ''' Binary search over IODb, which must have been sorted by LoadAndSortDbIndex first. The tag
    ''' number comes back in TN, with 0 when the name is unknown or empty.
    ''' </summary>
    Public Function FindDbTagName(TagName As String, ByRef TN As Integer) As Integer
        'searches to see if TagName is in the Database and returns its
        'TagNumber in TN.  TN is 0 if it cannot be found

        Dim Mid, Hi, Order, bFound As Integer
        TN = 0

        If TagName = "" Then
            TN = 0
        Else
            ' These fixed names map to 1025 to 1030, above NUM_IOV and within TOT_NUM_IOV, so they
            ' are answered without touching the index.
            Select Case TagName
                Case "TS"
                    TN = 1025
                Case "HR"
                    TN = 1026
                Case "MN"
                    TN = 1027
                Case "SC"
                    TN = 1028
                Case "DW"
                    TN = 1029
                Case "SU"
                    TN = 1030
            End Select

            If TN > 0 Then Exit Function

            ' The search starts at 512 and the step halves each pass (256, 128 ... 1, then 0). Hi
            ' takes 10 values, 512 down to 1, so there are 10 comparisons.
            Hi = NUM_IOV \ 2
            Mid = Hi
            bFound = 0
            While (Hi >= 1) And (bFound = 0)
                If IODb(Mid).TagName = TagName Then
                    bFound = True
                Else
                    ' Empty names sort first, so every named entry lies above an empty one.
                    If (IODb(Mid).TagName) = "" Then
                        Mid = Mid + (Hi \ 2)
                    Else
                        ' StrComp with CompareMethod.Text is case-insensitive and returns -1, 0 or 1,
                        ' so Mid moves down when TagName sorts before the entry and up when it
                        ' sorts after.
                        Order = StrComp(TagName, IODb(Mid).TagName, CompareMethod.Text)
                        Mid = Mid + (Order * (Hi \ 2))
                    End If
                End If
                Hi = Hi \ 2
            End While
            ' The stepping can reach at most 512 + 511 = 1023, so slot 1024 is checked on its own.
            If bFound = 0 Then
                If IODb(NUM_IOV).TagName = TagName Then
                    bFound = True
                    Mid = NUM_IOV
                End If
            End If
            If bFound = True Then
                TN = IODb(Mid).TagNumber
            Else
                TN = 0
            End If
        End If

        Exit Function

    End Function
    ''' <summary>
    ''' Returns OK (0) when TagName is free and True (-1) after showing a message when another
    ''' record already uses it. Record TN itself is skipped, so keeping or re-saving its own name is
    ''' not a clash.
    ''' </summary>
    Public Function AddToDb(TagName As String, ByVal TN As Integer) As Integer

        'searches through IOVRecord to see if TagName used in any other IOV
        'remember - the TagName can have been changed by this particular IOV
        'which would result in the same TagName being found for this IOV

        Dim i As Integer
        'searches through IOVRecord to see if TagName used already
        If (TagName = "") Then
            ' An empty name returns 0, the same as OK, so empty names are never reported as
            ' duplicates.
            AddToDb = 0
            Exit Function
        End If

        ' Only records 1 to NUM_IOV are scanned; the fixed time and system names are not matched
        ' here.
        For i = 1 To NUM_IOV
            If i <> TN Then
                'exclude TN expected one in case quering asking if value already
                'store hasn't changed name !
                If (TagName = IOVRecord(i).TagName) Then
                    MsgBox("Variable " & TagName & " already in use in Record Number " & i, , "ERROR")
                    AddToDb = True
                    Exit Function
                End If
            End If
        Next i

        AddToDb = OK

    End Function

    ''' <summary>
    ''' Must be rerun after any tag name change, or FindDbTagName searches stale data.
    ''' </summary>
    Public Sub LoadAndSortDbIndex()
        Dim i As Integer
        'loads up the Tag number db index and sorts it into ascending order
        For i = 1 To NUM_IOV
            IODb(i).TagName = IOVRecord(i).TagName
            ' TagNumber keeps the original record number, so after sorting a found name still maps
            ' back to its IOVRecord slot.
            IODb(i).TagNumber = i
        Next i
        ' Slots 1 to 1024 (NUM_IOV) are sorted and slot 0 is left out.
        Qsort(1, NUM_IOV)
    End Sub

    ''' <summary>
    ''' Quicksort of IODb(ileft..iright) into case-insensitive ascending order. TagNumber is swapped
    ''' together with TagName so the pairs stay matched.
    ''' </summary>
    Public Sub Qsort(ByVal ileft As Integer, ByVal iright As Integer)

        Dim i, j As Integer
        Dim xTagNumber As Integer
        Dim xTagName, s As String

        i = ileft
        j = iright
        ' Division here is floating point and the result is rounded on conversion, e.g. (1 + 1024)
        ' / 2 = 512.5 becomes pivot slot 512.
        xTagName = IODb((ileft + iright) / 2).TagName
        Do
            ' The i < iright and j > ileft limits keep both scans inside the range being sorted.
            While (StrComp(IODb(i).TagName, xTagName, CompareMethod.Text) = -1) And (i < iright)
                i = i + 1
            End While
            While (StrComp(xTagName, IODb(j).TagName, CompareMethod.Text) = -1) And (j > ileft)
                j = j - 1
            End While
            ' Entries equal to the pivot stop both scans and are swapped, so long runs of
            ' identical names, such as empty slots, still split near the middle.
            If i <= j Then
                s = IODb(i).TagName
                xTagNumber = IODb(i).TagNumber
                IODb(i).TagName = IODb(j).TagName
                IODb(i).TagNumber = IODb(j).TagNumber
                IODb(j).TagName = s
                IODb(j).TagNumber = xTagNumber
                i = i + 1
                j = j - 1
            End If
        Loop While i <= j
        If ileft < j Then Qsort(ileft, j)
        If i < iright Then Qsort(i, iright)

    End Sub

End Module

Module DASFUNCS
    'defines, record structures and global variables for the data acquisition
    'system (DAQ)

    'to run  demo transmission mode, put T-DAQ in the Ini file
    'to run modbus    transmission mode, put M-DAQ in the Ini file

    'modbus data is read presently using just one big loop of all R/T records
    'called in "timer1_timer." Checks on which device are in control of
    'marshalling this flow are all button related events and H_POLL

    'defines
    Public Const NUM_TREND_PTS As Integer = 10000
    Public Const SCRN_NUM_TREND_PTS As Integer = 200
    Public Const NUM_TRENDS As Integer = 50 'per screen
    Public Const NUM_IOV As Integer = 1024 'defined in IO Database
    ''' <summary>
    ''' 1024 database records plus extra time and system values; FindDbTagName hands out 1025 to
    ''' 1030.
    ''' </summary>
    Public Const TOT_NUM_IOV As Integer = 1034  'incl extra Time and System values
    Public Const NUM_TREND_LINES As Integer = SCRN_NUM_TREND_PTS
    Public Const NUM_SCREENS As Integer = 50
    Public Const NUM_MINMAX As Integer = 14
    Public Const gNOTStarted As Integer = 0
    Public Const gStarted As Integer = 1
    Public Const gEND As Integer = 2

    Public gTimeOut As Single

    'DAQ Files
    'Demo, M_Comm

    Public Const ANALOG As Integer = 0
    Public Const DIGITAL As Integer = 1
    Public Const OK As Integer = 0
    Public Const FAIL As Integer = 1
    Public Const DEMO_TIME As Integer = 72000

    'Modbus codes
    Public Const HOLDREG As Integer = 1
    Public Const HOLDREG_LONG As Integer = 2
    Public Const HOLDREG_REV_LONG As Integer = 3
    Public Const HOLDREG_FP As Integer = 4
    Public Const HOLDREG_REV_FP As Integer = 5
    Public Const INPUTREG As Integer = 6
    Public Const INPUTREG_LONG As Integer = 7
    Public Const INPUTREG_REV_LONG As Integer = 8
    Public Const INPUTREG_FP As Integer = 9
    Public Const INPUTREG_REV_FP As Integer = 10
    Public Const COIL As Integer = 11
    Public Const INPSTATUS As Integer = 12
    Public Const DAQVARIABLE As Integer = 13 'tag numbers stored here on export
    Public Const HOLDREG_SIGN As Integer = 14
    Public Const INPUTREG_SIGN As Integer = 15
    Public Const HOLDREG_BIT As Integer = 16
    Public Const INPUTREG_BIT As Integer = 17

    Public Const DAQ_TEST As Integer = 0
    Public Const DAQ_MODBUS As Integer = 1
    Public Const DAQINPUT As Integer = 0
    Public Const DAQOUTPUT As Integer = 1
    Public Const RTUs As Integer = 0
    Public Const ASCII As Integer = 1

    Public DAQTYPE As Short
    '0 for demo daq
    '1 for modbus
    Public DAQNAME As String 'name eg "Demo" or "M_comm"
    Public NUM_AIP, NUM_AOP, NUM_DIP, NUM_DOP As Short

    Private Declare Function GetVolumeInformation Lib "kernel32" _
    Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, _
    ByVal pVolumeNameBuffer As String, ByVal nVolumeNameSize As Long, _
    ByVal lpVolumeSerialNumber As Long, lpMaximumComponentLength As Long, _
    lpFileSystemFlags As Long, ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Long) As Long

    Public bRegistered As Boolean
    Public RegTimer As Integer '30 days free running

    Public Function GetSerialNumber(ByVal sDrive As String) As Long

        Dim VolName As String = Nothing, VolNameSize As Long
        Dim SerNo As Long = Nothing, SerNoLen As Long, FileSys As String = Nothing, FileSysLen As Long
        Dim Flags As Long = Nothing
        'test drive letter.  if it is \\, then no check is done
        If Len(sDrive) Then
            If InStr(sDrive, "\\") = 1 Then
                If Right(sDrive, 1) <> "\" Then
                    sDrive = sDrive & "\"
                End If
            Else
                sDrive = Left(sDrive, 1) & ":\"
            End If
        Else
            sDrive = Nothing
        End If

        GetVolumeInformation(sDrive, VolName, VolNameSize, SerNo, SerNoLen, Flags, FileSys, FileSysLen)
    End Function
    ''' <summary>
    ''' Looks for kpems100.vbc in the current directory. If it is missing, a filler file is written
    ''' and the result is False.
    ''' </summary>
    Public Function CheckReg() As Integer
        Dim Reg As String
        Dim sTime As String
        Dim FileName As String
        Dim Diskno As String
        Dim SN As String
        Dim bRegistered As Boolean
        Dim MySecond, MyMinute, j, k As Integer
        Dim s As String
        Dim ch As String
        Dim num, i, ch3 As Integer
        Dim buf As String

        'first read current time and delay for this no of seconds
        sTime = Format(Now, "dd-mmm-yyyy")
        s = CurDir()
        FileName = Dir("kpems100.vbc")
        Diskno = "kpems100.vbc"
        bRegistered = False
        SN = ""
        Reg = ""
        If FileName <> "" Then
            'file exists : check for registration
            FileOpen(1, Diskno, OpenMode.Input)
            i = 1
            While (Not EOF(1)) And (i <= 1000)
                buf = LineInput(1)
                num = Len(buf)
                If i = 732 Then
                    FileName = ""
                    For j = 1 To 31 Step 1
                        ch = Mid(buf, j, 1)
                        Reg = GetDriveSerialNumberStr("C:")
                        Reg = Reg & "5F2737AD"
                        ' The suffix fills the result to 8 characters when the drive C serial
                        ' gives fewer hex digits.
                        Reg = Mid(Reg, 1, 8)
                        If (j >= 24) And (j <= 31) Then
                            ch3 = Asc(ch) - j
                            SN = SN & Chr(ch3)
                        End If
                    Next j
                End If
                i = i + 1
            End While
            If (Reg = "") Or (SN = "") Then
                FileClose()
                MessageBox.Show("ERROR: Bad read of registration file kpems100.vbc", "ERROR: Corrupt Registration File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            Else
                bRegistered = CalcReg(Reg, SN)
                FileClose(1)
            End If
        Else
            'write registration file
            FileOpen(1, Diskno, OpenMode.Output)
            ' Rnd is advanced by minute * 60 + second draws, 0 to 3599, so the filler depends on
            ' the time of writing.
            MySecond = Second(Now)
            MyMinute = Minute(Now)
            MyMinute = MyMinute * 60 + MySecond
            'fill registration file up to numbers less that 31
            For i = 1 To MyMinute
                num = Int(100 * Rnd())
            Next i
            For k = 1 To 1010
                j = 1
                buf = ""
                ' Each line gets 79 characters. Int(100 * Rnd()) gives 0 to 99, and values of 31
                ' or less are drawn again, so every character is in the range 32 to 99.
                While j < 80
                    num = Int(100 * Rnd())
                    If (num > 31) Then
                        buf = buf & Chr(num)
                        j = j + 1
                    End If
                End While
                PrintLine(1, buf)
            Next k
            FileClose(1)
        End If
        ChDir(s)
        CheckReg = bRegistered
    End Function
    Public Sub Register(ByVal SN As String, ByVal Reg As String)
        Dim ch As String, Registration As String, j, k As Integer
        Dim s As String
        Dim Diskno As String
        Dim buf As String
        Dim num, i, MySecond, MyMinute As Integer

        s = CurDir()
        Registration = GetRegisterNo(SN)
        ' The file is written only when Reg equals the registration computed from SN. Otherwise
        ' nothing is changed.
        If Registration = Reg Then
            Diskno = "kpems100.vbc"
            FileOpen(1, Diskno, OpenMode.Output)
            MySecond = Second(Now)
            MyMinute = Minute(Now)
            MyMinute = MyMinute * 60 + MySecond
            'fill registration file up to numbers less that 31
            For i = 1 To MyMinute
                num = Int(100 * Rnd())
            Next i
            For k = 1 To 1010
                j = 1
                buf = ""
                While j < 80
                    num = Int(100 * Rnd())
                    If (num > 31) Then
                        If k = 732 Then
                            If (j >= 16) And (j <= 23) Then
                                ch = Mid(SN, j - 15, 1)
                                num = Asc(ch) + j
                            End If
                            If (j >= 24) And (j <= 31) Then
                                ch = Mid(Reg, j - 23, 1)
                                num = Asc(ch) + j
                            End If
                        End If
                        buf = buf & Chr(num)
                        j = j + 1
                    End If
                End While
                PrintLine(1, buf)
            Next k
            ChDir(s)
            FileClose(1)
        End If
    End Sub
    Public Function CalcReg(ByVal SN As String, ByVal RN As String) As Boolean
        Dim Registration As String

        CalcReg = False
        Registration = GetRegisterNo(SN)
        If Registration = RN Then
            CalcReg = True
        End If
    End Function
    ''' <summary>
    ''' Two Reg_CRC16 passes with different first arguments over 8 characters of SN. Each result is
    ''' padded to 4 hex digits, e.g. CRCHi 0 and CRCLo 31 give "001F", so the result has 8
    ''' characters when both CRC values are bytes.
    ''' </summary>
    Public Function GetRegisterNo(ByVal SN As String) As String
        Dim i As Integer
        Dim Registration, RN As String
        Dim CRCLo, CRCHi As Long

        Call Reg_CRC16(43, 162, SN, 8)
        CRCHi = MODBUS.CRCHi
        CRCLo = MODBUS.CRCLo
        RN = Hex(CRCHi * 256 + CRCLo)
        i = Len(RN)
        If i = 1 Then RN = "000" & RN
        If i = 2 Then RN = "00" & RN
        If i = 3 Then RN = "0" & RN
        Call Reg_CRC16(89, 115, SN, 8)
        CRCHi = MODBUS.CRCHi
        CRCLo = MODBUS.CRCLo
        Registration = Hex(CRCHi * 256 + CRCLo)
        i = Len(Registration)
        If i = 1 Then Registration = "000" & Registration
        If i = 2 Then Registration = "00" & Registration
        If i = 3 Then Registration = "0" & Registration
        RN = RN & Registration
        GetRegisterNo = RN
    End Function

    ''' <summary>
    ''' Reads the volume serial through the Scripting.FileSystemObject COM object. A drive that is
    ''' not ready gives a fixed value instead.
    ''' </summary>
    Public Function GetDriveSerialNumberStr(ByVal DriveLetter As String) As String
        Dim SerNo As Long, sTemp As String
        Dim fsoobj As Object, Drive
        Dim n As Integer

        fsoobj = CreateObject("Scripting.FileSystemObject")

        If DriveLetter <> "" Then
            Drive = fsoobj.GetDrive(DriveLetter)
        Else
        End If

        If Drive.IsReady Then SerNo = Drive.SerialNumber Else SerNo = &H13B7D5C

        Drive = Nothing
        fsoobj = Nothing

        sTemp = Hex(SerNo)

        n = Len(sTemp)
        If n > 8 Then sTemp = Mid(sTemp, n - 8, 8)

        GetDriveSerialNumberStr = sTemp

    End Function

    'for demo and modbus drivers - these variables may look unused but
    'is referenced from modbus dll
    Public gTrendNo As Integer
    Public TrendSheetNo As Integer
    ''' <summary>
    ''' VB bounds are inclusive, so this holds 201 x 10001 Singles, about 8 MB.
    ''' </summary>
    Public AIs(NUM_TREND_LINES, NUM_TREND_PTS) As Single
    Public AIsTime(NUM_TREND_PTS) As Date
    Public gTimer As Integer
    Public gOldTime As Object

    'screens
    Public gSourceFile As String 'data file name for conversion

    Public bConsecutive As Boolean
    'screens
    Structure RTU
        Public Address As Short
        Public CommsOK As Short
    End Structure
    Public Const MAX_RTUS As Integer = 243
    Public ModbusRecord(MAX_RTUS) As RTU
    'modbus label index to IOVrecord Arrays
    'eg IODB
    Structure PollType
        Public Address As Short
        Public IOType As Short
        Public Start As UShort
        Public Finish As UShort
        Public Num As Short
        Public Segment As Short
    End Structure
    Structure IOV
        Public label As String
        Public TagName As String
        Public ModbusAddr As Short
        Public IOName As String
        Public AnOrDig As Short
        Public IOType As Short '0-analog RTU register, 1 Logic RTU coil
        'is the signal being used and if so what is the Address
        Public IONo As Integer 'modbus IONo = address+reg offset 30001, 40001 etc
        Public RawValue1 As Long
        Public EngValue1 As Single
        Public RawValue2 As Long
        Public EngValue2 As Single
        Public DigValue1 As String
        Public DigValue2 As String
        Public m, c As Single
        Public Units As String

        Public LOGDATA As Short
        Public Value As Single
        Public MaxValue, MinValue As Single

        Public WriteValue As Boolean
        Public NewValue As Single
        Public Polled As Boolean 'polled flag for  Modbus

    End Structure
    'modbus variables referenced in module 3
    Public gModbusType As Short 'either RTUs or ASCII
    Public gDataBits, gStopBits, gPacketSize, gSizeOfPacket As Short
    Public gLastTagNo As Integer
    'for logging and the PC poll period
    ' (during break in transmission)
    Public APtr As Integer
    ' IO is the IOPeriod measured in Dome Clock Counters units
    Public IOPeriod As Short
    Public gIOPeriodUnit As Short
    Public LogPeriod As Short
    Public gLogPeriodUnit As Short
    Public gIOLogTrend As Short
    'this bit counter records then nextbit to be read from a reg
    'comes on 0 and then 0 shows the next bit to be read, 1 the subsequent etc
    Public StartPos, EndPos As Integer
    'define structure for screen creation
    Public ScreenTitle(NUM_SCREENS) As ScreenDetails
    Public ScreenRecord(NUM_SCREENS, 35) As Screen
    'These store the tag numbers of the trend lines which are drawn in first,
    'they are drawn in.
    Public gTrendTitle(NUM_SCREENS) As String
    Public gTrendInfo(NUM_SCREENS, 4) As Short

    Public gcounter As Short '1 sec counter

    Structure ScreenDetails
        Public Title As String
        Public Jump As Short
    End Structure
    Structure Screen
        Public TagName As String
        Public TagNumber As Short
        Public TxtEdit As Short
        Public ReadWrite As Boolean
    End Structure
    Public IOVRecord(TOT_NUM_IOV) As IOV
    Structure IOVa
        'used to decode bit position, length for analog signals 
        Public ExtractBits As Boolean 'signal on a modbus reg and used to
        'decode the bits.
        Public StartBit As Short 'the bit position of the subfield to be accessed
        'from the modbus source reg
        Public EndBit As Short 'the bit position of the subfield nearest
        'the greatest significant bit from the modbus source reg. This
        'in interpretd as -EndBit if the data field is signed
    End Structure
    Public IOVRecorda(TOT_NUM_IOV) As IOVa
    Structure IOVb
        Public bDummy1 As Boolean
        Public bDummy2 As Boolean
        Public iDummy1 As Short
        Public iDummy2 As Short
        Public RawRegister As Integer
        Public lDummy2 As Integer
        Public fDummy1 As Single
        Public fDummy2 As Single
        Public sDummy1 As String
        Public sDummy2 As String

    End Structure
    Public IOVRecordb(TOT_NUM_IOV) As IOVb
    Public gADCRate, gADCCount As Object
    Public gSpeed As Integer
    Public gbOutput As Boolean, gIndex As Short, gTag As String
    Public Structure IODBEntry
        Public TagName As String
        Public TagNumber As Short
    End Structure
    Public IODb(NUM_IOV) As IODBEntry
    Public ReadRegs(100) As Integer

    ''' <summary>
    ''' Busy-waits for j + 1 loop passes and blocks the calling thread. Wait lengths come from
    ''' FindPCSpeed and gSpeed.
    ''' </summary>
    Public Sub AWait(ByVal j As Long)
        Dim i As Long
        Dim DLY As Integer

        DLY = 1

        For i = 0 To j
            DLY = DLY + 1
        Next i
    End Sub
    'calibrates number of loops/sec so we can wait precisely
    Public Function FindPCSpeed()
        Dim M As Object
        Dim i, j As Long
        Dim s As Stopwatch = New Stopwatch


        j = 1000
        Do
            j = j * 10
            s.Reset()
            s.Start()
            'This loop takes some time
            For i = 1 To j
            Next i
            s.Stop()
            M = s.Elapsed.TotalSeconds
        Loop While M < 0.1
        j = 2 * j / M
        s.Reset()
        s.Start()
        'This loop takes some time
        For i = 1 To j
        Next i
        s.Stop()
        M = s.Elapsed.TotalSeconds
        FindPCSpeed = j / M

        If FindPCSpeed > 500000 Then
            ' e.g. 8,000,000 loops/s gives 2e-6 * 8,000,000 + 1 = 17, tripled to 51. Slower
            ' machines get 3.
            gSpeed = 0.000002 * (FindPCSpeed) + 1
        Else
            gSpeed = 1
        End If
        gSpeed = gSpeed * 3

    End Function
    ''' <summary>
    ''' Only the Modbus driver needs setup; demo mode does nothing.
    ''' </summary>
    Public Sub InitDAQ()
        Select Case DAQTYPE
            Case DAQ_TEST 'Demo DAQ
            Case DAQ_MODBUS 'Modbus DAQ
                InitDaq_Modbus()
        End Select
    End Sub

    Public Sub WriteAOPs(ByVal i As Integer)
        Select Case DAQTYPE
            Case DAQ_TEST 'Demo DAQ
            Case DAQ_MODBUS 'Modbus DAQ
        End Select
    End Sub
    Public Sub WriteDOPs(ByVal iDOP As Integer)
        'writes DOP value to the mux
        'assumes each mux has 16 inputs running consecutively and going to
        'different muxes in order and that the slots are also going in order
        ' first all muxes in slot 2, then go to slot 3
        Select Case DAQTYPE
            Case DAQ_TEST 'Demo DAQ
            Case DAQ_MODBUS 'Modbus DAQ
        End Select
    End Sub

End Module
