Imports System.Net.Sockets

''' <summary>
''' The Modbus device stand-in (stubs/modbus_device.py) on a free port of 127.0.0.1, with the
''' register values given as "ir:1=1234" and the like; ended on Dispose.
''' </summary>
Friend Class Device
    Implements IDisposable

    Friend ReadOnly Port As Integer
    Private ReadOnly Server As Process

    Friend Sub New(ParamArray Values() As String)
        ' Port 0 makes the OS pick a free port. The listener stops at once so the Python script
        ' can bind that port.
        Dim Finder As New TcpListener(Net.IPAddress.Loopback, 0)
        Finder.Start()
        Port = CType(Finder.LocalEndpoint, Net.IPEndPoint).Port
        Finder.Stop()
        Dim Script As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/modbus_device.py"))
        Dim Arguments As String = Script & " --port " & Port & String.Concat(Values.Select(Function(Value) " --set " & Value))
        ' The script runs under python3, with one --set argument for each register value given.
        Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", Arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Standard error is redirected, so it is read asynchronously to keep the pipe drained.
        Server.BeginErrorReadLine()
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        ' Polls every 100 ms until a connection succeeds. It rethrows the socket error if the
        ' script exited or 20 seconds passed.
        Do
            Try
                Using Probe As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As SocketException
                If Server.HasExited OrElse Waited.Elapsed.TotalSeconds > 20 Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Friend Sub [Stop]()
        If Not Server.HasExited Then Server.Kill()
        ' Waits for the process to end, whether or not Kill was needed, before the caller goes on.
        Server.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub

End Class
