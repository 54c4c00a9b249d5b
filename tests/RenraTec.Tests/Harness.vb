Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh working folder per test (the program writes its licence file
''' there and directory.suf beside the exe), calls to the forms' private handlers, and answers to
''' the modal boxes that a job shows.
''' </summary>
Friend Module Harness

    Friend ReadOnly ExeFolder As String = Path.GetDirectoryName(Application.ExecutablePath)

    ''' <summary>
    ''' Closes a modal box that stays open for ten seconds with no test answering it, so that a
    ''' failing job ends in its assertions instead of waiting for a click.
    ''' </summary>
    Private WithEvents Fallback As New Timer With {.Interval = 1000}
    Private ReadOnly Seen As New Dictionary(Of Form, Date)

    Private Sub Fallback_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Fallback.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(Open) Open.Modal).ToList()
            If Not Seen.ContainsKey(Box) Then
                Seen(Box) = Now
            ElseIf Now - Seen(Box) > TimeSpan.FromSeconds(10) Then
                Console.WriteLine("Unanswered: " & Box.Text & " " & String.Join(" ", Box.Controls.Cast(Of Control)().Select(Function(Part) Part.Text)))
                Box.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts as the program does on a new machine: a new working folder, no directory.suf, no
    ''' open forms or link, and everything switched off.
    ''' </summary>
    Friend Sub FreshStart()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "renratec-" & Guid.NewGuid().ToString("N"))
        For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Open.Dispose()
        Next
        Answering(Sub()
                      CloseTCP()
                      ' A device that the last test ended may still be dropping its link, whose
                      ' Disconnected! then comes in here rather than in the next test.
                      Dim Settling As Stopwatch = Stopwatch.StartNew()
                      Do While TCP_On <> 0 AndAlso Settling.ElapsedMilliseconds < 300
                          Application.DoEvents()
                      Loop
                  End Sub)
        ' The switches that a new process starts with off.
        gbPolling = False
        gbOutput = False
        gLogOn = 0
        gAlarmEnable = 0
        gEnableControl = 0
        TCP_On = 0
        RegTimer = 0
        ' Closes, through the program's own sample-count stop, a log file left open by a test that
        ' failed while logging.
        If gLogOn <> 0 Then
            gLogMode = 0
            gLogSampleNo = 1
            gLogSamples = 1
            CheckLogStatus()
        End If
        gLogSampleNo = 0
        gLogSamples = 0
        Array.Clear(ModbusRecord, 0, ModbusRecord.Length)
        Fallback.Start()
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
        File.Delete(Path.Combine(ExeFolder, "directory.suf"))
    End Sub

    ''' <summary>
    ''' Calls a form's private handler, such as a timer's Tick or a button's Click.
    ''' </summary>
    Friend Function Invoke(ByVal Target As Object, ByVal Handler As String, ParamArray Args() As Object) As Object
        Dim Method As MethodInfo = Target.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If Args.Length = 0 AndAlso Method.GetParameters().Length = 2 Then Args = New Object() {Target, EventArgs.Empty}
        Return Method.Invoke(Target, Args)
    End Function

    ''' <summary>
    ''' Runs Job while a timer answers every message box it shows (and its input boxes with
    ''' Inputs, in turn), waits for at least Expected
    ''' boxes (those raised later by the socket's events too), and returns their texts.
    ''' </summary>
    Friend Function Answering(ByVal Job As Action, Optional ByVal Expected As Integer = 0, Optional ByVal Answer As DialogResult = DialogResult.OK, Optional ByVal OnTick As Action = Nothing, Optional ByVal Inputs As String() = Nothing) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Answered As New HashSet(Of Form)
        Dim Typed As New Queue(Of String)(If(Inputs, {}))
        Using Closer As New Timer With {.Interval = 20}
            AddHandler Closer.Tick, Sub()
                                        If OnTick IsNot Nothing Then OnTick()
                                        For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            ' An InputBox is a plain form with a text box and OK.
                                            If Box.GetType() Is GetType(Form) AndAlso Typed.Count > 0 AndAlso Answered.Add(Box) Then
                                                Box.Controls.OfType(Of TextBox)().First().Text = Typed.Dequeue()
                                                Box.Controls.OfType(Of Button)().First(Function(Ok) Ok.Text = "OK").PerformClick()
                                            End If
                                            If Box.GetType().Name = "MessageBoxForm" AndAlso Answered.Add(Box) Then
                                                Texts.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
                                                Box.DialogResult = Answer
                                            End If
                                        Next
                                    End Sub
            Closer.Start()
            Job()
            WaitFor(Function() Texts.Count >= Expected)
        End Using
        Return Texts
    End Function

    ''' <summary>
    ''' Runs Job, answering its file dialog with FileName (Nothing cancels it), its input boxes with
    ''' Inputs and its message boxes with OK; returns the message boxes' texts.
    ''' </summary>
    Friend Function ChoosingFile(ByVal Dialog As FileDialog, ByVal FileName As String, ByVal Job As Action, ParamArray Inputs() As String) As List(Of String)
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Return Answering(Job, Inputs:=Inputs, OnTick:=Sub()
                                          Dim Shown As Form = GetType(CommonDialog).GetField("form", Flags).GetValue(Dialog)
                                          If Shown Is Nothing OrElse Not Shown.Visible Then Exit Sub
                                          If FileName Is Nothing Then
                                              CType(GetType(FileDialog).GetField("cancelButton", Flags).GetValue(Dialog), Button).PerformClick()
                                          Else
                                              CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Dialog), ComboBox).Text = FileName
                                              CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Dialog), Button).PerformClick()
                                          End If
                                      End Sub)
    End Function

    ''' <summary>
    ''' Lets events run, and EachPass with them, until Condition holds; fails after 15 seconds.
    ''' </summary>
    Friend Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal EachPass As Action = Nothing)
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        Do
            If EachPass IsNot Nothing Then EachPass()
            Application.DoEvents()
            If Condition() Then Exit Sub
            Threading.Thread.Sleep(5)
        Loop While Waited.Elapsed.TotalSeconds < 15
        Assert.True(Condition(), "condition not met within 15 s")
    End Sub

    ''' <summary>
    ''' The splash and the main window as the program starts them, with the main window's timers
    ''' stopped so that each test drives their Tick handlers itself.
    ''' </summary>
    Friend Function StartMain() As mainFrm
        FreshStart()
        My.Forms.TitleScreenFrm.Show()
        Dim Main As mainFrm = My.Forms.mainFrm
        Main.Show()
        Main.PollTimer.Enabled = False
        Main.IOPeriodTimer.Enabled = False
        Return Main
    End Function

    ''' <summary>
    ''' Runs IOPeriodTimer's work (trends, logging, controls, alarms) Seconds times, a new second each.
    ''' </summary>
    Friend Sub Seconds(ByVal Main As mainFrm, ByVal Count As Integer)
        For Second As Integer = 1 To Count
            gOldTime = -1
            Invoke(Main, "IOPeriodTimer_Tick")
        Next
    End Sub

    ''' <summary>
    ''' Setup > Communications > Comm Port: Modbus TCP to 127.0.0.1 and Port, then Exit.
    ''' </summary>
    Friend Function OpenLink(ByVal Port As Integer) As List(Of String)
        Dim Setup As CommPortSetup = My.Forms.CommPortSetup
        Setup.Show()
        Setup.RBModbusTCP.Checked = True
        Setup.TxtIPAddress.Text = "127.0.0.1"
        Setup.TxtPort.Text = Port
        Return Answering(Sub() Setup.cmdExit.PerformClick(), 1)
    End Function

    ''' <summary>
    ''' Gives tag N a register of device 1, scaled raw 0..Raw2 to 0..Eng2.
    ''' </summary>
    Friend Sub DefineTag(ByVal N As Integer, ByVal Name As String, ByVal IOType As Integer, ByVal IONo As Integer, Optional ByVal Raw2 As Single = 1, Optional ByVal Eng2 As Single = 1)
        IOVRecord(N).TagName = Name
        IOVRecord(N).ModbusAddr = 1
        IOVRecord(N).IOType = IOType
        IOVRecord(N).IONo = IONo
        IOVRecord(N).AnOrDig = If(IOType = COIL OrElse IOType = INPSTATUS OrElse IOType >= HOLDREG_BIT, DIGITAL, ANALOG)
        IOVRecord(N).m = Eng2 / Raw2
        IOVRecord(N).c = 0
        IOVRecord(N).Value = 0
        LoadAndSortDbIndex()
    End Sub

End Module
