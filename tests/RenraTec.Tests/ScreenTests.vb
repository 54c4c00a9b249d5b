''' <summary>
''' Checks the screen pages. ScreenSetupFrm fills ScreenTitle and ScreenRecord from tag names typed
''' into numbered slots, with analog slots first and digital rows from slot 21. File Save and Load
''' carry these screens. ViewReadingsFrm shows each tag's label, value and units and moves between
''' screens. A number entered with Enter in a read/write box either sets a variable at once or is
''' written to the device and read back by polling.
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' Takes the Slot-th combo box placed directly on the form, leaving out the jump and go-to
    ''' boxes, and the Slot-th check box. It relies on both collections listing the slots in order.
    ''' </summary>
    Private Shared Sub EnterSlot(ByVal Setup As ScreenSetupFrm, ByVal Slot As Integer, ByVal Tag As String, Optional ByVal ReadWrite As Boolean = False)
        Setup.Controls.OfType(Of ComboBox)().Where(Function(Box) Box.Parent Is Setup AndAlso Box IsNot Setup.cboJump AndAlso Box IsNot Setup.cboGoTo).ElementAt(Slot - 1).Text = Tag
        Setup.Controls.OfType(Of CheckBox)().ElementAt(Slot - 1).Checked = ReadWrite
    End Sub

    ''' <summary>
    ''' Screen 1 TANKS: LEVEL (a holding register, read/write), SC, and PUMP (a coil) and SU in the
    ''' first digital rows; screen 2 PUMPS: COUNT (a variable, read/write), jumping to screen 1.
    ''' </summary>
    Private Shared Function SetUpScreens() As ScreenSetupFrm
        DefineTag(1, "LEVEL", HOLDREG, 1, 10, 1)
        IOVRecord(1).label = "Tank Level"
        IOVRecord(1).Units = "m"
        DefineTag(2, "PUMP", COIL, 1)
        IOVRecord(2).label = "Pump"
        IOVRecord(2).DigValue1 = "OFF"
        IOVRecord(2).DigValue2 = "ON"
        ' COUNT gets a name but no I/O type, which makes it a variable rather than a device tag.
        IOVRecord(3).TagName = "COUNT"
        IOVRecord(3).label = "Count"
        ' The tag index is rebuilt after the names change, before any slot is entered.
        LoadAndSortDbIndex()
        Dim Setup As ScreenSetupFrm = My.Forms.ScreenSetupFrm
        Setup.Show()
        Setup.txtScreenTitle.Text = "TANKS"
        ' Typed in lower case, the name is stored as LEVEL with tag number 1.
        EnterSlot(Setup, 1, "level", True)
        ' SC is not among tags 1-3, yet it resolves to tag number 1028.
        EnterSlot(Setup, 2, "SC")
        EnterSlot(Setup, 21, "PUMP", True)
        EnterSlot(Setup, 22, "SU", True)
        Setup.cmdNext.PerformClick()
        Setup.txtScreenTitle.Text = "PUMPS"
        EnterSlot(Setup, 1, "COUNT", True)
        ' Index 1 of the jump list gives screen 2 a Jump of 1, back to TANKS.
        Setup.cboJump.SelectedIndex = 1
        Return Setup
    End Function

    <Fact>
    Public Sub SetupDefinesScreensThatFileSaveAndLoadCarry()
        Dim Main As mainFrm = StartMain()
        Dim Setup As ScreenSetupFrm = SetUpScreens()
        ' Exit commits the screen being edited and closes the form.
        Setup.cmdExit.PerformClick()
        Assert.True(Setup.IsDisposed)
        Assert.Equal({"TANKS", "PUMPS"}, {ScreenTitle(1).Title, ScreenTitle(2).Title})
        Assert.Equal({0S, 1S}, {ScreenTitle(1).Jump, ScreenTitle(2).Jump})
        Assert.Equal({"LEVEL", "SC", "PUMP"}, {ScreenRecord(1, 1).TagName, ScreenRecord(1, 2).TagName, ScreenRecord(1, 21).TagName})
        ' Slot 3, left empty, keeps tag number 0.
        Assert.Equal({1S, 1028S, 2S, 0S}, {ScreenRecord(1, 1).TagNumber, ScreenRecord(1, 2).TagNumber, ScreenRecord(1, 21).TagNumber, ScreenRecord(1, 3).TagNumber})
        Assert.Equal({True, False}, {ScreenRecord(1, 1).ReadWrite, ScreenRecord(1, 2).ReadWrite})

        Dim Saved As String = Path.GetFullPath("screens.suf")
        ChoosingFile(Main.SaveFD, Saved, Sub() Invoke(Main, "mnuSave_Click"))
        ' The title and first slot are blanked so that the load must bring them back.
        ScreenTitle(1).Title = ""
        ScreenRecord(1, 1) = Nothing
        ChoosingFile(Main.OpenFD, Saved, Sub() Invoke(Main, "mnuLoad_Click"))
        Assert.Equal("TANKS", ScreenTitle(1).Title)
        Assert.Equal("LEVEL", ScreenRecord(1, 1).TagName)
        Assert.Equal(1S, ScreenRecord(1, 1).TagNumber)
        Assert.True(ScreenRecord(1, 1).ReadWrite)
    End Sub

    <Fact>
    Public Sub AnUnknownTagNameKeepsTheSetupOnThatScreen()
        StartMain()
        Dim Setup As ScreenSetupFrm = My.Forms.ScreenSetupFrm
        Setup.Show()
        EnterSlot(Setup, 5, "NOPE")
        ' Next refuses the page and the form stays on screen 1. Exit refuses too and keeps the
        ' form open, so nothing is stored for slot 5.
        Assert.Equal({"Tag Name NOPE not Found"}, Answering(Sub() Setup.cmdNext.PerformClick()))
        Assert.Equal("1", Setup.txtScreenNum.Text)
        Assert.Equal({"Tag Name NOPE not Found"}, Answering(Sub() Setup.cmdExit.PerformClick()))
        Assert.False(Setup.IsDisposed)
        Assert.Equal(0S, ScreenRecord(1, 5).TagNumber)
    End Sub

    <Fact>
    Public Sub CurrentReadingsShowsTheScreensAndMovesBetweenThem()
        StartMain()
        SetUpScreens().cmdExit.PerformClick()
        IOVRecord(1).Value = 12.5
        IOVRecord(2).Value = 1
        Dim View As ViewReadingsFrm = My.Forms.ViewReadingsFrm
        View.Show()
        Assert.Equal("TANKS", View.txtScreenTitle.Text)
        Assert.Equal({"Tank Level", "12.5", "m"}, {View.txtTagAn1.Text, View.txtValAn1.Text.Trim(), View.txtAnUnits1.Text})
        ' Slot 2's SC shows its own label, Secs of Day.
        Assert.Equal("Secs of Day", View.txtTagAn2.Text)
        ' PUMP at 1 shows its second digital text, ON, and ticks the row's check box.
        Assert.Equal({"Pump", "ON"}, {View.txtTagDig1.Text, View.txtValDig1.Text})
        Assert.True(View.chkDig1.Checked)
        ' Yellow marks slot 1's read/write box, while read-only slot 2 stays white.
        Assert.Equal({Color.Yellow, Color.White}, {View.txtValAn1.BackColor, View.txtValAn2.BackColor})
        ' The refresh shows a constant in a digital row as the screen does.
        IOVRecord(1030).Value = 1
        ' Once tag 1030 is 1, the read timer refresh must tick the second digital row, where SU
        ' was entered.
        Invoke(View, "ReadTimer_Tick")
        Assert.True(View.chkDig2.Checked)

        View.cmdNext.PerformClick()
        Assert.Equal("PUMPS", View.txtScreenTitle.Text)
        ' Jump from PUMPS goes to screen 1.
        View.cmdJump.PerformClick()
        Assert.Equal("TANKS", View.txtScreenTitle.Text)
        ' Previous from screen 1 wraps to the last screen, 50, whose window title carries trailing
        ' spaces.
        View.cmdPrevious.PerformClick()
        Assert.Equal("Screen 50     ", View.Text)
        View.cboGoToScreen.SelectedIndex = 1
        Assert.Equal("PUMPS", View.txtScreenTitle.Text)
    End Sub

    ''' <summary>
    ''' Goes through focus, typing and Enter in that order, as a user would; the value is committed
    ''' on Enter.
    ''' </summary>
    Private Shared Sub TypeAndEnter(ByVal View As ViewReadingsFrm, ByVal Box As TextBox, ByVal Text As String)
        Invoke(View, "txtValAn_GotFocus", Box, EventArgs.Empty)
        Box.Text = Text
        Invoke(View, "txtValAn_KeyDown", Box, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub ANumberEnteredInAReadWriteBoxSetsTheVariableOrIsWrittenToTheDevice()
        Dim Main As mainFrm = StartMain()
        Using Stub As New Device()
            OpenLink(Stub.Port)
            SetUpScreens().cmdExit.PerformClick()
            Dim View As ViewReadingsFrm = My.Forms.ViewReadingsFrm
            View.Show()
            ' Text that is not a number leaves nothing to send.
            TypeAndEnter(View, View.txtValAn1, "not a number")
            Assert.False(gbOutput)
            ' LEVEL is a device tag, so 4.2 is marked for writing rather than stored directly.
            TypeAndEnter(View, View.txtValAn1, "4.2")
            Assert.True(IOVRecord(1).WriteValue)
            Assert.True(gbOutput)
            Invoke(Main, "cmdPoll_Click")
            ' The written value comes back through polling.
            WaitFor(Function() Math.Abs(IOVRecord(1).Value - 4.2) < 0.001, Sub() Invoke(Main, "PollTimer_Tick"))

            ' A second Enter commits nothing, and a value left by Tab is not written.
            Invoke(View, "txtValAn_KeyDown", View.txtValAn1, New KeyEventArgs(Keys.Enter))
            ' Slot 1 on screen 2 is the COUNT variable.
            View.cmdNext.PerformClick()
            Invoke(View, "txtValAn_GotFocus", View.txtValAn1, EventArgs.Empty)
            View.txtValAn1.Text = "9"
            ' Losing focus without Enter leaves COUNT at 0.
            Invoke(View, "txtValAn_LostFocus", View.txtValAn1, EventArgs.Empty)
            Assert.Equal(0.0F, IOVRecord(3).Value)
            ' Enter on a variable sets its value at once, with no device exchange.
            TypeAndEnter(View, View.txtValAn1, "7")
            Assert.Equal(7.0F, IOVRecord(3).Value)
        End Using
    End Sub

End Class
