' Reads Modbus replies from the serial port one byte at a time across DataReceived events, checks
' each frame's address, function code, length and CRC or LRC, and passes accepted frames to
' StoreReadings_Modbus. It also exports the tag table to CSV and imports it back. ComPort_Modbus
' stage 0 must run before a request: it drains old input, resets the frame pointer and sets mRTU,
' the slave address the receive handler accepts; stage 1 then polls for a timeout. Frame state
' lives outside the handler (mComPtr, mModFunc, nBytes, InBuf, and the static Ready flag in ASCII
' mode), so a frame split over several events carries on where it stopped. Export writes the same
' 16 columns in the order the import parses them, so the two must be changed together.
Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expected length in bytes of the frame being received. It is set when the byte at position 2
    ''' arrives and is kept at class level so later events can detect the last byte.
    ''' </summary>
    Dim nBytes As Integer

    ''' <summary>
    ''' Runs for each DataReceived event and reads every waiting byte. In RTU mode each serial byte
    ''' is one frame byte. In ASCII mode two hex characters after a ":" make one frame byte. Both
    ''' paths fill InBuf at position mComPtr and decide at that position whether to keep the byte,
    ''' reset or finish the frame.
    ''' </summary>
    Private Sub CommPort_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles CommPort.DataReceived

        Dim mSPChar As Byte
        Dim mRXChar As Integer

        ' Result of CalcRxLRC, compared with the last ASCII frame byte.
        Dim lrcok As Integer
        ' Kept between events, so a frame that arrives in several events is read on.
        Static Ready As Boolean

        Dim mModBusComplete As Integer
        Dim mBytes As Integer
        Dim mCommandFlag As Integer

        ' mCommandFlag is -1 while the current byte has been accepted, and then mComPtr advances.
        ' Any rejection or completion sets it to 0 so the pointer stays or restarts at 0.
        ' mModBusComplete becomes 1 when a frame passes its check in this call.
        mCommandFlag = 0
        mModBusComplete = 0

        'test for modbus RTU 
        If gModbusType = RTUs Then

            ' mBytes is taken before the read, so the loop stops after the first pass that finds
            ' nothing waiting.
            Do
                mBytes = 0
                If CommPort.BytesToRead > 0 Then
                    mBytes = CommPort.BytesToRead
                    mSPChar = CommPort.ReadByte
                    mRXChar = CInt(mSPChar)
                    ' Adds each received byte to gsMsg as decimal text; Str puts a leading space
                    ' before non-negative numbers.
                    gsMsg = gsMsg + Str(mRXChar)
                    mCommandFlag = -1

                    ' Position 0 must hold the address set by ComPort_Modbus stage 0. A different
                    ' byte is dropped and the pointer stays at 0, so the next byte is tried as an
                    ' address.
                    If mComPtr = 0 Then
                        mModFunc = 0
                        If mRXChar = mRTU Then
                            InBuf(mComPtr) = mRXChar
                        Else
                            mCommandFlag = 0
                        End If
                    End If

                    If mComPtr = 1 Then
                        ' Only the function codes listed here are accepted. Any other value drops
                        ' the frame, and the rejected byte is not tried again as an address.
                        Select Case mRXChar

                            Case 1, 2, 3, 4, 5, 6, 15, 16
                                InBuf(mComPtr) = mRXChar
                                mModFunc = mRXChar

                            Case Else
                                mComPtr = 0
                                mCommandFlag = 0

                        End Select
                    End If

                    If mComPtr = 2 Then

                        ' Length of the whole frame including the two CRC bytes. Read replies
                        ' carry a byte count, so a function 3 reply with count 4 gives 4 + 5 = 9
                        ' bytes: address, function, count, four data bytes, two CRC. Functions 5,
                        ' 6, 15 and 16 reply with a fixed 8 bytes.
                        Select Case mModFunc
                            Case 1, 2
                                InBuf(mComPtr) = mRXChar
                                nBytes = mRXChar + 5

                            Case 3, 4
                                InBuf(mComPtr) = mRXChar
                                nBytes = mRXChar + 5

                            Case 5, 6, 15, 16
                                InBuf(mComPtr) = mRXChar
                                nBytes = 8

                            Case Else
                                mComPtr = 0
                                mCommandFlag = 0

                        End Select

                        ' Drops the frame when its length would not fit InBuf. For example, a
                        ' count of 255 gives nBytes 260, and it is rejected unless InBuf has at
                        ' least 260 slots.
                        If mCommandFlag = -1 And (nBytes <= mComPtr Or nBytes > UBound(InBuf) + 1) Then
                            mComPtr = 0
                            mCommandFlag = 0
                        End If
                    End If

                    If mComPtr > 2 Then
                        ' Data and CRC bytes after the count are stored at their own position with
                        ' no further checks.
                        InBuf(mComPtr) = mRXChar
                    End If

                    ' With nBytes = 9 the last byte lands at index 8. CRC16 is given nBytes - 2
                    ' (7), the number of bytes before the check. CRCHi must then equal the
                    ' second-last byte and CRCLo the last byte.
                    If mComPtr = nBytes - 1 Then
                        CRC16(nBytes - 2, Inp)
                        If CRCHi = InBuf(mComPtr - 1) And CRCLo = InBuf(mComPtr) Then
                            StoreReadings_Modbus()
                            mModBusComplete = 1
                        End If

                        ' The pointer restarts whether or not the CRC matched, so a frame that
                        ' fails the check is dropped with no report.
                        mComPtr = 0
                        mCommandFlag = 0
                    End If

                    If mCommandFlag = -1 Then
                        mComPtr += 1
                    End If
                End If

            Loop Until mBytes <= 0

            ' Overwritten on every event. It holds 1 only if a frame was completed and stored
            ' during this call.
            ReadComPort_Modbus = mModBusComplete

        End If

        ' Any mode other than RTU is handled as Modbus ASCII.
        If Not (gModbusType = RTUs) Then
            'ModBus ASCII

            Do
                ' Bytes are discarded until the ":" start marker.
                If (CommPort.BytesToRead > 0) And (Ready = False) Then
                    mSPChar = CommPort.ReadByte
                    If mSPChar = Asc(":") Then
                        Ready = True
                        mComPtr = 0
                    End If
                End If


                ' A frame byte needs two characters, so a single waiting character is left for the
                ' next event. Any CR/LF after a finished frame is discarded by the step above,
                ' because Ready is False by then.
                If (CommPort.BytesToRead > 1) And (Ready = True) Then
                    mSPChar = CommPort.ReadByte

                    ' '0'-'9' give 0-9 and 'A'-'F' give 10-15.
                    If mSPChar <= Asc("9") Then
                        iCh(0) = mSPChar - Asc("0") 'converts to local
                    Else
                        iCh(0) = mSPChar - Asc("7")
                    End If

                    mSPChar = CommPort.ReadByte

                    If mSPChar <= Asc("9") Then
                        iCh(1) = mSPChar - Asc("0")
                    Else
                        iCh(1) = mSPChar - Asc("7")
                    End If


                    ' Joins the high and low digits. For example, "1" and "A" give 1 and 10, and
                    ' 16 * 1 + 10 = 26.
                    mRXChar = 16 * iCh(0) + iCh(1)

                    mCommandFlag = -1

                    If mComPtr = 0 Then
                        mModFunc = 0
                        ' A wrong address shows a message and clears Ready, so the rest of that
                        ' frame is skipped until the next ":".
                        If mRXChar = mRTU Then
                            InBuf(mComPtr) = CInt(mRXChar)
                        Else
                            MessageBox.Show("Invalid RTU Address Received", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            mCommandFlag = 0
                            Ready = False
                        End If

                    End If

                    If mComPtr = 1 Then
                        ' This accepts any code from 1 to 31, but the length step below knows only
                        ' 1-6, 15 and 16. Other codes in this range reach its Case Else and show
                        ' the ERROR2 message.
                        If mRXChar >= 1 And mRXChar <= 31 Then
                            InBuf(mComPtr) = mRXChar
                            mModFunc = mRXChar
                        Else
                            MessageBox.Show("Invalid Function Code Received", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            mComPtr = 0
                            Ready = False
                            mCommandFlag = 0
                        End If
                    End If

                    If mComPtr = 2 Then
                        ' ASCII frames end in one LRC byte instead of two CRC bytes, so each
                        ' length is one less than in RTU. A function 3 reply with count 4 is 4 + 4
                        ' = 8 bytes, and functions 5, 6, 15 and 16 are 7 bytes.
                        Select Case mModFunc
                            Case 1, 2
                                InBuf(mComPtr) = mRXChar
                                nBytes = mRXChar + 4

                            Case 3, 4
                                InBuf(mComPtr) = mRXChar
                                nBytes = mRXChar + 4

                            Case 5, 6, 15, 16
                                InBuf(mComPtr) = mRXChar
                                nBytes = 7

                            Case Else
                                MessageBox.Show("Invalid RTU Address Received", "ERROR2", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                mComPtr = 0
                                mCommandFlag = 0
                                Ready = False


                        End Select

                        If mCommandFlag = -1 And (nBytes <= mComPtr Or nBytes > UBound(InBuf) + 1) Then
                            mComPtr = 0
                            mCommandFlag = 0
                            Ready = False
                        End If
                    End If

                    If mComPtr > 2 Then
                        InBuf(mComPtr) = mRXChar
                    End If

                    ' CalcRxLRC is called with nBytes - 1, the number of bytes before the LRC. Its
                    ' result must equal the last byte. Either way the frame ends and Ready is
                    ' cleared to wait for a new ":".
                    If mComPtr = nBytes - 1 Then
                        lrcok = CalcRxLRC(nBytes - 1)

                        If lrcok = InBuf(mComPtr) Then
                            StoreReadings_Modbus()
                            mModBusComplete = 1
                        End If

                        mComPtr = 0
                        mCommandFlag = 0
                        Ready = False

                    End If

                    If mCommandFlag = -1 Then
                        mComPtr += 1
                    End If

                End If

            Loop Until CommPort.BytesToRead <= 0

            ReadComPort_Modbus = mModBusComplete
        End If

    End Sub

    ''' <summary>
    ''' Controls a request in stages. Stage 0 prepares for a reply from slave iRTU and returns 0.
    ''' Stage 1 returns -1 once more than gTimeOut seconds have passed since stage 0, and 0 before
    ''' that. Any other stage returns 0.
    ''' </summary>
    Public Function ComPort_Modbus(ByVal iRTU As Integer, ByVal mStage As Integer) As Integer
        Dim TempPRecv As String
        Dim PRecvLen As Integer
        ComPort_Modbus = 0

        If mStage = 0 Then
            ' Seconds since midnight, used as the start time for the stage 1 timeout check.
            mOldTime = Date.Now.TimeOfDay.TotalSeconds
            ' Resetting the pointer drops any partly received frame, so the next reply is parsed
            ' from its first byte.
            mComPtr = 0
            mModFunc = 0

            ' Reads and discards everything already buffered until a read returns nothing. If the
            ' port is closed, the loop ends at once.
            Do
                If CommPort.IsOpen Then
                    TempPRecv = CommPort.ReadExisting
                    PRecvLen = Len(TempPRecv)
                Else
                    PRecvLen = 0
                End If

            Loop Until PRecvLen <= 0
            ' The receive handler compares the first byte of each frame with mRTU, so this sets
            ' which slave's reply is accepted.
            mRTU = iRTU
            ComPort_Modbus = 0
        ElseIf mStage = 1 Then
            Dim t2 As Object
            t2 = Date.Now.TimeOfDay.TotalSeconds
            ' TimeOfDay restarts at midnight. A start of 86399.5 followed by a reading of 0.3
            ' would give a negative difference, so the start is moved to 0.3 and timing begins
            ' again from zero.
            If t2 < mOldTime Then mOldTime = t2
            Dim gDiff As Object
            gDiff = t2 - mOldTime
            ' gTimeOut is compared with a difference in seconds.
            If gDiff > gTimeOut Then
                ComPort_Modbus = -1
            End If
        End If


    End Function
    ''' <summary>
    ''' Writes a header row and then one row for every slot from 1 to NUM_IOV, including unused
    ''' slots. Values go out unquoted and comma-separated in the column order the import reads.
    ''' </summary>
    Private Sub mnuExportTags_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExportTags.Click
        Dim i As Integer
        Dim mFileDlgRes As Integer
        Dim mFile As String
        Dim mFileNo As Integer
        Dim mLine As String
        Dim mTypePos As Integer

        SaveFD.Title = "Export Tag CSV File"
        SaveFD.Filter = "All Files (*.CSV)| *.CSV"
        SaveFD.FileName = ""
        SaveFD.OverwritePrompt = True


        mFileDlgRes = SaveFD.ShowDialog
        If mFileDlgRes = DialogResult.Cancel Then
            Exit Sub
        End If

        mFile = SaveFD.FileName

        ' FreeFile gives an unused file number. OpenMode.Output creates the file or empties an
        ' existing one.
        mFileNo = FreeFile()
        FileOpen(mFileNo, mFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)


        ' Sixteen columns. The import skips this first line and reads the fields by position, not
        ' by these names.
        mLine = "TAG,DESCRIPTION,MODBUS ADDRESS,IO TYPE,IO ADDRESS,LOG TO DISK,RAW VAL1,RAW VAL2,ENG VAL1,ENG VAL2,DIG VAL1,DIG VAL2,UNITS,EXTRACT,START BIT,END BIT"
        PrintLine(mFileNo, mLine)

        ' modbus tcp 
        For i = 1 To NUM_IOV

            mLine = IOVRecord(i).TagName

            mLine = mLine + "," + IOVRecord(i).label


            ' Values come from IOVRecord, except the last three columns, which come from
            ' IOVRecorda at the same index.
            mLine = mLine + "," + CStr(IOVRecord(i).ModbusAddr)

            ' A pair of AnOrDig and IOType not listed here writes an empty IO TYPE field, so the
            ' later columns stay in place.
            mTypePos = Len(mLine)
            ' Turns the pair of AnOrDig and IOType back into the same keywords the import
            ' recognises.
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = DAQVARIABLE Then
                mLine = mLine + ",ANVAR"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG Then
                mLine = mLine + ",HOLDREG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG_SIGN Then
                mLine = mLine + ",HOLDREG_SIGN"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG_LONG Then
                mLine = mLine + ",HOLDREG_LONG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG_REV_LONG Then
                mLine = mLine + ",HOLDREG_REV_LONG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG_FP Then
                mLine = mLine + ",HOLDREG_FP"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = HOLDREG_REV_FP Then
                mLine = mLine + ",HOLDREG_REV_FP"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG Then
                mLine = mLine + ",INPUTREG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG_SIGN Then
                mLine = mLine + ",INPUTREG_SIGN"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG_LONG Then
                mLine = mLine + ",INPUTREG_LONG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG_REV_LONG Then
                mLine = mLine + ",INPUTREG_REV_LONG"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG_FP Then
                mLine = mLine + ",INPUTREG_FP"
            End If
            If IOVRecord(i).AnOrDig = ANALOG And IOVRecord(i).IOType = INPUTREG_REV_FP Then
                mLine = mLine + ",INPUTREG_REV_FP"
            End If

            If IOVRecord(i).AnOrDig = DIGITAL And IOVRecord(i).IOType = DAQVARIABLE Then
                mLine = mLine + ",DIGVAR"
            End If

            If IOVRecord(i).AnOrDig = DIGITAL And IOVRecord(i).IOType = COIL Then
                mLine = mLine + ",COIL"
            End If
            If IOVRecord(i).AnOrDig = DIGITAL And IOVRecord(i).IOType = INPSTATUS Then
                mLine = mLine + ",INPSTATUS"
            End If
            If IOVRecord(i).AnOrDig = DIGITAL And IOVRecord(i).IOType = HOLDREG_BIT Then
                mLine = mLine + ",HOLDREG_BIT"
            End If
            If IOVRecord(i).AnOrDig = DIGITAL And IOVRecord(i).IOType = INPUTREG_BIT Then
                mLine = mLine + ",INPUTREG_BIT"
            End If
            ' If the line length still equals the length saved before the type checks, no keyword
            ' was added and only the comma is written.
            If Len(mLine) = mTypePos Then mLine = mLine + ","

            mLine = mLine + "," + CStr(IOVRecord(i).IONo)

            ' Any non-zero LOGDATA is written as Y.
            If IOVRecord(i).LOGDATA <> 0 Then
                mLine = mLine + ",Y"
            Else
                mLine = mLine + ",N"
            End If

            ' Str adds a leading space before non-negative numbers, so 100 is written as " 100".
            ' The import's Val skips that space.
            mLine = mLine + "," + Str(IOVRecord(i).RawValue1)
            mLine = mLine + "," + Str(IOVRecord(i).RawValue2)
            mLine = mLine + "," + Str(IOVRecord(i).EngValue1)
            mLine = mLine + "," + Str(IOVRecord(i).EngValue2)
            mLine = mLine + "," + IOVRecord(i).DigValue1
            mLine = mLine + "," + IOVRecord(i).DigValue2
            mLine = mLine + "," + IOVRecord(i).Units
            If IOVRecorda(i).ExtractBits = True Then
                mLine = mLine + ",Y"
            Else
                mLine = mLine + ",N"
            End If
            mLine = mLine + "," + CStr(IOVRecorda(i).StartBit)
            mLine = mLine + "," + CStr(IOVRecorda(i).EndBit)


            PrintLine(mFileNo, mLine)

        Next


        ' Closing the file flushes the last PrintLine output.
        FileClose(mFileNo)

    End Sub

    ''' <summary>
    ''' Reads a CSV in the export's column order into IOVRecord and IOVRecorda from slot 1 onward.
    ''' Each field is found by the next comma after mFirstChar. Numeric text goes through Val, while
    ''' the bit columns use CInt, which raises an error on empty or non-numeric text.
    ''' </summary>
    Private Sub mnuImportTags_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportTags.Click


        Dim mLine As String
        Dim mdbindex As Integer
        Dim mFileDlgRes As Integer
        Dim mFile As String
        Dim mFileNo As Integer
        Dim mFirstChar As Integer
        Dim mIOsubtype As Integer
        Dim mIOno_L As Long
        Dim mIOtypeStr As String
        Dim mLogFlag As Boolean
        Dim mIOVal As Single
        Dim mRawval As Single
        Dim mEngValLo As Single
        Dim mEngValHi As Single
        Dim mIOVType As Integer
        Dim mStr As String
        Dim mTagName As String = ""
        Dim mTagDescr As String
        Dim mUnitsStr As String
        Dim mExtractBis As Boolean
        Dim mLoBit As Integer
        Dim mHiBit As Integer
        Dim mModadd As Integer

        Dim i As Integer
        Dim DigValLo As String
        Dim DigValHi As String

        mTagDescr = ""
        mIOtypeStr = ""
        DigValLo = ""
        DigValHi = ""
        mUnitsStr = ""


        ' The dialog starts in the current working directory.
        OpenFD.InitialDirectory = CurDir()
        OpenFD.Title = "Import Tag CSV File"
        OpenFD.Filter = "All Files (*.CSV)|*.CSV"
        OpenFD.FileName = ""

        mFileDlgRes = OpenFD.ShowDialog
        If mFileDlgRes = DialogResult.Cancel Then
            Exit Sub
        End If

        mFile = OpenFD.FileName

        ' read file and display  
        mFileNo = FreeFile()
        FileOpen(mFileNo, mFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        ' The handler is set after FileOpen, so a failure to open the file is not caught by it.
        On Error GoTo ImportError


        ' input title line 
        mLine = LineInput(mFileNo)

        'input all channel lines up to max chan or EOF

        i = 1
        ' Lines after the 1024th are not read; slots after the last line read keep their old
        ' contents.
        Do While Not EOF(mFileNo) And i <= NUM_IOV
            ' mFirstChar marks where the next field starts. Each step takes the text up to the
            ' next comma and moves past it.
            mFirstChar = 1
            mLine = LineInput(mFileNo)
            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            ' InStr returns 0 when no comma is left; the field is then skipped and the variable
            ' keeps the value from the previous line. An empty name (a comma first) is a field.
            If mdbindex > 0 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mTagName = mStr      'tag name
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mTagDescr = mStr      'tag descr
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                ' Val reads the leading number and gives 0 for empty or non-numeric text, so
                ' "12abc" becomes 12.
                mModadd = CInt(Val(mStr))        ' modbus tcp address 
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)

            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)   ' io type

                ' Matches are exact and case-sensitive. An empty or unknown keyword leaves the
                ' subtype, type and display name as set by the previous line (0 and empty on the
                ' first line).
                If mStr = "DIGVAR" Then
                    mIOsubtype = DIGITAL
                    mIOVType = DAQVARIABLE
                    mIOtypeStr = "Digital Variable"
                End If
                If mStr = "COIL" Then
                    mIOsubtype = DIGITAL
                    mIOVType = COIL
                    mIOtypeStr = "Coil"
                End If
                If mStr = "INPSTATUS" Then
                    mIOsubtype = DIGITAL
                    mIOVType = INPSTATUS
                    mIOtypeStr = "Status"
                End If
                If mStr = "ANVAR" Then
                    mIOsubtype = ANALOG
                    mIOVType = DAQVARIABLE
                    mIOtypeStr = "Analog Variable"
                End If
                If mStr = "HOLDREG" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG
                    mIOtypeStr = "Holding Register(Integer)"
                End If
                If mStr = "HOLDREG_SIGN" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG_SIGN
                    mIOtypeStr = "Holding Register(Sign Integer)"
                End If
                If mStr = "HOLDREG_LONG" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG_LONG
                    mIOtypeStr = "Holding Register(Long)"
                End If
                If mStr = "HOLDREG_REV_LONG" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG_REV_LONG
                    mIOtypeStr = "Holding Register(Reverse Long)"
                End If
                If mStr = "HOLDREG_FP" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG_FP
                    mIOtypeStr = "Holding Register(Float Pt)"
                End If
                If mStr = "HOLDREG_REV_FP" Then
                    mIOsubtype = ANALOG
                    mIOVType = HOLDREG_REV_FP
                    mIOtypeStr = "Holding Register(Reverse Float Pt)"
                End If
                If mStr = "INPUTREG" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG
                    mIOtypeStr = "Input Register(Integer)"
                End If
                If mStr = "INPUTREG_SIGN" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG_SIGN
                    mIOtypeStr = "Input Register(Sign Integer)"
                End If
                If mStr = "INPUTREG_LONG" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG_LONG
                    mIOtypeStr = "Input Register(Long)"
                End If
                If mStr = "INPUTREG_REV_LONG" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG_REV_LONG
                    mIOtypeStr = "Input Register(Reverse Long)"
                End If
                If mStr = "INPUTREG_FP" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG_FP
                    mIOtypeStr = "Input Register(Float Pt)"
                End If
                If mStr = "INPUTREG_REV_FP" Then
                    mIOsubtype = ANALOG
                    mIOVType = INPUTREG_REV_FP
                    mIOtypeStr = "Input Register(Reverse Float Pt)"
                End If
                If mStr = "HOLDREG_BIT" Then
                    mIOsubtype = DIGITAL
                    mIOVType = HOLDREG_BIT
                    mIOtypeStr = "Holding Register(Bit)"
                End If
                If mStr = "INPUTREG_BIT" Then
                    mIOsubtype = DIGITAL
                    mIOVType = INPUTREG_BIT
                    mIOtypeStr = "Input Register(Bit)"
                End If
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mIOno_L = CLng(Val(mStr))    'io address
                mFirstChar = mdbindex + 1
            End If


            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                ' Upper-casing here means both "y" and "Y" enable logging.
                mStr = UCase(Mid(mLine, mFirstChar, mdbindex - mFirstChar))
                If mStr = "Y" Then
                    mLogFlag = True
                Else
                    mLogFlag = False
                End If
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                ' The first raw value, RAW VAL1, goes to mRawval. The second, RAW VAL2, goes to
                ' mIOVal below.
                mRawval = Val(mStr)
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mIOVal = Val(mStr)
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mEngValLo = Val(mStr)        'range low
                mFirstChar = mdbindex + 1
            End If


            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                mEngValHi = Val(mStr)    'range hi
                mFirstChar = mdbindex + 1
            End If


            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)   ' digital state low
                DigValLo = mStr
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)   ' digital state hi
                DigValHi = mStr
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)   ' units
                mUnitsStr = mStr
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                ' Unlike the log flag, this test is case-sensitive, so only "Y" enables
                ' extraction.
                If mStr = "Y" Then
                    mExtractBis = True
                Else
                    mExtractBis = False
                End If
                mFirstChar = mdbindex + 1
            End If

            mdbindex = InStr(mFirstChar, mLine, ",", CompareMethod.Text)
            If mdbindex > 1 Then
                mStr = Mid(mLine, mFirstChar, mdbindex - mFirstChar)
                ' CInt raises an error on an empty or non-numeric field, which jumps to
                ' ImportError and ends the import.
                mLoBit = CInt(mStr)      ' lo bit
                mFirstChar = mdbindex + 1
            End If
            ' The end bit is everything after the last comma consumed. A line with fewer fields
            ' leaves whatever text remains there, and CInt of that text can fail.
            mStr = Mid(mLine, mFirstChar)

            mHiBit = CInt(mStr)  ' hi bit

            'not idle just write to iovrecord for i/o bd

            IOVRecord(i).label = mTagDescr
            ' Tag names are stored upper-cased whatever their case in the file.
            IOVRecord(i).TagName = UCase(mTagName)

            IOVRecord(i).IOName = mIOtypeStr
            IOVRecord(i).AnOrDig = CShort(mIOsubtype)
            IOVRecord(i).IOType = CShort(mIOVType)
            IOVRecord(i).ModbusAddr = CShort(mModadd)
            IOVRecord(i).IONo = CInt(mIOno_L)

            ' Analog tags keep their two raw/engineering pairs. CLng rounds fractional raw values
            ' to whole numbers. Digital tags get the fixed pairs 0→0 and 1→1, so the scaling below
            ' gives m = 1 and c = 0.
            If mIOsubtype = ANALOG Then
                IOVRecord(i).RawValue1 = CLng(mRawval)
                IOVRecord(i).EngValue1 = mEngValLo
                IOVRecord(i).RawValue2 = CLng(mIOVal)
                IOVRecord(i).EngValue2 = mEngValHi
                IOVRecord(i).DigValue1 = ""
                IOVRecord(i).DigValue2 = ""
            Else
                IOVRecord(i).RawValue1 = 0
                IOVRecord(i).EngValue1 = 0.0
                IOVRecord(i).DigValue1 = DigValLo
                IOVRecord(i).RawValue2 = 1
                IOVRecord(i).EngValue2 = 1.0
                IOVRecord(i).DigValue2 = DigValHi
            End If

            ' Builds the line engineering = m * raw + c through the two points. For example, raw
            ' 800..4000 and eng 0..100 give m = 100 / 3200 = 0.03125 and c = 0 - 0.03125 * 800 =
            ' -25, so raw 4000 maps to 100.
            IOVRecord(i).m = IOVRecord(i).EngValue2 - IOVRecord(i).EngValue1
            Dim t2 As Object
            t2 = IOVRecord(i).RawValue2 - IOVRecord(i).RawValue1
            IOVRecord(i).m = IOVRecord(i).m / t2
            IOVRecord(i).c = IOVRecord(i).EngValue1 - IOVRecord(i).m * IOVRecord(i).RawValue1

            IOVRecord(i).Units = mUnitsStr

            IOVRecord(i).LOGDATA = mLogFlag

            ' Bit-extraction settings are kept in the parallel IOVRecorda array at the same index.
            IOVRecorda(i).ExtractBits = mExtractBis
            IOVRecorda(i).StartBit = mLoBit
            IOVRecorda(i).EndBit = mHiBit

            ' The slot advances only after a whole line has been stored. A failed line leaves its
            ' slot as it was, apart from any fields already written before the error.
            i = i + 1

        Loop

' Reached both by falling out of the loop, when Err.Number is 0 and no message appears, and by an
' error jump. Either way the file is closed and LoadAndSortDbIndex runs on the records as they now
' stand.
ImportError:
        ' A field that does not convert ends the import here, keeping the lines read before it.
        If Err.Number <> 0 Then MsgBox("Error Importing File - " & Err.Description)
        FileClose(mFileNo)

        LoadAndSortDbIndex()

    End Sub


    Private Sub mnuViewTrends_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewTrends.Click
        ' Show opens the form without blocking the main form.
        ViewTrendsFrm.Show()
    End Sub

    Private Sub mnuLogStartCond_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLogStartCond.Click
        ' Opened the same way as the trends form, without blocking this one.
        LogConditionsFrm.Show()
    End Sub

End Class
