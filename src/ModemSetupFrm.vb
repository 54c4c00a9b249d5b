''' <summary>
''' Edits modem control strings (initialise, dial, hangup), which all entries share, plus up to ten
''' name/phone pairs. These are read from an ini file in the current directory on Load and rewritten
''' by Save. Next and Previous copy the text boxes into the fields before moving ModemPtr and
''' redisplaying, so edits to a slot survive navigation. Connect and Disconnect only set DialStep.
''' TimerDial then drives mainFrm.CommPort through the dial steps (1–4) or the hangup steps (10–11),
''' one tick at a time, and returns DialStep to 0 when idle. Both buttons refuse to act while
''' gbPolling is set.
''' </summary>
Public Class ModemSetupFrm
    ''' <summary>
    ''' The three command strings are single values shared by every slot; only name and phone are
    ''' stored per slot.
    ''' </summary>
    Dim sInit As String, sDialup As String, sHangup As String
    ''' <summary>
    ''' An upper bound of 9 gives ten slots, 0 through 9, selected by ModemPtr.
    ''' </summary>
    Dim sName(9) As String, sPhone(9) As String
    Dim sFile As String, FNo As Integer
    ''' <summary>
    ''' DialStep is the timer state: 0 is idle, 1–4 is dialing and 10–11 is hanging up.
    ''' </summary>
    Dim ModemPtr As Object, DialStep As Integer
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()

    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        'DialStep = 1 to start the Dial Process
        If gbPolling Then
            MsgBox("Polling must be switched off before DialUp")
            Exit Sub
        End If
        ' Dials with the strings on screen, saved or not.
        sInit = txtInitString.Text
        sDialup = txtDialString.Text
        ' Step 3 of the timer dials sPhone(ModemPtr), not the text box, so the number must be
        ' copied into the slot here.
        sPhone(ModemPtr) = txtPhone.Text
        ' This only arms the sequence; all serial traffic happens on later TimerDial ticks.
        DialStep = 1
    End Sub

    Private Sub cmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisconnect.Click
        If gbPolling Then
            MsgBox("Polling must be switched off before Hangup")
            Exit Sub
        End If
        'DialStep = 10 to start the Hangup Process
        sHangup = txtHangupString.Text
        DialStep = 10
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Saving the screen into the arrays before moving matters, because DisplayModem then
        ' overwrites the boxes with the new slot.
        If ModemPtr < 9 Then
            sInit = txtInitString.Text
            sDialup = txtDialString.Text
            sHangup = txtHangupString.Text
            sName(ModemPtr) = txtName.Text
            sPhone(ModemPtr) = txtPhone.Text
            ModemPtr = ModemPtr + 1
            DisplayModem()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' Mirrors Next, stopping at slot 0 instead of slot 9.
        If ModemPtr > 0 Then
            sInit = txtInitString.Text
            sDialup = txtDialString.Text
            sHangup = txtHangupString.Text
            sName(ModemPtr) = txtName.Text
            sPhone(ModemPtr) = txtPhone.Text
            ModemPtr = ModemPtr - 1
            DisplayModem()
        End If
    End Sub

    Private Sub ModemSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i1 As Integer, A1, Res As String
        'Message to Switch off Polling as Dial not possible if Polling is active

        If gbPolling Then
            MsgBox("Polling must be switched off communications to Modem")
        End If
        ModemPtr = 0
        'Browse for file "TELRIRIX_MODEM.INI"
        A1 = CurDir() & "\"
        sFile = A1 & "TELRIRIX_Modem.ini"

        ' Dir returns the bare file name when it exists and an empty string otherwise; either
        ' failed check leaves the fields blank.
        Res = Dir(sFile, FileAttribute.Normal)
        i1 = InStr(1, sFile, Res, CompareMethod.Text)
        If (i1 = 0) Or (Res = "") Then
            Exit Sub
        End If
        On Error GoTo Errorreading
        FNo = FreeFile()
        'Open And Read Modem File
        FileOpen(FNo, sFile, OpenMode.Input)

        ' Slot fills slots in file order; an eleventh PHONE line would index past 9 and jump to
        ' Errorreading.
        Dim Slot As Integer, Part1, Part2 As String, ML As Integer
        While Not (EOF(FNo))
            Part1 = LineInput(FNo)
            'Look for ":INITIALISATION,String
            Part2 = ":INITIALISATION"
            ' Each line is tested against every tag independently. The value is whatever follows
            ' the first comma, trimmed: ":DIALSTRING, ATDT" has its comma at position 12, so Mid
            ' from 13 gives "ATDT".
            ML = InStr(1, Part1, Part2, CompareMethod.Text)
            If ML > 0 Then
                ML = InStr(1, Part1, ",", CompareMethod.Text)
                sInit = Trim(Mid(Part1, ML + 1))
            End If
            Part2 = ":DIALSTRING"
            ML = InStr(1, Part1, Part2, CompareMethod.Text)
            If ML > 0 Then
                ML = InStr(1, Part1, ",", CompareMethod.Text)
                sDialup = Trim(Mid(Part1, ML + 1))
            End If
            'Look for ":HANGUP,String
            Part2 = "HANGUP"
            ML = InStr(1, Part1, Part2, CompareMethod.Text)
            If ML > 0 Then
                ML = InStr(1, Part1, ",", CompareMethod.Text)
                sHangup = Trim(Mid(Part1, ML + 1))
            End If
            'Look for "PHONE tag
            Part2 = "PHONE"
            ML = InStr(1, Part1, Part2, CompareMethod.Text)
            If ML > 0 Then
                ML = InStr(1, Part1, ",", CompareMethod.Text)
                Part2 = Trim(Mid(Part1, ML + 1))
                ML = InStr(1, Part2, ",", CompareMethod.Text)
                ' InStr is 1-based but Substring is 0-based, hence ML - 1. For ":PHONE, Office,
                ' 5551234", Part2 is "Office, 5551234" and ML is 7, giving "Office" and "5551234".
                sName(Slot) = Trim(Part2.Substring(0, ML - 1))
                sPhone(Slot) = Trim(Mid(Part2, ML + 1))
                Slot = Slot + 1
            End If
        End While
        'Display Initial Modem Parameters
        txtInitString.Text = sInit
        txtDialString.Text = sDialup
        txtHangupString.Text = sHangup
        txtName.Text = sName(0)
        txtPhone.Text = sPhone(0)
        FileClose(FNo)
        Exit Sub

Errorreading:
        MsgBox("Cannot open Modem.ini file")
        FileClose(FNo)
    End Sub
    Private Sub DisplayModem()
        txtInitString.Text = sInit
        txtDialString.Text = sDialup
        txtHangupString.Text = sHangup
        txtName.Text = sName(ModemPtr)
        txtPhone.Text = sPhone(ModemPtr)
    End Sub

    Private Sub TimerDial_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDial.Tick
        ' Static values persist between ticks. Counter is reset on entering each waiting step, so
        ' timeouts are counted in ticks.
        Static Counter As Integer
        Static temp As String
        Dim Received As String
        If DialStep <> 0 Then
            If Not mainFrm.CommPort.IsOpen Then
                MsgBox("Port is not Open. Select Option Setup-Comms-CommPort on Main Menu")
                DialStep = 0
                Exit Sub
            End If
        End If
        ' The If blocks run in sequence within one tick, so a step that advances DialStep lets the
        ' next block run immediately. Step 1 and the first count of step 2 share a tick, and on
        ' the fourth count steps 3 and 4 follow in that same tick.
        If DialStep = 1 Then
            mainFrm.CommPort.Write(sInit & vbCrLf)
            DialStep = 2
            Counter = 0
            lblStatus.Text = "Initialisation"
            temp = ""
        End If
        If DialStep = 2 Then
            Counter = Counter + 1

            While mainFrm.CommPort.BytesToRead > 0
                ' The reply is read byte by byte and accumulated, so the label shows the whole
                ' reply so far.
                Received = Chr(mainFrm.CommPort.ReadByte())
                temp = temp & Received
                lblStatus.Text = temp
            End While
            If Counter = 4 Then
                DialStep = 3
            End If
        End If
        If DialStep = 3 Then
            mainFrm.CommPort.Write(sDialup & sPhone(ModemPtr) & vbCrLf)

            DialStep = 4
            Counter = 0
            lblStatus.Text = "Dialing"
        End If
        If DialStep = 4 Then
            Counter = Counter + 1
            Dim tempb As Boolean
            tempb = mainFrm.CommPort.CDHolding
            ' Carrier ends the step; without it, the 90th tick reports the failure.
            If tempb Then
                lblStatus.Text = "Connection Made"
                DialStep = 0
            ElseIf Counter = 90 Then
                DialStep = 0
                lblStatus.Text = "Connection Failed"
            End If
        End If
        If DialStep = 10 Then
            mainFrm.CommPort.Write(sHangup)
            DialStep = 11
            Counter = 0
            lblStatus.Text = "Hanging Up"
        End If
        If DialStep = 11 Then
            Counter = Counter + 1
            Dim tempb As Boolean
            tempb = mainFrm.CommPort.CDHolding
            ' Hangup succeeds as soon as carrier detect drops; otherwise it gives up after 20
            ' ticks.
            If Not tempb Then
                lblStatus.Text = "Hangup Succeeded"
                DialStep = 0
            ElseIf Counter = 20 Then
                lblStatus.Text = "Hangup Failed"
                DialStep = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' The whole file is rewritten at sFile, which Load sets even when no file was found.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i2 As Integer, sLine As String
        sInit = txtInitString.Text
        sDialup = txtDialString.Text
        sHangup = txtHangupString.Text
        sName(ModemPtr) = txtName.Text
        sPhone(ModemPtr) = txtPhone.Text
        FNo = FreeFile()
        FileOpen(FNo, sFile, OpenMode.Output)

        sLine = ";The Modem Setup file for the TELRIRIX-MODBUS Program"
        PrintLine(FNo, sLine)
        ' Each line uses the tag-comma-value layout that Load parses.
        sLine = ":INITIALISATION" & ", " & txtInitString.Text
        PrintLine(FNo, sLine)
        sLine = ":DIALSTRING" & ", " & txtDialString.Text
        PrintLine(FNo, sLine)
        sLine = ":HANGUP" & ", " & txtHangupString.Text
        PrintLine(FNo, sLine)
        ' All ten slots are written. An empty slot gives ":PHONE, , ", which Load reads back as an
        ' empty name and phone.
        For i2 = 0 To 9
            sLine = ":PHONE" & ", " & sName(i2) & ", " & sPhone(i2)
            PrintLine(FNo, sLine)
        Next
        FileClose(FNo)
    End Sub

End Class
