' Opens a TCP client connection to a Modbus device, sends raw request strings and parses the
' replies byte by byte. OpenTCP must run first; SendModbusTCP and CloseTCP do nothing until the
' client exists and is connected. Each received chunk goes through a state machine in
' handleClientIncomingData, which checks the header against PollID, mRTU and the function code and
' buffers the frame in TCPInBuf. When a frame is complete, it copies the frame from the unit ID
' onward into InBuf and calls StoreReadings_Modbus. The parser state lives in module fields, so
' one frame can span several receive events.
Imports HexideSockets

Module ModbusTCP
    Public sMBTCPAddr As String
    Public sMBTCPPort As String

    Public TCP_On As Short
    Public TCP_Opened As Boolean

    '###########################################
    Dim Client As socketClient

    ''' <summary>
    ''' Parser state: the TCPInBuf index the next byte is stored at, kept between receive events.
    ''' </summary>
    Dim TCP_RxState As Integer
    ''' <summary>
    ''' Total frame length, set at state 8; the frame is complete when the state reaches TCLastN -
    ''' 1.
    ''' </summary>
    Dim TCLastN As Integer
    Dim InTCPPkLn As Integer

    ''' <summary>
    ''' Holds 251 elements, indices 0 to 250.
    ''' </summary>
    Public TCPInBuf(250) As Short


    Sub OpenTCP(ByVal sTCPAddr As String, ByVal sTCPPort As String)

        ' Each call creates a new client and attaches handlers to it.
        Client = New socketClient
        'associate the client events
        AddHandler Client.Connected, AddressOf handleClientConnected
        AddHandler Client.ConnectionError, AddressOf handleClientConnectionError
        AddHandler Client.Disconnected, AddressOf handleClientDisconnected
        AddHandler Client.DisconnectError, AddressOf handleClientDisconnectError
        AddHandler Client.IncomingData, AddressOf handleClientIncomingData
        AddHandler Client.IncomingDataError, AddressOf handleClientIncomingDataError
        AddHandler Client.SendDataError, AddressOf handleClientSendDataError
        'this calls connect with cip and port provided
        Client.Connect(sTCPAddr, CInt(sTCPPort))

    End Sub

    Sub CloseTCP()

        If Not Client Is Nothing Then
            If Client.isConnected Then
                Client.Disconnect()
            End If
        End If

    End Sub

    Sub SendModbusTCP(ByVal sS As String)
        If Not Client Is Nothing Then
            If Client.isConnected Then
                Client.Send(sS)
            End If
        End If
    End Sub

    Private Sub handleClientConnected()
        ' With this off, later handlers such as the incoming-data one can set control properties
        ' such as mainFrm.TxtRx without a cross-thread exception.
        Control.CheckForIllegalCrossThreadCalls = False
        If TitleScreenFrm.Focused Then Exit Sub
        clientLogMessage("Connected!")
    End Sub

    Private Sub handleClientDisconnected()
        clientLogMessage("Disconnected!")
    End Sub

    Private Sub handleClientIncomingData(ByRef Data As String)
        'this is how you can access the string receieved
        'Data can contain the Byte Message and you can convert Data into a Byte array to read the value.
        Dim WhichChar%, ThisChar%
        Dim Advance As Integer = 0
        Dim MBID As Integer
        Dim TCByteCntr As Integer
        Dim TCStrArr() As Char

        ' TCP_On is a Short, so any nonzero value lets parsing go on.
        If TCP_On = False Then Exit Sub

        Dim ReadComPort As Integer = 0

        If Data.Length > 0 Then

            TCStrArr = Data.ToCharArray()

            For WhichChar = 0 To Data.Length - 1
                ThisChar = Asc(TCStrArr(WhichChar))

                gsMsg = gsMsg & "[" & Hex(ThisChar) & "]"
                ' Advance stays -1 to accept the byte and move to the next state; a rejected byte
                ' sets 0, and the parser restarts at state 0 without retrying that byte as a new
                ' start.
                Advance = -1

                ' States 0 and 1 expect the transaction ID as PollID's high and then low byte,
                ' e.g. PollID 258 gives 1 then 2.
                If TCP_RxState = 0 Then
                    MBID = PollID \ 256
                    If ThisChar = MBID Then
                        TCPInBuf(TCP_RxState) = ThisChar
                    Else
                        Advance = 0
                    End If
                End If

                If TCP_RxState = 1 Then
                    MBID = (PollID Mod 256)
                    If ThisChar = MBID Then
                        TCPInBuf(TCP_RxState) = ThisChar
                    Else
                        Advance = 0
                    End If
                End If

                If TCP_RxState = 2 Or TCP_RxState = 3 Then ' FROM TCP_ProtocolID
                    If ThisChar = 0 Then
                        TCPInBuf(TCP_RxState) = ThisChar
                    Else
                        Advance = 0
                    End If
                End If

                ' The length high byte must be zero, so only lengths under 256 are accepted.
                If TCP_RxState = 4 Then ' From TCP_lengthHi FROM TCP_lengthHi
                    If ThisChar = 0 Then
                        TCPInBuf(TCP_RxState) = ThisChar
                    Else
                        Advance = 0
                    End If
                End If

                If TCP_RxState = 5 Then ' First Modbus data length (#bytes)
                    TCPInBuf(TCP_RxState) = ThisChar
                    InTCPPkLn = ThisChar
                End If

                ' The unit ID must equal mRTU; mModFunc is cleared so a rejected frame leaves no
                ' function code behind.
                If TCP_RxState = 6 Then ' Should be OUR component ID
                    mModFunc = 0
                    If ThisChar = mRTU Then
                        TCPInBuf(TCP_RxState) = ThisChar
                    Else
                        Advance = 0
                    End If
                End If

                If TCP_RxState = 7 Then ' Save Slave Function code
                    Select Case ThisChar
                        Case 1, 2, 3, 4, 5, 6, 15, 16
                            TCPInBuf(TCP_RxState) = ThisChar
                            mModFunc = ThisChar
                        Case Else
                            TCP_RxState = 0
                            Advance = 0
                    End Select
                End If

                ' For function 3 with byte count 4, TCLastN = 4 + 3 + 6 = 13, which is 7 header
                ' bytes, function, count and 4 data bytes, so indices 0 to 12. Functions 5, 6, 15
                ' and 16 use a fixed 12-byte frame.
                If TCP_RxState = 8 Then ' Second Modbus data length (i.e. # bytes in Modbus RTU query)
                    Select Case mModFunc
                        Case 1, 2
                            TCPInBuf(TCP_RxState) = ThisChar
                            TCLastN = ThisChar + 3 + 6
                        Case 3, 4
                            TCPInBuf(TCP_RxState) = ThisChar
                            TCLastN = ThisChar + 3 + 6
                        Case 5, 6, 15, 16
                            TCPInBuf(TCP_RxState) = ThisChar
                            TCLastN = 12
                        Case Else
                            TCP_RxState = 0
                            Advance = 0
                    End Select
                    ' TCLastN above 251 would push the state index past TCPInBuf's last element,
                    ' so such frames are dropped.
                    If TCP_RxState = 8 AndAlso TCLastN > TCPInBuf.Length Then
                        TCP_RxState = 0
                        Advance = 0
                    End If
                End If

                If TCP_RxState > 8 Then
                    TCPInBuf(TCP_RxState) = ThisChar
                End If

                If TCP_RxState = TCLastN - 1 Then

                    'Copy TCP buffer to InBuf
                    For TCByteCntr = 0 To (TCLastN - 7)
                        InBuf(TCByteCntr) = TCPInBuf(TCByteCntr + 6)
                    Next TCByteCntr
                    StoreReadings_Modbus()
                    ' Reported through ReadComPort_Modbus at the end, even if later bytes in the
                    ' same chunk begin another frame.
                    ReadComPort = 1

                    TCP_RxState = 0
                    Advance = 0

                End If

                If Advance = -1 Then
                    TCP_RxState = TCP_RxState + 1
                Else
                    TCP_RxState = 0
                End If
            Next WhichChar

        End If

        ' Shows the running hex log of every byte received, e.g. a byte of 3 added "[3]".
        mainFrm.TxtRx.Text = gsMsg
        ReadComPort_Modbus = ReadComPort
    End Sub

    Private Sub handleClientConnectionError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub

    Private Sub handleClientDisconnectError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub

    Private Sub handleClientIncomingDataError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub

    Private Sub handleClientSendDataError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub

    Private Sub clientLogMessage(ByVal Messg As String)
        ' Every connection event and socket error is shown in a modal message box.
        MessageBox.Show(Messg)
    End Sub
End Module
