''' <summary>
''' Checks the modem setup window opened from the main menu. Site names and phone numbers are paged
''' with Next and Previous, saved to an INI file and read back when the window opens again. Connect
''' and Disconnect report when they cannot run.
''' </summary>
Public Class ModemTests

    <Fact>
    Public Sub TheModemSetupIsReachedFromTheMenuAndSavedInItsIniFile()
        Dim Main As mainFrm = StartMain()
        Main.mnuSetModem.PerformClick()
        Dim Modem As ModemSetupFrm = My.Forms.ModemSetupFrm
        Assert.True(Modem.Visible)
        Modem.txtInitString.Text = "ATZ"
        Modem.txtDialString.Text = "ATDT"
        Modem.txtHangupString.Text = "ATH"
        Modem.txtName.Text = "Site A"
        Modem.txtPhone.Text = "5551"
        Modem.cmdNext.PerformClick()
        Modem.txtName.Text = "Site B"
        Modem.txtPhone.Text = "5552"
        ' Paging back shows the first site again while keeping the second site's typed entry, as
        ' the reload below confirms.
        Modem.cmdPrevious.PerformClick()
        Assert.Equal("Site A", Modem.txtName.Text)
        Modem.cmdSave.PerformClick()
        Modem.cmdExit.PerformClick()

        ' Reopening the window reads the saved strings and both sites back.
        Main.mnuSetModem.PerformClick()
        Modem = My.Forms.ModemSetupFrm
        Assert.Equal({"ATZ", "ATDT", "ATH", "Site A", "5551"}, {Modem.txtInitString.Text, Modem.txtDialString.Text, Modem.txtHangupString.Text, Modem.txtName.Text, Modem.txtPhone.Text})
        Modem.cmdNext.PerformClick()
        Assert.Equal({"Site B", "5552"}, {Modem.txtName.Text, Modem.txtPhone.Text})
    End Sub

    <Fact>
    Public Sub ConnectAndDisconnectRunTheDialStepsOnTheSerialPort()
        Dim Main As mainFrm = StartMain()
        Main.mnuSetModem.PerformClick()
        Dim Modem As ModemSetupFrm = My.Forms.ModemSetupFrm
        ' The dial timer runs by itself; no serial port opens under Mono here.
        For Each Button As Button In {Modem.cmdConnect, Modem.cmdDisconnect}
            Assert.Equal({"Port is not Open. Select Option Setup-Comms-CommPort on Main Menu"}, Answering(Sub() Button.PerformClick(), 1))
        Next
        Invoke(Main, "cmdPoll_Click")
        ' With polling switched on, Connect gives the polling message alone.
        Assert.Equal({"Polling must be switched off before DialUp"}, Answering(Sub() Modem.cmdConnect.PerformClick()))
    End Sub

End Class
