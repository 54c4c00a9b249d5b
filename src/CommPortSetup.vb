''' <summary>
''' A dialog for choosing how the program reaches its device, over Modbus TCP or over a serial port
''' using RTU or ASCII framing. CommPortSetup_Load copies shared settings such as gSerialPortNo,
''' lngBaudRate, sParity, gTimeOut, TCP_On and gModbusType into the controls. The three radio-button
''' handlers enable the serial controls or the TCP controls to match the selected mode.
''' cmdExit_Click writes the controls back to those shared settings, opens the chosen connection and
''' closes the form.
''' </summary>
Public Class CommPortSetup

    ''' <summary>
    ''' The TCP branch sets TCP_On to 1, which the next Load reads to reselect TCP mode. In serial
    ''' mode, an open TCP connection is closed before the serial port is opened.
    ''' </summary>
    Private Sub cmdExit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        If RBModbusTCP.Checked Then

            sMBTCPAddr = TxtIPAddress.Text
            sMBTCPPort = TxtPort.Text
            TCP_On = 1
            OpenTCP(sMBTCPAddr, sMBTCPPort)
            TCP_Opened = True
        Else

            TCP_On = 0

            If TCP_Opened Then
                CloseTCP()
                TCP_Opened = False
            End If

            ' CShort and CInt raise an exception on non-numeric combo text, so an empty port or
            ' baud box stops the handler here.
            gSerialPortNo = CShort(cboCommPort.Text)
            lngBaudRate = CInt(cboBaudRate.Text)
            sParity = UCase(cboParity.Text)
            sParity = Trim(sParity)


            ' Val reads leading digits, so any other entry, for example "9" or an empty box (Val
            ' gives 0), falls back to 8 data bits.
            gDataBits = Val(cboDataBits.Text)
            If gDataBits <> 7 And gDataBits <> 8 Then
                gDataBits = 8
            End If


            ' The same fallback applies here: "3" or an empty box becomes 1 stop bit.
            gStopBits = Val(cboStopBits.Text)
            If gStopBits <> 1 And gStopBits <> 2 Then
                gStopBits = 1
            End If

            OpenComPort(gSerialPortNo, lngBaudRate, gDataBits, sParity, gStopBits)


            ' The framing type is only set in serial mode, so in TCP mode gModbusType keeps its
            ' previous value.
            If rbRTU.Checked Then
                gModbusType = RTUs
            Else
                gModbusType = ASCII
            End If
        End If


        ' Entries outside the range are clamped: "25" becomes 20.0 and "0.05" becomes 0.1.
        ' Non-numeric text leaves the previous timeout unchanged.
        If IsNumeric(txtTimeOut.Text) Then
            gTimeOut = Val(txtTimeOut.Text)
            If gTimeOut > 20.0 Then gTimeOut = 20.0
            If gTimeOut < 0.1 Then gTimeOut = 0.1
        End If

        If chkConsecutive.Checked = False Then  'Dont consecutive poll
            bConsecutive = False
        Else   'Consecutive poll
            bConsecutive = True
        End If


        ' As for the timeout, text that is not numeric keeps the previous packet size.
        If IsNumeric(txtMaxPollRegs.Text) Then gSizeOfPacket = CShort(txtMaxPollRegs.Text)

        Me.Close()
    End Sub

    ''' <summary>
    ''' A zero in data bits, stop bits or timeout is treated as unset and replaced by a default
    ''' before it is shown.
    ''' </summary>
    Private Sub CommPortSetup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sTemp As String

        cboCommPort.Items.Add("1")
        cboCommPort.Items.Add("2")
        cboCommPort.Items.Add("3")
        cboCommPort.Items.Add("4")
        cboCommPort.Items.Add("5")
        cboCommPort.Items.Add("6")
        cboCommPort.Items.Add("7")
        cboCommPort.Items.Add("8")
        cboCommPort.Items.Add("9")
        cboCommPort.Items.Add("10")
        cboCommPort.Items.Add("11")
        cboCommPort.Items.Add("12")
        cboCommPort.Items.Add("13")
        cboCommPort.Items.Add("14")
        cboCommPort.Items.Add("15")
        cboCommPort.Items.Add("16")
        cboCommPort.Items.Add("17")
        cboCommPort.Items.Add("18")
        cboCommPort.Items.Add("19")
        cboCommPort.Items.Add("20")
        ' Str puts a leading space before non-negative numbers, so port 3 is shown as " 3".
        sTemp = Str(gSerialPortNo) 'we have to convert it
        cboCommPort.Text = sTemp


        cboBaudRate.Items.Add("1200")
        cboBaudRate.Items.Add("2400")
        cboBaudRate.Items.Add("4800")
        cboBaudRate.Items.Add("9600")
        cboBaudRate.Items.Add("19200")
        cboBaudRate.Items.Add("38400")
        cboBaudRate.Items.Add("57600")


        sTemp = Str(lngBaudRate)
        cboBaudRate.Text = sTemp


        If gDataBits = 0 Then gDataBits = 8
        cboDataBits.Items.Add("7")
        cboDataBits.Items.Add("8")

        sTemp = Str(gDataBits)
        cboDataBits.Text = sTemp


        cboParity.Items.Add("NONE")
        cboParity.Items.Add("EVEN")
        cboParity.Items.Add("ODD")
        cboParity.Text = sParity


        If gStopBits = 0 Then gStopBits = 1
        cboStopBits.Items.Add("1")
        cboStopBits.Items.Add("2")

        sTemp = Str(gStopBits)
        cboStopBits.Text = sTemp

        If bConsecutive Then
            chkConsecutive.CheckState = CheckState.Checked
        Else
            chkConsecutive.CheckState = CheckState.Unchecked
        End If

        ' A timeout under 0.09 counts as unset and becomes 0.5. cmdExit_Click later keeps it
        ' within 0.1 to 20.
        If gTimeOut < 0.09 Then gTimeOut = 0.5

        txtTimeOut.Text = Format(gTimeOut, "0.0")
        txtMaxPollRegs.Text = gSizeOfPacket

        ' The saved address and port are shown only when both are non-empty. Otherwise the text
        ' boxes keep their existing contents.
        If sMBTCPAddr <> "" And sMBTCPPort <> "" Then
            TxtIPAddress.Text = sMBTCPAddr
            TxtPort.Text = sMBTCPPort
        End If
        ' Setting Checked here also raises the matching CheckedChanged handler, which sets the
        ' same Enabled states again.
        If TCP_On <> 0 Then
            RBModbusTCP.Checked = True
            cboBaudRate.Enabled = False
            cboCommPort.Enabled = False
            cboDataBits.Enabled = False
            cboParity.Enabled = False
            cboStopBits.Enabled = False
            TxtIPAddress.Enabled = True
            TxtPort.Enabled = True
        Else
            ' gModbusType is tested as a boolean: any nonzero value selects ASCII and zero selects
            ' RTU.
            If gModbusType Then
                rbASCII.Checked = True
            Else
                rbRTU.Checked = True
            End If
            cboBaudRate.Enabled = True
            cboCommPort.Enabled = True
            cboDataBits.Enabled = True
            cboParity.Enabled = True
            cboStopBits.Enabled = True
            TxtIPAddress.Enabled = False
            TxtPort.Enabled = False


        End If

    End Sub

    ''' <summary>
    ''' RTU and ASCII both use the serial settings, so their handlers are identical. The TCP handler
    ''' below does the reverse.
    ''' </summary>
    Private Sub rbRTU_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbRTU.CheckedChanged
        cboBaudRate.Enabled = True
        cboCommPort.Enabled = True
        cboDataBits.Enabled = True
        cboParity.Enabled = True
        cboStopBits.Enabled = True
        TxtIPAddress.Enabled = False
        TxtPort.Enabled = False
    End Sub


    Private Sub RBModbusTCP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBModbusTCP.CheckedChanged
        cboBaudRate.Enabled = False
        cboCommPort.Enabled = False
        cboDataBits.Enabled = False
        cboParity.Enabled = False
        cboStopBits.Enabled = False
        TxtIPAddress.Enabled = True
        TxtPort.Enabled = True
    End Sub

    Private Sub rbASCII_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbASCII.CheckedChanged
        cboBaudRate.Enabled = True
        cboCommPort.Enabled = True
        cboDataBits.Enabled = True
        cboParity.Enabled = True
        cboStopBits.Enabled = True
        TxtIPAddress.Enabled = False
        TxtPort.Enabled = False
    End Sub
End Class
