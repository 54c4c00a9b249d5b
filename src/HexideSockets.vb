Imports System.Net.Sockets
Imports System.Threading
Imports RenraTec

Namespace Global.HexideSockets

''' <summary>
''' TCP client that carries bytes as strings, one character per byte (see ValratraStrings). Events
''' are raised on the thread that called Connect when it runs a message loop, so handlers may touch
''' the forms; without one they are raised on the socket's own thread.
''' </summary>
Public Class socketClient

    Public Event Connected()
    Public Event Disconnected()
    Public Event ConnectionError(ByVal Message As String)
    Public Event DisconnectError(ByVal Message As String)
    Public Event IncomingData(ByRef Data As String)
    Public Event IncomingDataError(ByVal Message As String)
    Public Event SendDataError(ByVal Message As String)

    Private Client As TcpClient
    Private Context As SynchronizationContext

    Public ReadOnly Property isConnected() As Boolean
        Get
            Return Client IsNot Nothing AndAlso Client.Connected
        End Get
    End Property

    ''' <summary>
    ''' Starts the connection and returns at once; Connected or ConnectionError follows.
    ''' </summary>
    Public Sub Connect(ByVal host As String, ByVal port As Integer)
        Context = SynchronizationContext.Current
        Client = New TcpClient()
        Try
            Client.BeginConnect(host, port, AddressOf ConnectDone, Client)
        Catch ex As Exception
            Client = Nothing
            RaiseOnCaller(Sub() RaiseEvent ConnectionError(ex.Message))
        End Try
    End Sub

    Public Sub Disconnect()
        Dim Closing As TcpClient = Client
        ' Cleared first, so the reader sees a closed link as asked for and raises nothing.
        Client = Nothing
        Try
            Closing.Close()
        Catch ex As Exception
            RaiseEvent DisconnectError(ex.Message)
            Exit Sub
        End Try
        RaiseEvent Disconnected()
    End Sub

    Public Sub Send(ByVal data As String)
        Try
            Dim Bytes() As Byte = getBytesFromRealString(data)
            If Bytes IsNot Nothing Then Client.GetStream().Write(Bytes, 0, Bytes.Length)
        Catch ex As Exception
            RaiseOnCaller(Sub() RaiseEvent SendDataError(ex.Message))
        End Try
    End Sub

    Private Sub ConnectDone(ByVal Result As IAsyncResult)
        Dim Connecting As TcpClient = CType(Result.AsyncState, TcpClient)
        Try
            Connecting.EndConnect(Result)
        Catch ex As Exception
            If Client Is Connecting Then Client = Nothing
            RaiseOnCaller(Sub() RaiseEvent ConnectionError(ex.Message))
            Exit Sub
        End Try
        Dim Reader As New Thread(AddressOf ReadLoop)
        Reader.IsBackground = True
        Reader.Start(Connecting)
        RaiseOnCaller(Sub() RaiseEvent Connected())
    End Sub

    ''' <summary>
    ''' Hands on each block that arrives, until the device or Disconnect closes the link.
    ''' </summary>
    Private Sub ReadLoop(ByVal State As Object)
        Dim Reading As TcpClient = CType(State, TcpClient)
        Dim Buffer(1023) As Byte
        Dim Count As Integer
        Do
            Try
                Count = Reading.GetStream().Read(Buffer, 0, Buffer.Length)
            Catch ex As Exception
                If Client Is Reading Then RaiseOnCaller(Sub() RaiseEvent IncomingDataError(ex.Message))
                Count = 0
            End Try
            If Count = 0 Then Exit Do
            Dim Block(Count - 1) As Byte
            Array.Copy(Buffer, Block, Count)
            Dim Data As String = getRealStringFromBytes(Block)
            RaiseOnCaller(Sub() RaiseEvent IncomingData(Data))
        Loop
        ' Closed by the device rather than by Disconnect.
        If Client Is Reading Then
            Client = Nothing
            Reading.Close()
            RaiseOnCaller(Sub() RaiseEvent Disconnected())
        End If
    End Sub

    Private Sub RaiseOnCaller(ByVal Raise As Action)
        If Context Is Nothing Then
            Raise()
        Else
            Context.Post(Sub(State) Raise(), Nothing)
        End If
    End Sub

End Class

End Namespace
