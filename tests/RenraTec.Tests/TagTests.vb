''' <summary>
''' Checks the tag setup form and the tag CSV files. Entries typed into TagsSetupFrm fill IOVRecord
''' when the page moves, and bad entries are refused with a message, leaving the record alone.
''' Deleting a tag moves later tags up and renumbers the trend, alarm and screen references to them.
''' Whole-table and block exports import back. EnterTag and DefineFiveTags type entries as a user
''' would, and most tests start from the five tags DefineFiveTags leaves.
''' </summary>
Public Class TagTests

    ''' <summary>
    ''' Sets every field of the current page. Raw 0 to Raw2 maps to engineering 0 to Eng2, and both
    ''' lower ends are always 0.
    ''' </summary>
    Private Shared Sub EnterTag(ByVal Tags As TagsSetupFrm, ByVal Name As String, ByVal IOType As String, ByVal Modbus As String, ByVal Address As String,
                                Optional ByVal Raw2 As String = "1", Optional ByVal Eng2 As String = "1", Optional ByVal Log As Boolean = False)
        Tags.txtTagName.Text = Name
        Tags.txtTagDescr.Text = Name & " description"
        Tags.cboIOType.Text = IOType
        Tags.cboModbusAddr.Text = Modbus
        Tags.txtIOAddress.Text = Address
        Tags.txtRawVal1.Text = "0"
        Tags.txtRawVal2.Text = Raw2
        Tags.txtEngVal1.Text = "0"
        Tags.txtEngVal2.Text = Eng2
        Tags.chkLog.Checked = Log
    End Sub

    ''' <summary>
    ''' Tags 1-5 as Setup > Tags defines them: a scaled input register (logged), a holding
    ''' register, a coil, a holding-register bit and an input-register bit.
    ''' </summary>
    Private Shared Function DefineFiveTags() As TagsSetupFrm
        Dim Tags As TagsSetupFrm = My.Forms.TagsSetupFrm
        Tags.Show()
        ' No message may appear while the five tags are entered.
        Assert.Empty(Answering(Sub()
                                   ' Raw 0-4095 maps to 0-250, with logging on.
                                   EnterTag(Tags, "LEVEL", "Input Register(Integer)", "1", "1", "4095", "250", True)
                                   Tags.cmdNext.PerformClick()
                                   EnterTag(Tags, "SETPOINT", "Holding Register(Integer)", "1", "2", "10", "1")
                                   Tags.cmdNext.PerformClick()
                                   EnterTag(Tags, "PUMP", "Coil", "1", "3", Eng2:="ON")
                                   ' For a coil the engineering texts OFF and ON become its two
                                   ' digital values.
                                   Tags.txtEngVal1.Text = "OFF"
                                   Tags.cmdNext.PerformClick()
                                   EnterTag(Tags, "ALARMBIT", "Holding Register(Bit)", "1", "4003")
                                   Tags.cmdNext.PerformClick()
                                   ' Address 3000105 is kept as typed, as the assertions below
                                   ' show.
                                   EnterTag(Tags, "READYBIT", "Input Register(Bit)", "1", "3000105")
                                   Tags.cmdNext.PerformClick()
                               End Sub))
        ' After five Next clicks the form has moved on to tag 6.
        Assert.Equal("6", Tags.txtTagNum.Text)
        Return Tags
    End Function

    <Fact>
    Public Sub SetupDefinesEveryKindOfTagAndKeepsItWhilePagingAndSearching()
        StartMain()
        Dim Tags As TagsSetupFrm = DefineFiveTags()
        Assert.Equal({INPUTREG, HOLDREG, COIL, HOLDREG_BIT, INPUTREG_BIT}, Enumerable.Range(1, 5).Select(Function(N) CInt(IOVRecord(N).IOType)).ToArray())
        Assert.Equal(3000105, IOVRecord(5).IONo)
        Assert.Equal(1S, IOVRecord(5).AnOrDig)
        ' The scaling slope is 250/4095 ≈ 0.06105.
        Assert.Equal(250 / 4095, IOVRecord(1).m, 5)
        Assert.NotEqual(0S, IOVRecord(1).LOGDATA)

        Tags.cmdPrevious.PerformClick()
        Assert.Equal({"READYBIT", "Input Register(Bit)", "3000105"}, {Tags.txtTagName.Text, Tags.cboIOType.Text, Tags.txtIOAddress.Text})
        ' Search index 0 selects tag 1.
        Tags.cboSearch.SelectedIndex = 0
        Assert.Equal({"LEVEL", "4095", "250"}, {Tags.txtTagName.Text, Tags.txtRawVal2.Text, Tags.txtEngVal2.Text})
        Assert.True(Tags.chkLog.Checked)

        ' A change of the bit settings alone is saved too.
        Tags.chkExtractBits.Checked = True
        ' Bits 4 to 7 are set here. The Next and Previous round trip shows they were stored, and
        ' IOVRecorda holds the flag.
        Tags.txtStartBit.Text = "4"
        Tags.txtLastBit.Text = "7"
        Tags.cmdNext.PerformClick()
        Tags.cmdPrevious.PerformClick()
        Assert.Equal({"True", "4", "7"}, {Tags.chkExtractBits.Checked.ToString(), Tags.txtStartBit.Text, Tags.txtLastBit.Text})
        Assert.True(IOVRecorda(1).ExtractBits)

        ' Choosing a type fills in its defaults: 0 to 1 for a coil, the tag's own range for an
        ' analog variable.
        Tags.cboIOType.Text = "Coil"
        ' A coil defaults to 0 and 1 as its engineering range.
        Assert.Equal({"0", "1"}, {Tags.txtEngVal1.Text, Tags.txtEngVal2.Text})
        Tags.cboIOType.Text = "Analog Variable"
        ' Analog Variable keeps tag 1's own range, 4095 raw to 250.
        Assert.Equal({"4095", "250"}, {Tags.txtRawVal2.Text, Tags.txtEngVal2.Text})
    End Sub

    <Fact>
    Public Sub SetupRefusesBadNamesEqualRawValuesAndAnInputWithoutDevice()
        StartMain()
        Dim Tags As TagsSetupFrm = My.Forms.TagsSetupFrm
        Tags.Show()
        ' Enters an integer input register with I/O address 1 and the given name, device and Raw2,
        ' then presses Next and returns the messages.
        Dim Refused = Function(Name As String, Modbus As String, Raw2 As String) Answering(Sub()
                                                                                                EnterTag(Tags, Name, "Input Register(Integer)", Modbus, "1", Raw2)
                                                                                                Tags.cmdNext.PerformClick()
                                                                                            End Sub)
        ' A name may not start with a digit.
        Assert.Equal({"Tag must only contain characters A-Z, 0-9 and _"}, Refused("1LEVEL", "1", "10"))
        ' Unused slots are named UNUSED plus their number, so UNUSED2 collides with record 2.
        Assert.Equal({"Variable UNUSED2 already in use in Record Number 2"}, Refused("UNUSED2", "1", "10"))
        ' Raw2 of 0 equals the fixed Raw1 of 0.
        Assert.Equal({"Error RawValue1 cannot equal RawValue2"}, Refused("LEVEL", "1", "0"))
        ' Device 0 lies outside 1 to 243.
        Assert.Equal({"Modbus Address must be between 1 and 243 for an input and output"}, Refused("LEVEL", "0", "10"))
        ' An empty I/O address is refused.
        Assert.Equal({"I/O Address must be between 1 and 65535"}, Answering(Sub()
                                                                               EnterTag(Tags, "LEVEL", "Holding Register(Integer)", "1", "")
                                                                               Tags.cmdNext.PerformClick()
                                                                           End Sub))
        ' After every refusal the form is still on tag 1 and record 1 is unchanged.
        Assert.Equal("1", Tags.txtTagNum.Text)
        Assert.Equal("UNUSED1", IOVRecord(1).TagName)
    End Sub

    <Fact>
    Public Sub DeletingATagMovesTheLaterTagsUp()
        StartMain()
        Dim Tags As TagsSetupFrm = DefineFiveTags()
        ' A trend pen, an alarm and a digital screen row on later tags; the deleted tag on a
        ' digital row.
        gTrendInfo(1, 1) = 3
        ' The pen points at tag 3 (PUMP), the alarm at tag 4 and row 22 at tag 3, while row 21
        ' names SETPOINT, the tag to be deleted.
        gAlarms(1).TagNumber = 4
        ScreenRecord(1, 22).TagName = "PUMP"
        ScreenRecord(1, 22).TagNumber = 3
        ScreenRecord(1, 21).TagName = "SETPOINT"
        ' Search index 1 selects tag 2, SETPOINT, which is then deleted after Yes is answered.
        Tags.cboSearch.SelectedIndex = 1
        Answering(Sub() Tags.cmdDelete.PerformClick(), Answer:=DialogResult.Yes)
        ' Each later tag moves up one slot.
        Assert.Equal({"LEVEL", "PUMP", "ALARMBIT", "READYBIT"}, Enumerable.Range(1, 4).Select(Function(N) IOVRecord(N).TagName).ToArray())
        Assert.Equal("PUMP", Tags.txtTagName.Text)
        ' The freed last slot, 1024, gets a default UNUSED name.
        Assert.StartsWith("UNUSED", IOVRecord(1024).TagName)
        ' The references follow their tags: 3 becomes 2, and 4 becomes 3.
        Assert.Equal({2, 3, 2}, {CInt(gTrendInfo(1, 1)), CInt(gAlarms(1).TagNumber), CInt(ScreenRecord(1, 22).TagNumber)})
        ' The row that named the deleted tag is cleared.
        Assert.Equal("", ScreenRecord(1, 21).TagName)
    End Sub

    <Fact>
    Public Sub ExportNewConfigurationAndImportBringEveryTagBack()
        Dim Main As mainFrm = StartMain()
        DefineFiveTags().cmdExit.PerformClick()
        ' Elements 0 to 5 are copied so that Before(N) lines up with IOVRecord(N).
        Dim Before As IOV() = IOVRecord.Take(6).ToArray()
        ' An empty slot, with no name and no type, goes out and comes back in its own columns.
        IOVRecord(6) = Nothing
        ' Slot 6 is reset to an empty record and given units only, so the import must restore a
        ' row with no name.
        IOVRecord(6).Units = "mV"
        Dim Exported As String = Path.GetFullPath("tags.csv")
        ChoosingFile(Main.SaveFD, Exported, Sub() Invoke(Main, "mnuExportTags_Click"))
        ' New resets every tag to its default.
        Assert.Equal({"Configuration Set to Default"}, Answering(Sub() Invoke(Main, "mnuNew_Click")))
        Assert.Equal("UNUSED1", IOVRecord(1).TagName)

        ' The import shows no message.
        Assert.Empty(ChoosingFile(Main.OpenFD, Exported, Sub() Invoke(Main, "mnuImportTags_Click")))
        Assert.Equal({"", "mV"}, {IOVRecord(6).TagName, IOVRecord(6).Units})
        For N As Integer = 1 To 5
            Assert.Equal({Before(N).TagName, Before(N).IOType.ToString(), Before(N).IONo.ToString(), Before(N).ModbusAddr.ToString()},
                         {IOVRecord(N).TagName, IOVRecord(N).IOType.ToString(), IOVRecord(N).IONo.ToString(), IOVRecord(N).ModbusAddr.ToString()})
        Next
        ' The slope is compared to 5 places after the round trip.
        Assert.Equal(Before(1).m, IOVRecord(1).m, 5)
        Assert.Equal("ON", IOVRecord(3).DigValue2)
        Assert.NotEqual(0S, IOVRecord(1).LOGDATA)
        ' Logging stays on for tag 1 only.
        Assert.Equal(0S, IOVRecord(2).LOGDATA)
    End Sub

    <Fact>
    Public Sub BlockExportAndImportOnTheTagsFormCarryARange()
        StartMain()
        Dim Tags As TagsSetupFrm = DefineFiveTags()
        Dim Exported As String = Path.GetFullPath("block.csv")
        ' The two prompts answer 3 and 5, the range of tags to export.
        ChoosingFile(My.Forms.mainFrm.SaveFD, Exported, Sub() Tags.CmdExport.PerformClick(), "3", "5")
        ' The file has four lines for the three tags, 3 to 5.
        Assert.Equal(4, File.ReadAllLines(Exported).Length)

        ' Imported from tag 10 on, each name with the prefix typed and every row on device 7.
        Tags.cboSearch.SelectedIndex = 9
        ' The prompts give the prefix NEW and device 7.
        ChoosingFile(My.Forms.mainFrm.OpenFD, Exported, Sub() Tags.CmdImport.PerformClick(), "NEW", "7")
        Assert.Equal({"NEW_PUMP", "NEW_ALARMBIT", "NEW_READYBIT"}, Enumerable.Range(10, 3).Select(Function(N) IOVRecord(N).TagName).ToArray())
        Assert.Equal({COIL, HOLDREG_BIT, INPUTREG_BIT}, Enumerable.Range(10, 3).Select(Function(N) CInt(IOVRecord(N).IOType)).ToArray())
        ' Bit addresses come back as exported.
        Assert.Equal({4003, 3000105}, {IOVRecord(11).IONo, IOVRecord(12).IONo})
        Assert.Equal(7S, IOVRecord(12).ModbusAddr)
        Assert.Equal("ON", IOVRecord(10).DigValue2)

        ' Near the end the rows fill the slots up to 1024 and stop there.
        Tags.cboSearch.SelectedIndex = 1022
        ' Starting at tag 1023, the first two rows fill slots 1023 and 1024 and the third is
        ' dropped, leaving tag 1025 untouched.
        ChoosingFile(My.Forms.mainFrm.OpenFD, Exported, Sub() Tags.CmdImport.PerformClick(), "END", "7")
        Assert.Equal({"END_PUMP", "END_ALARMBIT", "TS"}, {IOVRecord(1023).TagName, IOVRecord(1024).TagName, IOVRecord(1025).TagName})
    End Sub

    <Fact>
    Public Sub AnImportStopsAtARowWithoutBitsAndLeavesTheFileFreeToMend()
        Dim Main As mainFrm = StartMain()
        Dim Tags As TagsSetupFrm = My.Forms.TagsSetupFrm
        Tags.Show()
        Dim Csv As String = Path.GetFullPath("bits.csv")
        ' The header names the columns. The second row leaves START BIT and END BIT blank, and the
        ' import stops at that row.
        Dim Rows As String() = {"TAG,DESCRIPTION,MODBUS ADDRESS,IO TYPE,IO ADDRESS,LOG TO DISK,RAW VAL1,RAW VAL2,ENG VAL1,ENG VAL2,DIG VAL1,DIG VAL2,UNITS,EXTRACT,START BIT,END BIT",
                                "FLOW,Flow,1,HOLDREG,5,N, 0, 10, 0, 1,,,l/s,N,0,0", "LEVEL,Level,1,HOLDREG,6,N, 0, 10, 0, 1,,,m,N,,"}
        ' Both import paths are checked: the main menu and the tags form.
        For Each Import As Action In {Sub() Invoke(Main, "mnuImportTags_Click"), Sub() Tags.CmdImport.PerformClick()}
            File.WriteAllLines(Csv, Rows)
            ' The single message is an import error.
            Assert.StartsWith("Error Importing File", ChoosingFile(Main.OpenFD, Csv, Import, "P", "1").Single())
            ' The first row was already imported before the error, so tag 1 ends in FLOW.
            Assert.EndsWith("FLOW", IOVRecord(1).TagName)
            ' The file is closed, so it can be mended and imported again.
            File.WriteAllLines(Csv, Rows.Take(2))
            ' The mended file imports with no message.
            Assert.Empty(ChoosingFile(Main.OpenFD, Csv, Import, "P", "1"))
        Next
        ' The prefix is joined to the name with an underscore.
        Assert.Equal("P_FLOW", IOVRecord(1).TagName)
    End Sub

End Class
