Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

    Private Sub PollTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PollTimer.Tick
        ' Static locals keep their values between ticks.
        Static PollingEnabled, OutputsEnabled As Boolean
        Static dSeconds As Long
        Static IOVNo As Integer
        Static nCommsOK As Integer
        Dim CurrentRegOffset As Integer
        Dim bFound As Boolean
        Dim i, j As Integer
        Dim m As Long
        Dim AddressIncrement As Integer
        Dim bitval, mask, convval As Long
        Dim CommResult, IOPoint, RegOffset, order2, bitmask As Integer
        Dim RegValue, RegNo As Long
        Dim idx As Integer
        Dim value As Single
        Dim IOVIdx, IOVIdx2, SegNo, k As Integer

        TxtRx.Text = gsMsg

        If Not bRegistered Then
            dSeconds += 1
            ' Counts ticks, not seconds. The message shown at tick 72000 calls this half an hour.
            If dSeconds = 72000 Then
                MsgBox("Demo Mode - Stopping Polling as half hour of operation has expired. Restart Program to continue polling")
            End If
            If dSeconds >= 72000 Then
                gbPolling = False
                ' Holding the count past 72000 shows the message only once.
                dSeconds = 72001
            End If
        End If

        If TCP_On = 0 Then
            ' Only one open is attempted. nCommsOK is reset only when the port is seen open.
            If Not CommPort.IsOpen And gbPolling And nCommsOK = 0 Then
                Call OpenComPort(gSerialPortNo, lngBaudRate, gDataBits, sParity, gStopBits)
                nCommsOK += 1
            ElseIf CommPort.IsOpen Then
                nCommsOK = 0
            End If
        End If

        If gbPolling Then
            cmdPoll.Text = "Disable Polling"
            LblPoll.Text = "Running"
            LblPoll.BackColor = Color.Green
        End If
        If Not gbPolling Then
            cmdPoll.Text = "Enable Polling"
            LblPoll.Text = "Stopped"
            LblPoll.BackColor = Color.Red
        End If

        ' Writes start only between read exchanges (ComStage 0), so a request in flight is not
        ' interrupted.
        If gbOutput And ComStage = 0 And Not PollingEnabled Then
            OutputsEnabled = True
            PollingEnabled = True
            IOVNo = 1
        End If

        If gbPolling And OutputsEnabled Then
            Do While PollingEnabled
                If ComStage = 0 Then
                    bFound = False
                    ' Records run from 1 to 1024. A sent record has WriteValue cleared, so the
                    ' next scan moves past it.
                    Do While IOVNo <= NUM_IOV And Not bFound
                        If IOVRecord(IOVNo).WriteValue And IOVRecord(IOVNo).ModbusAddr > 0 Then
                            bFound = True
                        Else
                            IOVNo += 1
                        End If
                    Loop
                    If bFound Then
                        Poll.Address = IOVRecord(IOVNo).ModbusAddr
                        Poll.IOType = IOVRecord(IOVNo).IOType

                        ' Types 16 and 17 pack register and bit into IONo: IONo 4007 means
                        ' register 40, bit 7.
                        If Poll.IOType <> INPUTREG_BIT And Poll.IOType <> HOLDREG_BIT Then
                            RegNo = IOVRecord(IOVNo).IONo
                        Else
                            RegNo = IOVRecord(IOVNo).IONo \ 100
                        End If
                        Poll.Start = RegNo
                        Poll.Finish = Poll.Start
                        Poll.Num = 1
                        IOVRecord(IOVNo).WriteValue = False
                        ComStage = 1
                    Else
                        ' No writes remain, so the output pass ends. The read loop below then runs
                        ' in this same tick because OutputsEnabled is now False.
                        OutputsEnabled = False
                        gbOutput = False
                        ComStage = 0
                        PollingEnabled = False
                    End If
                    If ComStage = 1 Then
                        ' Shifts the new value into bits StartBit..EndBit and keeps the other bits
                        ' of the current Value. For example, StartBit 4 and EndBit 7 give m 16 and
                        ' mask &HF0, and NewValue 3 becomes 48 ORed into (Value And &HFF0F).
                        If IOVRecorda(IOVNo).ExtractBits Then
                            bitval = 1
                            mask = 0
                            For k = 1 To IOVRecorda(IOVNo).StartBit
                                bitval *= 2
                            Next
                            m = bitval
                            For k = IOVRecorda(IOVNo).StartBit To IOVRecorda(IOVNo).EndBit
                                mask = mask Or bitval
                                bitval *= 2
                            Next
                            convval = IOVRecord(IOVNo).NewValue
                            convval = convval * m
                            bitval = 65535 Xor mask
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value And bitval
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).NewValue Or convval
                        End If
                        ' Single-bit write: the other bits come from RawRegister of the last read.
                        ' For example, IONo 4003 with NewValue 1 clears bit 3 and ORs in 8.
                        If Poll.IOType = HOLDREG_BIT Then
                            bitval = 1
                            m = IOVRecord(IOVNo).IONo Mod 100
                            convval = IOVRecord(IOVNo).NewValue
                            mask = 0
                            For k = 1 To m
                                bitval *= 2
                                convval *= 2
                            Next
                            bitval = 65535 Xor bitval
                            IOVRecord(IOVNo).NewValue = (IOVRecordb(IOVNo).RawRegister And bitval)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).NewValue Or convval
                        End If
                        If Poll.IOType = HOLDREG Or Poll.IOType = HOLDREG_BIT Then
                            Call WriteAOP_Modbus(Poll.Address, Poll.Start, IOVRecord(IOVNo).NewValue)
                            ' NewValue was overwritten with the packed register, so it is set back
                            ' to the point's value.
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = HOLDREG_SIGN Then
                            lwd10 = IOVRecord(IOVNo).NewValue
                            Call WriteAOP_Modbus(Poll.Address, Poll.Start, lwd10)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = HOLDREG_LONG Then
                            ' Type 2 sends lwd32 (the high word, NewValue \ &H10000) first and the
                            ' low 16 bits second. Type 3 sends them in the reverse order.
                            lwd32 = IOVRecord(IOVNo).NewValue \ &H10000
                            lwd10 = IOVRecord(IOVNo).NewValue And &HFFFF&
                            Call Write2AOPs_Modbus(Poll.Address, Poll.Start, lwd32, lwd10)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = HOLDREG_REV_LONG Then
                            lwd32 = IOVRecord(IOVNo).NewValue \ &H10000
                            lwd10 = IOVRecord(IOVNo).NewValue And &HFFFF&
                            Call Write2AOPs_Modbus(Poll.Address, Poll.Start, lwd10, lwd32)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = HOLDREG_FP Then
                            ' The words sent are lwd32 and lwd10 as left by ConvertToIEEE754. Type
                            ' 5 swaps their order.
                            Call ConvertToIEEE754(IOVRecord(IOVNo).NewValue)
                            Call Write2AOPs_Modbus(Poll.Address, Poll.Start, lwd32, lwd10)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = HOLDREG_REV_FP Then
                            Call ConvertToIEEE754(IOVRecord(IOVNo).NewValue)
                            Call Write2AOPs_Modbus(Poll.Address, Poll.Start, lwd10, lwd32)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        If Poll.IOType = COIL Then
                            Call WriteDOP_Modbus(Poll.Address, Poll.Start, IOVRecord(IOVNo).NewValue)
                            IOVRecord(IOVNo).NewValue = IOVRecord(IOVNo).Value
                        End If
                        ' Mode 0 sends the request and mode 1 checks for the reply. A result of -1
                        ' counts as a failed exchange. The flag is cleared first, as for reads, so
                        ' a reply left from the last exchange is not taken as this one's.
                        ReadComPort_Modbus = 0
                        CommResult = ComPort_Modbus(Poll.Address, 0)
                        ' Ends this tick's loop after a send. On later ticks the loop keeps
                        ' checking for the reply within the tick until it arrives or fails.
                        PollingEnabled = False
                    End If
                End If
                If ComStage = 1 Then
                    If ReadComPort_Modbus = 1 Then
                        ' CommsOK is a per-address health count kept between 0 and 5: plus one per
                        ' reply, minus one per failure.
                        ModbusRecord(Poll.Address).CommsOK += 1
                        If ModbusRecord(Poll.Address).CommsOK > 5 Then
                            ModbusRecord(Poll.Address).CommsOK = 5
                        End If
                        ComStage = 0
                    End If
                    If ComStage = 1 Then
                        CommResult = ComPort_Modbus(Poll.Address, 1)
                        If CommResult = -1 Then
                            ModbusRecord(Poll.Address).CommsOK -= 1
                            If ModbusRecord(Poll.Address).CommsOK < 0 Then
                                ModbusRecord(Poll.Address).CommsOK = 0
                            End If
                            ComStage = 0
                        End If
                    End If
                End If
            Loop
        End If

        ' Lets the read loop run. That loop clears the flag after each send or when the pass ends.
        PollingEnabled = True

        If gbPolling And Not OutputsEnabled Then

            Do While PollingEnabled
                If ComStage = 0 Then
                    ' Each pass starts with every point unmarked, so each point is read once per
                    ' pass.
                    For IOVIdx = 1 To NUM_IOV
                        IOVRecord(IOVIdx).Polled = False
                    Next
                    ComStage = 1
                End If
                If ComStage = 1 Then
                    'find address
                    For IOVIdx = 1 To NUM_IOV
                        ' IOVs lists the records in the current request and ends at the first 0.
                        ' Stage 3 relies on that terminator.
                        IOVs(IOVIdx) = 0
                    Next IOVIdx
                    SegNo = 1
                    IOVIdx = 1
                    bFound = False
                    Do While IOVIdx <= NUM_IOV And Not bFound
                        If Not IOVRecord(IOVIdx).Polled And IOVRecord(IOVIdx).ModbusAddr > 0 Then
                            bFound = True
                        Else
                            IOVIdx += 1
                        End If
                    Loop
                    If bFound Then
                        Poll.Address = IOVRecord(IOVIdx).ModbusAddr
                        Poll.IOType = IOVRecord(IOVIdx).IOType
                        If Poll.IOType <> INPUTREG_BIT And Poll.IOType <> HOLDREG_BIT Then
                            RegNo = IOVRecord(IOVIdx).IONo
                        Else
                            RegNo = IOVRecord(IOVIdx).IONo \ 100
                        End If
                        Poll.Start = RegNo
                        Poll.Finish = Poll.Start
                        Poll.Num = 2
                        AddressIncrement = 1
                        ' Types 2 to 5 and 7 to 10 span two registers.
                        If Poll.IOType > HOLDREG And Poll.IOType <= HOLDREG_REV_FP Then AddressIncrement = 2
                        If Poll.IOType > INPUTREG And Poll.IOType <= INPUTREG_REV_FP Then AddressIncrement = 2
                        gPacketSize = gSizeOfPacket * 2
                        If gModbusType <> RTUs Then
                            gPacketSize = gSizeOfPacket
                        End If
                        ' Only points in the same segment as the first one are grouped, so a
                        ' request never crosses a segment boundary. With gPacketSize 64, registers
                        ' 0 to 63 form segment 0 and 64 to 127 form segment 1.
                        Poll.Segment = RegNo \ gPacketSize
                        ' With bConsecutive, points are marked polled only by the contiguity walk
                        ' below, so points cut off by a gap are picked up by a later request.
                        If Not bConsecutive Then
                            IOVRecord(IOVIdx).Polled = True
                        End If
                        IOVs(SegNo) = IOVIdx
                        SegNo += 1
                        For IOVIdx2 = IOVIdx + 1 To NUM_IOV
                            If Poll.IOType <> INPUTREG_BIT And Poll.IOType <> HOLDREG_BIT Then
                                RegNo = IOVRecord(IOVIdx2).IONo
                            Else
                                RegNo = IOVRecord(IOVIdx2).IONo \ 100
                            End If
                            If Poll.Address = IOVRecord(IOVIdx2).ModbusAddr And Poll.IOType = IOVRecord(IOVIdx2).IOType And Not IOVRecord(IOVIdx2).Polled Then
                                If Poll.Segment = RegNo \ gPacketSize Then

                                    If RegNo < Poll.Start Then
                                        Poll.Start = RegNo
                                    Else
                                        If RegNo > Poll.Finish Then
                                            Poll.Finish = RegNo
                                        End If
                                    End If

                                    If Not bConsecutive Then
                                        IOVRecord(IOVIdx2).Polled = True
                                    End If
                                    IOVs(SegNo) = IOVIdx2
                                    SegNo += 1
                                End If
                            End If
                        Next IOVIdx2

                        ' Walks up from Start in AddressIncrement steps while every register has a
                        ' grouped point, then cuts Finish at the last one found. For example,
                        ' points at 10, 11 and 13 with step 1 give Finish 11, and 13 stays
                        ' unpolled for a later request.
                        If bConsecutive Then
                            IOVIdx2 = Poll.Start
                            bFound = True
                            Do While IOVIdx2 <= Poll.Finish And bFound
                                i = 0
                                bFound = False
                                idx = 1
                                Do While idx < SegNo And Not bFound
                                    j = IOVRecord(IOVs(idx)).IONo
                                    ' Bit types hold register * 100 + bit; the walk is by register.
                                    If Poll.IOType = HOLDREG_BIT Or Poll.IOType = INPUTREG_BIT Then j = j \ 100
                                    If j = IOVIdx2 Then
                                        bFound = True
                                        CurrentRegOffset = IOVIdx2
                                        IOVRecord(IOVs(idx)).Polled = True
                                    End If
                                    idx += 1
                                Loop
                                IOVIdx2 += AddressIncrement
                            Loop
                            Poll.Finish = CurrentRegOffset
                        End If
                        ' Two-register types add one so the second word of the last point is read.
                        ' For example, type 2 with Start 100 and Finish 104 gives Num 6 (100 to
                        ' 105).
                        Poll.Num = Poll.Finish - Poll.Start + 1
                        If Poll.IOType > HOLDREG And Poll.IOType <= HOLDREG_REV_FP Then Poll.Num = Poll.Finish - Poll.Start + 2
                        If Poll.IOType > INPUTREG And Poll.IOType <= INPUTREG_REV_FP Then Poll.Num = Poll.Finish - Poll.Start + 2
                        ComStage = 2
                    Else  'go back and find other points on different addresses
                        ComStage = 4
                    End If
                    If ComStage = 2 Then
                        ' Types 1 to 5, 14 and 16 are read with ReadAOPs, types 6 to 10, 15 and 17
                        ' with ReadAIPs, and coil types 11 and 12 with ReadDOPs and ReadDIPs.
                        If Poll.IOType >= HOLDREG And Poll.IOType <= HOLDREG_REV_FP Then ReadAOPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = HOLDREG_SIGN Then ReadAOPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = HOLDREG_BIT Then ReadAOPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType >= INPUTREG And Poll.IOType <= INPUTREG_REV_FP Then ReadAIPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = INPUTREG_SIGN Then ReadAIPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = INPUTREG_BIT Then ReadAIPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = COIL Then ReadDOPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        If Poll.IOType = INPSTATUS Then ReadDIPs_Modbus(Poll.Address, Poll.Start, Poll.Num)
                        ' Cleared before sending so a flag left from the previous exchange is not
                        ' taken as this reply.
                        ReadComPort_Modbus = 0
                        PollingEnabled = False
                        CommResult = ComPort_Modbus(Poll.Address, 0)
                    End If
                End If
                If ComStage = 2 Then
                    If ReadComPort_Modbus = 1 Then
                        ModbusRecord(Poll.Address).CommsOK += 1
                        If ModbusRecord(Poll.Address).CommsOK > 5 Then
                            ModbusRecord(Poll.Address).CommsOK = 5
                        End If
                        ComStage = 3
                    End If
                    If ComStage = 2 Then
                        CommResult = ComPort_Modbus(Poll.Address, 1)
                        If CommResult = -1 Then
                            ModbusRecord(Poll.Address).CommsOK -= 1
                            If ModbusRecord(Poll.Address).CommsOK < 0 Then
                                ModbusRecord(Poll.Address).CommsOK = 0
                            End If
                            ' After a failure, the failed points are already marked polled, so
                            ' stage 1 moves on to the next group and they are not retried this
                            ' pass.
                            ComStage = 1
                        End If
                    End If
                    ' At most one read request is sent per tick. Its reply is decoded on a later
                    ' tick.
                    PollingEnabled = False
                End If
                If ComStage = 3 Then
                    IOVIdx = 1
                    Do While IOVs(IOVIdx) <> 0
                        If Poll.IOType = HOLDREG Or Poll.IOType = INPUTREG Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                ' ReadRegs is indexed from 1: with Start 100, IONo 103 is
                                ' ReadRegs(4).
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                If IOVRecorda(IOPoint).ExtractBits Then
                                    bitval = 1
                                    mask = 0
                                    For k = 1 To IOVRecorda(IOPoint).StartBit
                                        bitval *= 2
                                    Next
                                    m = bitval
                                    For k = IOVRecorda(IOPoint).StartBit To IOVRecorda(IOPoint).EndBit
                                        mask = mask Or bitval
                                        bitval *= 2
                                    Next
                                    ' For example, with StartBit 4 and EndBit 7, register &H1234
                                    ' And &HF0 gives &H30, and dividing by 16 gives 3.
                                    convval = ReadRegs(i)
                                    convval = convval And mask
                                    convval = convval / m
                                    IOVRecord(IOPoint).Value = convval
                                    IOVRecordb(IOPoint).RawRegister = ReadRegs(i)
                                Else
                                    IOVRecordb(IOPoint).RawRegister = ReadRegs(i)
                                    ' Linear scaling: Value = m * raw + c.
                                    value = (IOVRecord(IOPoint).m * ReadRegs(i)) + IOVRecord(IOPoint).c
                                    IOVRecord(IOPoint).Value = value
                                End If
                            End If
                        End If
                        If Poll.IOType = HOLDREG_BIT Or Poll.IOType = INPUTREG_BIT Then
                            IOPoint = IOVs(IOVIdx)
                            order2 = IOVRecord(IOPoint).IONo Mod 100
                            bitval = 1
                            For i = 1 To order2
                                bitval *= 2
                            Next
                            RegNo = IOVRecord(IOPoint).IONo \ 100
                            SegNo = RegNo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = RegNo - Poll.Start + 1
                                ' Any set bit gives 1. For example, IONo 4003 tests bit 3 (mask 8)
                                ' of register 40.
                                value = ReadRegs(i) And bitval
                                If value <> 0 Then value = 1
                                IOVRecordb(IOPoint).RawRegister = ReadRegs(i)
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = HOLDREG_SIGN Or Poll.IOType = INPUTREG_SIGN Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                value = (IOVRecord(IOPoint).m * ReadRegs(i)) + IOVRecord(IOPoint).c
                                'Fix for 16 bit long polling - the upper 16 bits will sometimes be reported as not zero
                                RegValue = ReadRegs(i)
                                ' Raw values from 32768 up are read as negative: 65535 gives m * -1
                                ' + c, and 32768 gives m * -32768 + c.
                                If RegValue >= 32768 Then value = IOVRecord(IOPoint).m * (ReadRegs(i) - 65536) + IOVRecord(IOPoint).c
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = HOLDREG_LONG Or Poll.IOType = INPUTREG_LONG Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                value = ReadRegs(i)
                                ' High word first: words 1 and 2 give 65538 before scaling.
                                value = value * 65536 + ReadRegs(i + 1)
                                value = (IOVRecord(IOPoint).m * value) + IOVRecord(IOPoint).c
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = HOLDREG_REV_LONG Or Poll.IOType = INPUTREG_REV_LONG Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                ' Low word first, the reverse of types 2 and 7.
                                value = ReadRegs(i + 1)
                                value = value * 65536 + ReadRegs(i)
                                value = (IOVRecord(IOPoint).m * value) + IOVRecord(IOPoint).c
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = HOLDREG_FP Or Poll.IOType = INPUTREG_FP Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                value = IntegerToIEEE754(ReadRegs(i), ReadRegs(i + 1))
                                value = (IOVRecord(IOPoint).m * value) + IOVRecord(IOPoint).c
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = HOLDREG_REV_FP Or Poll.IOType = INPUTREG_REV_FP Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then
                                i = IOVRecord(IOPoint).IONo - Poll.Start + 1
                                ' Same as types 4 and 9 but with the two words swapped.
                                value = IntegerToIEEE754(ReadRegs(i + 1), ReadRegs(i))
                                value = (IOVRecord(IOPoint).m * value) + IOVRecord(IOPoint).c
                                IOVRecord(IOPoint).Value = value
                            End If
                        End If
                        If Poll.IOType = COIL Or Poll.IOType = INPSTATUS Then
                            IOPoint = IOVs(IOVIdx)
                            SegNo = IOVRecord(IOPoint).IONo
                            If SegNo >= Poll.Start And SegNo <= Poll.Finish Then

                                ' Coils are packed 8 per ReadRegs entry, with the lowest coil in
                                ' bit 0. For example, Start 10 and IONo 21 give offset 11, which
                                ' is ReadRegs(2), bit 3.
                                i = IOVRecord(IOPoint).IONo - Poll.Start
                                RegOffset = i \ 8 + 1
                                idx = i Mod 8
                                bitmask = (2 ^ idx)
                                order2 = ReadRegs(RegOffset) And bitmask
                                If order2 = 0 Then
                                    IOVRecord(IOPoint).Value = 0
                                Else
                                    IOVRecord(IOPoint).Value = 1
                                End If
                            End If
                        End If
                        IOVIdx += 1
                    Loop
                    ' Returns to stage 1 so the next request is built and sent in this same tick.
                    ComStage = 1
                End If
                ' No unpolled points remain. The next tick returns to stage 0 and clears every
                ' Polled flag.
                If ComStage = 4 Then
                    ComStage = 0
                    PollingEnabled = False
                End If
            Loop
        End If
    End Sub

End Class
