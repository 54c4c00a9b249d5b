''' <summary>
''' Checks the unregistered path. The splash shows the version and the unregistered notice on every
''' start, the registration form shows the serial code and refuses wrong numbers, and demo mode
''' switches logging, alarms, control and polling off after the demo time. Tests compare the
''' registration file kpems100.vbc before and after to show that these paths leave it unchanged.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub EachStartShowsTheVersionAndTheUnregisteredNoticeAndAboutClosesNormally()
        Dim Main As mainFrm = StartMain()
        Dim Licence As Byte() = File.ReadAllBytes("kpems100.vbc")
        For Each Start As Integer In {1, 2}
            Dim Splash As TitleScreenFrm = My.Forms.TitleScreenFrm
            Splash.Show()
            Assert.StartsWith("RENRATEC V", Splash.lblProgramName.Text)
            Assert.True(Splash.TxtRegd.Visible)
            Assert.False(bRegistered)
            Splash.Close()
        Next
        Assert.Equal(Licence, File.ReadAllBytes("kpems100.vbc"))
        Main.mnuAbout.PerformClick()
        Assert.True(My.Forms.TitleScreenFrm.TxtRegd.Visible)
        My.Forms.TitleScreenFrm.Close()
        Assert.True(Main.Visible)
    End Sub

    <Fact>
    Public Sub TheRegistrationFormShowsTheSerialCodeAndRefusesWrongNumbers()
        Dim Main As mainFrm = StartMain()
        Dim Licence As Byte() = File.ReadAllBytes("kpems100.vbc")
        For Each Number As String In {"00000000", ""}
            Main.mnuRegistration.PerformClick()
            Dim Form As FrmRegister = My.Forms.FrmRegister
            ' The expected serial code is the first eight characters of the C: drive serial string
            ' followed by a fixed suffix, so a short serial string is filled out from the suffix.
            Assert.Equal(Mid(GetDriveSerialNumberStr("C:") & "5F2737AD", 1, 8), Form.txtSerialNo.Text)
            Form.txtRegNo.Text = Number
            ' A wrong number and an empty one both fail with the same message and close the form.
            Assert.Equal({"Registration Failed - the program stays in demo mode"}, Answering(Sub() Form.cmdRegister.PerformClick()))
            Assert.True(Form.IsDisposed)
            Assert.False(bRegistered)
            Assert.Equal(Licence, File.ReadAllBytes("kpems100.vbc"))
        Next
    End Sub

    <Fact>
    Public Sub DemoModeSwitchesEverythingOffAfterTheDemoTime()
        Dim Main As mainFrm = StartMain()
        Invoke(Main, "cmdPoll_Click")
        Invoke(Main, "cmdAlarms_Click")
        Invoke(Main, "cmdControl_Click")
        gLogOn = 255
        ' gLogOn is set nonzero so that its reset is visible. With RegTimer at 1800, a single
        ' period tick switches everything off.
        RegTimer = 1800
        Invoke(Main, "IOPeriodTimer_Tick")
        Assert.Equal({0, 0, 0}, {gLogOn, gAlarmEnable, gEnableControl})
        Assert.False(gbPolling)

        Invoke(Main, "cmdPoll_Click")
        Dim Messages As List(Of String) = Answering(Sub()
                                                        ' Running the poll timer DEMO_TIME times must end
                                                        ' polling with one demo message.
                                                        For Tick As Integer = 1 To DEMO_TIME
                                                            Invoke(Main, "PollTimer_Tick")
                                                        Next
                                                    End Sub, 1)
        ' Serial polling may also report that no serial port opens here.
        Assert.Single(Messages, Function(Text) Text.StartsWith("Demo Mode - Stopping Polling"))
        Assert.False(gbPolling)
    End Sub

    <Fact>
    Public Sub AShortRegistrationFileIsReportedAsABadRead()
        FreshStart()
        ' Ten lines are too few for the registration file, so CheckReg reports a bad read.
        File.WriteAllLines("kpems100.vbc", Enumerable.Repeat("x", 10))
        Assert.Equal({"ERROR: Bad read of registration file kpems100.vbc"}, Answering(Sub() CheckReg()))
    End Sub

End Class
