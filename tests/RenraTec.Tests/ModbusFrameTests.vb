''' <summary>
''' The serial frames and the decoding rules that polling rests on. Serial Modbus cannot run under
''' Mono here, so its frames are checked in OutBuf and InBuf.
''' </summary>
Public Class ModbusFrameTests

    <Fact>
    Public Sub SerialFramesEndInTheRtuCrcOrTheAsciiLrc()
        StartMain()
        gModbusType = RTUs
        ReadAOPs_Modbus(1, 1, 1)
        Assert.Equal(New Byte() {1, 3, 0, 0, 0, 1, &H84, &HA}, OutBuf.Take(8).ToArray())
        Write2AOPs_Modbus(1, 10, &H4120, 0)
        Assert.Equal(New Byte() {1, &H10, 0, 9, 0, 2, 4, &H41, &H20, 0, 0, &H26, &H33}, OutBuf.Take(13).ToArray())
        gModbusType = ASCII
        WriteAOP_Modbus(1, 100, 123)
        Assert.Equal(New Byte() {1, 6, 0, 99, 0, 123, 27}, OutBuf.Take(7).ToArray())
        gModbusType = RTUs
    End Sub

    <Fact>
    Public Sub StoreReadingsTakesOnlyTheReplyToTheRequestSent()
        StartMain()
        ReadAOPs_Modbus(1, 1, 2)
        Dim Reply As Short() = {1, 3, 4, 0, 1, 1, 44}
        Reply.CopyTo(InBuf, 0)
        StoreReadings_Modbus()
        Assert.Equal({1, 300}, ReadRegs.Skip(1).Take(2).ToArray())

        ' Another device, another function or a wrong byte count leaves the readings alone.
        For Each Wrong As Short() In {New Short() {2, 3, 4, 0, 9, 0, 9}, New Short() {1, 4, 4, 0, 9, 0, 9}, New Short() {1, 3, 2, 0, 9, 0, 9}}
            Wrong.CopyTo(InBuf, 0)
            StoreReadings_Modbus()
            Assert.Equal({1, 300}, ReadRegs.Skip(1).Take(2).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub FloatsConvertToRegisterWordsAndBack()
        Assert.Equal(10.0F, IntegerToIEEE754(&H4120, 0))
        Assert.Equal(0F, IntegerToIEEE754(0, 0))
        ConvertToIEEE754(-2.5F)
        Assert.Equal({&HC020, 0}, {lwd32, lwd10})
        ConvertToIEEE754(0.1F)
        Assert.Equal(&H3DCC, lwd32)
        Assert.Equal(0.1F, IntegerToIEEE754(lwd32, lwd10), 6)
    End Sub

End Class
