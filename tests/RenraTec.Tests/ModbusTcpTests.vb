''' <summary>
''' Runs the program's Modbus TCP client against a local Device stub seeded with holding registers,
''' input registers, coils and discrete inputs. It checks what polling reads, what writes reach the
''' device, and what the user is told when the link opens, fails or closes. Each test starts the
''' main window, opens the link to the stub's port, defines tags and switches polling on with
''' cmdPoll_Click. It then runs PollTimer_Tick by hand until the expected values appear. Stopping
''' the stub makes later exchanges fail, and the tests watch that through device 1's CommsOK count.
''' </summary>
Public Class ModbusTcpTests

    <Fact>
    Public Sub CommPortSetupOpensTheLinkAndPollingReadsEveryRegisterKind()
        Dim Main As mainFrm = StartMain()
        ' Seeds are written as kind:address=value. Each pair of words feeds one two-register tag:
        ' hr:10=1 and hr:11=2 give 1×65536+2 = 65538 for the long tag, and the reversed pair
        ' hr:20=2, hr:21=1 gives the same 65538.
        Using Stub As New Device("hr:1=1234", "hr:2=65535", "hr:10=1", "hr:11=2", "hr:20=2", "hr:21=1", "hr:30=16672", "hr:41=16672", "hr:50=8",
                                 "ir:1=4095", "ir:2=65436", "ir:10=1", "ir:11=2", "ir:20=2", "ir:21=1", "ir:30=49440", "ir:41=16672", "ir:60=2",
                                 "co:1=1", "co:12=1", "di:3=1", "hr:3=32768")
            Assert.Equal({"Connected!"}, OpenLink(Stub.Port))
            ' Raw 0 to 10 maps to 0 to 1, so register value 1234 is expected as 123.4.
            DefineTag(1, "HR", HOLDREG, 1, 10, 1)
            DefineTag(2, "HRSIGN", HOLDREG_SIGN, 2)
            DefineTag(3, "HRLONG", HOLDREG_LONG, 10)
            DefineTag(4, "HRREVLONG", HOLDREG_REV_LONG, 20)
            DefineTag(5, "HRFLOAT", HOLDREG_FP, 30)
            DefineTag(6, "HRREVFLOAT", HOLDREG_REV_FP, 40)
            ' Address 5003 reads bit 3 of register 50, which holds 8 (binary 1000), so the tag
            ' reads 1. Address 6001 likewise takes bit 1 of input register 60, which holds 2.
            DefineTag(7, "HRBIT", HOLDREG_BIT, 5003)
            DefineTag(8, "IR", INPUTREG, 1, 4095, 250)
            DefineTag(9, "IRSIGN", INPUTREG_SIGN, 2)
            DefineTag(10, "IRLONG", INPUTREG_LONG, 10)
            DefineTag(11, "IRREVLONG", INPUTREG_REV_LONG, 20)
            DefineTag(12, "IRFLOAT", INPUTREG_FP, 30)
            DefineTag(13, "IRREVFLOAT", INPUTREG_REV_FP, 40)
            DefineTag(14, "IRBIT", INPUTREG_BIT, 6001)
            DefineTag(15, "CL", COIL, 1)
            DefineTag(16, "IS", INPSTATUS, 3)
            DefineTag(17, "CL12", COIL, 12)
            DefineTag(18, "HRSIGNMIN", HOLDREG_SIGN, 3)
            ' One expected value per tag, in tag order. 65535 signed is -1, 16672 (&H4120) as a
            ' float is 10, 49440 as a float is -10, and 32768 signed is -32768.
            Dim Expected As Single() = {123.4, -1, 65538, 65538, 10, 10, 1, 250, -100, 65538, 65538, -10, 10, 1, 1, 1, 1, -32768}

            Invoke(Main, "cmdPoll_Click")
            ' Ticks the poll timer until all 18 tags are within 0.001 of their expected values, so
            ' the test does not depend on how many ticks a full pass takes.
            WaitFor(Function() Enumerable.Range(1, 18).All(Function(N) Math.Abs(IOVRecord(N).Value - Expected(N - 1)) < 0.001),
                    Sub() Invoke(Main, "PollTimer_Tick"))
            Assert.StartsWith("[0]", Main.TxtTx.Text)
            Assert.NotEqual("", Main.TxtRx.Text)
            Dim Comms As CommsFrm = My.Forms.CommsFrm
            Comms.Show()
            Assert.Equal("Poll Successful", Comms.txtStatus1.Text)

            ' The device goes away: the link closes and each failed exchange counts down.
            Answering(Sub() Stub.Stop(), 1)
            ' Polling goes on after the link closes, and the wait ends once device 1's count has
            ' reached 0.
            WaitFor(Function() ModbusRecord(1).CommsOK = 0, Sub() Invoke(Main, "PollTimer_Tick"))
            ' The comms window's own timer tick is run so that its status text reflects the zero
            ' count.
            Invoke(Comms, "PollTimer_Tick")
            Assert.Equal("No Communication", Comms.txtStatus1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConsecutivePollingReadsBitTagsAndABlankPacketSizeKeepsTheLastOne()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device("hr:50=8", "hr:51=7")
            Dim Setup As CommPortSetup = My.Forms.CommPortSetup
            Setup.Show()
            Setup.chkConsecutive.Checked = True
            ' Left blank, the maximum-poll-registers box keeps the previous packet size, which the
            ' assertion below expects to be 50.
            Setup.txtMaxPollRegs.Text = ""
            Assert.Equal({"Connected!"}, OpenLink(Stub.Port))
            ' Opening the link has closed and disposed the setup form.
            Assert.True(Setup.IsDisposed)
            Assert.Equal(50S, gSizeOfPacket)
            ' Bit 3 of register 50 (value 8) and register 51 (value 7) are neighbours, so with
            ' consecutive polling on, the bit tag and the next register must both still come out
            ' right.
            DefineTag(1, "BIT3", HOLDREG_BIT, 5003)
            DefineTag(2, "NEXT", HOLDREG, 51)
            Invoke(Main, "cmdPoll_Click")
            WaitFor(Function() IOVRecord(1).Value = 1 AndAlso IOVRecord(2).Value = 7, Sub() Invoke(Main, "PollTimer_Tick"))
        End Using
    End Sub

    <Fact>
    Public Sub WritesFromControlRulesReachTheDeviceRegisterAndCoil()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device()
            OpenLink(Stub.Port)
            ' SETPOINT is scaled raw 0-10 to 0-1, so the written 32.1 and its read-back pass
            ' through the scaling in both directions.
            DefineTag(1, "SETPOINT", HOLDREG, 100, 10, 1)
            DefineTag(2, "PUMP", COIL, 7)
            DefineTag(3, "TOTAL", HOLDREG_LONG, 200)
            Invoke(Main, "cmdPoll_Click")
            ' SetVarValue returns 1 here for both tag names.
            Assert.Equal(1, SetVarValue("@SETPOINT", 32.1))
            Assert.Equal(1, SetVarValue("@PUMP", 1))
            ' A long spans two registers: 98304 is 1×65536 + 32768, so both words at 200 and 201
            ' must reach the device for the read-back to match.
            IOVRecord(3).NewValue = 98304
            IOVRecord(3).WriteValue = True
            ' With writes pending, gbOutput is set. It is cleared once they have gone out, as the
            ' check after the wait shows.
            Assert.True(gbOutput)
            ' The next reads of the device give back what was written.
            WaitFor(Function() Math.Abs(IOVRecord(1).Value - 32.1) < 0.001 AndAlso IOVRecord(2).Value = 1 AndAlso IOVRecord(3).Value = 98304,
                    Sub() Invoke(Main, "PollTimer_Tick"))
            Assert.False(gbOutput)
        End Using
    End Sub

    <Fact>
    Public Sub AWriteTheDeviceNeverAnswersCountsAsAFailedExchange()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device()
            OpenLink(Stub.Port)
            DefineTag(1, "SETPOINT", HOLDREG, 100)
            Invoke(Main, "cmdPoll_Click")
            ' Reads until a reply has been taken; the next tick ends the pass.
            WaitFor(Function() ModbusRecord(1).CommsOK >= 2, Sub() Invoke(Main, "PollTimer_Tick"))
            Invoke(Main, "PollTimer_Tick")
            Answering(Sub() Stub.Stop(), 1)
            ' The count is taken after the stub stops, so only the unanswered write can lower it.
            Dim Before As Integer = ModbusRecord(1).CommsOK
            SetVarValue("@SETPOINT", 5)
            ' Two ticks are run, and afterwards the count must have fallen by exactly one.
            Invoke(Main, "PollTimer_Tick")
            Invoke(Main, "PollTimer_Tick")
            Assert.Equal(Before - 1, ModbusRecord(1).CommsOK)
        End Using
    End Sub

    <Fact>
    Public Sub ASavedConfigurationWithModbusTcpReopensTheLinkAtStartUp()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device()
            OpenLink(Stub.Port)
            ' Saves the configuration, link settings included, to tcp.suf through the Save As
            ' dialog.
            ChoosingFile(Main.SaveFD, Path.GetFullPath("tcp.suf"), Sub() Invoke(Main, "mnuSaveAs_Click"))
            Main.Dispose()
            ' The next start, as a new process has it.
            Answering(AddressOf CloseTCP)
            ' Closing the socket and clearing the link flag and address leave the saved file as
            ' the only source of the link settings.
            TCP_On = 0
            sMBTCPAddr = ""
            ' Showing a new main window must reopen the link and report Connected! exactly once.
            Assert.Equal({"Connected!"}, Answering(Sub() My.Forms.mainFrm.Show(), 1))
            Assert.Equal(Stub.Port.ToString(), sMBTCPPort)
        End Using
    End Sub

    <Fact>
    Public Sub FileExitWithTheLinkOpenReportsDisconnectedWhileTheWindowCloses()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device()
            OpenLink(Stub.Port)
            Dim MainOpenAtTheMessage As Boolean
            ' On every tick while Exit runs, records whether the main window was still undisposed
            ' at a moment when a message box form was open.
            Dim Messages As List(Of String) = Answering(Sub() Main.mnuExit.PerformClick(), 1, OnTick:=Sub()
                                                                                                 If Application.OpenForms.Cast(Of Form)().Any(Function(Box) Box.GetType().Name = "MessageBoxForm") Then MainOpenAtTheMessage = Not Main.IsDisposed
                                                                                             End Sub)
            Assert.Equal({"Disconnected!"}, Messages)
            Assert.True(MainOpenAtTheMessage)
            Assert.True(Main.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub APortWithNothingListeningGivesTheConnectionErrorAndTheProgramGoesOn()
        Dim Main As mainFrm = StartMain()
        Dim Port As Integer
        Using Stub As New Device()
            Port = Stub.Port
        End Using
        ' The stub has been disposed, so nothing listens on its port any more.
        Dim Messages As List(Of String) = OpenLink(Port)
        Assert.Single(Messages)
        Assert.Contains("refused", Messages(0), StringComparison.OrdinalIgnoreCase)
        Invoke(Main, "cmdPoll_Click")
        DefineTag(1, "HR", HOLDREG, 1)
        ' Polling with a failed link and one tag must not stop the program: the poll label stays
        ' Running.
        Invoke(Main, "PollTimer_Tick")
        Assert.Equal("Running", Main.LblPoll.Text)
    End Sub

End Class
