''' <summary>
''' Shows one screen at a time of configured readings, with 20 analog rows and 14 digital rows, and
''' lets the operator write new values to writable tags. Each row's ScreenRecord entry holds a
''' TagNumber that picks an IOVRecord entry. DisplayScreen lays out labels, units and colours
''' whenever ScreenNo changes, and the timer then calls DisplayValues to refresh only the values. An
''' analog edit is tracked through the row's TxtEdit flag and committed from LostFocus after Enter,
''' while a checkbox change is queued at once. A queued write sets NewValue and WriteValue on the
''' tag and raises gbOutput, which pauses the timed refresh.
''' </summary>
Public Class ViewReadingsFrm

    ''' <summary>
    ''' Current screen, kept between 1 and NUM_SCREENS by every handler that changes it, and used as
    ''' the first index into ScreenRecord and ScreenTitle.
    ''' </summary>
    Private ScreenNo As Integer

    ''' <summary>
    ''' Text an analog value box held when it took focus; Escape puts it back.
    ''' </summary>
    Private OldText As String
    Private OldTxtAn(20) As String

    ''' <summary>
    ''' Scratch control references reused by each row of the display loops, so they hold no state
    ''' between calls.
    ''' </summary>
    Private tempTxtTag As TextBox
    Private tempTxtVal As TextBox
    Private tempTxtUnits As TextBox
    Private tempChkbox As CheckBox
    ''' <summary>
    ''' Set by Enter in an analog box so that the following LostFocus call commits the typed value;
    ''' a plain loss of focus leaves it False and writes nothing.
    ''' </summary>
    Private BEntered As Boolean

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    Private Sub cboGoToScreen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoToScreen.SelectedIndexChanged

        ' Items are built by DisplayScreen as "number-title", so the digits before the first dash
        ' give the screen; for "3-Pumps" Position is 2 and Mid returns "3".
        Dim Position As Integer = InStr(1, cboGoToScreen.Text, "-", CompareMethod.Text)
        If Position > 0 Then
            Dim GoToScreenNo As Integer = Mid$(cboGoToScreen.Text, 1, Position - 1)
            If GoToScreenNo > 0 And GoToScreenNo <= NUM_SCREENS Then
                ScreenNo = GoToScreenNo
                DisplayScreen()
            End If
        End If

    End Sub

    Private Sub cmdJump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJump.Click

        ' A Jump of 0 means this screen has no linked screen, so the button does nothing.
        If ScreenTitle(ScreenNo).Jump <> 0 Then
            Dim GoToScreenNo As Integer = ScreenTitle(ScreenNo).Jump
            If GoToScreenNo > 0 And GoToScreenNo <= NUM_SCREENS Then
                ScreenNo = GoToScreenNo
                DisplayScreen()
            End If
        End If

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        ' Steps forward and wraps from the last screen back to screen 1.
        ScreenNo = ScreenNo + 1
        If ScreenNo > NUM_SCREENS Then
            ScreenNo = 1
        End If
        DisplayScreen()

    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click

        ' Steps back and wraps from screen 1 to the last screen.
        ScreenNo = ScreenNo - 1
        If ScreenNo <= 0 Then
            ScreenNo = NUM_SCREENS
        End If
        DisplayScreen()

    End Sub

    Private Sub ViewReadingsFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form always opens on screen 1.
        ScreenNo = 1
        DisplayScreen()

    End Sub

    Private Sub ReadTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadTimer.Tick

        ' Logging shows ON only when gLogOn is nonzero and gStartLog is exactly 1.
        If gLogOn <> 0 And gStartLog = 1 Then
            lblLogState.ForeColor = Color.Green
            lblLogState.Text = "ON"
        Else
            lblLogState.ForeColor = Color.Red
            lblLogState.Text = "OFF"
        End If

        ' While gbOutput is set by a queued write, values are not redrawn; the refresh resumes
        ' once the flag is cleared.
        If Not gbOutput Then DisplayValues()

    End Sub

    ''' <summary>
    ''' Updates only the values of the current screen, leaving labels, units and visibility as
    ''' DisplayScreen set them.
    ''' </summary>
    Private Sub DisplayValues()

        'Analogs
        Dim index As Integer
        For index = 1 To 20
            tempTxtTag = DirectCast(GetControlByName("txtValAn" & index), TextBox)
            ' A row whose box is being edited (TxtEdit -1) is skipped, so the timer does not
            ' overwrite what the operator is typing.
            If ScreenRecord(ScreenNo, index).TxtEdit = 0 Then
                Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
                If tag > 0 Then
                    Dim DevNumber As Integer = IOVRecord(tag).ModbusAddr
                    ' A red value means the tag's Modbus device reports CommsOK = 0; with no
                    ' device number the colour is left unchanged.
                    If DevNumber > 0 Then
                        If ModbusRecord(DevNumber).CommsOK = 0 Then
                            tempTxtTag.ForeColor = Color.Red
                        Else
                            tempTxtTag.ForeColor = Color.Black
                        End If
                    End If
                End If
                If tag > 0 Then
                    tempTxtTag.Text = Str(IOVRecord(tag).Value)
                Else
                    tempTxtTag.Text = ""
                End If
            End If
        Next index

        'Digitals
        For index = 21 To 34
            ' Rows 21 to 34 map to controls 1 to 14, so row 21 uses txtValDig1 and chkDig1.
            tempTxtTag = DirectCast(GetControlByName("txtValDig" & (index - 20)), TextBox)
            tempChkbox = DirectCast(GetControlByName("chkDig" & (index - 20)), CheckBox)
            Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
            ' Readings and constants, as DisplayScreen takes them.
            If tag < 0 Or tag > TOT_NUM_IOV Then tag = 0
            If tag > 0 Then
                Dim DevNumber As Integer = IOVRecord(tag).ModbusAddr
                If DevNumber > 0 Then
                    If ModbusRecord(DevNumber).CommsOK = 0 Then
                        tempTxtTag.ForeColor = Color.Red
                    Else
                        tempTxtTag.ForeColor = Color.Black
                    End If
                End If
            End If
            If tag > 0 Then
                ' Zero shows DigValue1 unticked and any other value shows DigValue2 ticked;
                ' setting Checked here raises chkDig_CheckedChanged, which exits because the tick
                ' already matches Value.
                If IOVRecord(tag).Value = 0 Then
                    tempTxtTag.Text = IOVRecord(tag).DigValue1
                    tempChkbox.Checked = False
                Else
                    tempTxtTag.Text = IOVRecord(tag).DigValue2
                    tempChkbox.Checked = True
                End If
            Else
                tempTxtTag.Text = ""
                tempChkbox.Checked = False
            End If
        Next index

    End Sub

    ''' <summary>
    ''' Redraws the whole current screen: navigation list, caption, log state, and every analog and
    ''' digital row.
    ''' </summary>
    Private Sub DisplayScreen()

        cboGoToScreen.Items.Clear()
        Dim index As Integer
        Dim txt As String
        ' The list is rebuilt on each redraw; a screen with an empty title is listed as
        ' "n-Screen".
        For index = 1 To NUM_SCREENS
            If ScreenTitle(index).Title = "" Then
                txt = index & "-" & "Screen"
            Else
                txt = index & "-" & ScreenTitle(index).Title
            End If
            cboGoToScreen.Items.Add(txt)
        Next index
        ' txt is reused below as a prefix for row labels, so it is cleared here to leave each
        ' label as the plain IOVRecord label.
        txt = ""

        ' The caption and the title box show the title of the screen now selected, not of any list
        ' item.
        Me.Text = "Screen " & ScreenNo & "     " & ScreenTitle(ScreenNo).Title

        If gLogOn <> 0 And gStartLog = 1 Then
            lblLogState.ForeColor = Color.Green
            lblLogState.Text = "ON"
        Else
            lblLogState.ForeColor = Color.Red
            lblLogState.Text = "OFF"
        End If

        txtScreenTitle.Text = ScreenTitle(ScreenNo).Title

        'Analogs
        For index = 1 To 20
            tempTxtTag = DirectCast(GetControlByName("txtTagAn" & index), TextBox)
            tempTxtVal = DirectCast(GetControlByName("txtValAn" & index), TextBox)
            tempTxtUnits = DirectCast(GetControlByName("txtAnUnits" & index), TextBox)
            ' Clearing TxtEdit for every row drops any edit in progress from the previous screen,
            ' so DisplayValues refreshes all rows.
            ScreenRecord(ScreenNo, index).TxtEdit = 0
            ' A yellow background marks a row the operator may write; white rows are read only.
            If Not ScreenRecord(ScreenNo, index).ReadWrite Then
                tempTxtVal.BackColor = Color.White
            Else
                tempTxtVal.BackColor = Color.Yellow
            End If
            Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
            ' A tag number outside 1 to TOT_NUM_IOV is treated as 0, an empty row, so IOVRecord is
            ' never indexed out of range here.
            If tag < 0 Or tag > TOT_NUM_IOV Then tag = 0
            If tag > 0 Then
                tempTxtTag.Visible = True
                tempTxtVal.Visible = True
                tempTxtUnits.Visible = True
                tempTxtTag.Text = txt & IOVRecord(tag).label
                tempTxtVal.Text = Str(IOVRecord(tag).Value)
                tempTxtUnits.Text = IOVRecord(tag).Units
            Else
                tempTxtTag.Text = ""
                tempTxtVal.Text = ""
                tempTxtUnits.Text = ""
            End If
        Next index

        'Digitals
        For index = 21 To 34
            tempTxtTag = DirectCast(GetControlByName("txtTagDig" & (index - 20)), TextBox)
            tempTxtVal = DirectCast(GetControlByName("txtValDig" & (index - 20)), TextBox)
            tempChkbox = DirectCast(GetControlByName("chkDig" & (index - 20)), CheckBox)
            ScreenRecord(ScreenNo, index).TxtEdit = 0
            If Not ScreenRecord(ScreenNo, index).ReadWrite Then
                tempTxtVal.BackColor = Color.White
            Else
                tempTxtVal.BackColor = Color.Yellow
            End If
            Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
            If tag < 0 Or tag > TOT_NUM_IOV Then tag = 0
            If tag > 0 Then
                tempTxtTag.Visible = True
                tempTxtVal.Visible = True
                tempChkbox.Visible = True
                tempTxtTag.Text = txt & IOVRecord(tag).label
                If IOVRecord(tag).Value = 0 Then
                    tempTxtVal.Text = IOVRecord(tag).DigValue1
                    tempChkbox.Checked = False
                Else
                    tempTxtVal.Text = IOVRecord(tag).DigValue2
                    tempChkbox.Checked = True
                End If
            Else
                tempTxtTag.Text = ""
                tempTxtVal.Text = ""
                tempChkbox.Checked = False
            End If
        Next index

    End Sub

    ''' <summary>
    ''' Searches only the form's direct child controls by exact name and returns Nothing if none
    ''' matches; a control placed inside a panel or group box would not be found.
    ''' </summary>
    Private Function GetControlByName(ByVal strName As String) As Control

        Dim ctrlFound As Control
        For Each ctrlFound In Me.Controls
            If ctrlFound.Name = strName Then Return ctrlFound
        Next
        Return Nothing

    End Function

    Private Sub txtValAn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtValAn1.GotFocus, txtValAn2.GotFocus, txtValAn3.GotFocus, txtValAn4.GotFocus, txtValAn5.GotFocus, _
            txtValAn6.GotFocus, txtValAn7.GotFocus, txtValAn8.GotFocus, txtValAn9.GotFocus, txtValAn10.GotFocus, _
            txtValAn11.GotFocus, txtValAn12.GotFocus, txtValAn13.GotFocus, txtValAn14.GotFocus, txtValAn15.GotFocus, _
            txtValAn16.GotFocus, txtValAn17.GotFocus, txtValAn18.GotFocus, txtValAn19.GotFocus, txtValAn20.GotFocus
        ' The row number follows the eight-character prefix, so "txtValAn12" gives 12.
        Dim index As Integer = Val(sender.Name.ToString.Substring(8).Trim)
        If ScreenRecord(ScreenNo, index).TxtEdit = 0 Then

            Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
            ' On the first focus of an edit, NewValue starts from the current reading.
            IOVRecord(tag).NewValue = IOVRecord(tag).Value

        End If
        ' Marks the row as being edited so DisplayValues stops refreshing this box.
        ScreenRecord(ScreenNo, index).TxtEdit = -1
        OldText = sender.Text

    End Sub

    Private Sub txtValAn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
            txtValAn1.KeyDown, txtValAn2.KeyDown, txtValAn3.KeyDown, txtValAn4.KeyDown, txtValAn5.KeyDown, _
            txtValAn6.KeyDown, txtValAn7.KeyDown, txtValAn8.KeyDown, txtValAn9.KeyDown, txtValAn10.KeyDown, _
            txtValAn11.KeyDown, txtValAn12.KeyDown, txtValAn13.KeyDown, txtValAn14.KeyDown, txtValAn15.KeyDown, _
            txtValAn16.KeyDown, txtValAn17.KeyDown, txtValAn18.KeyDown, txtValAn19.KeyDown, txtValAn20.KeyDown

        Dim index As Integer = Val(sender.Name.ToString.Substring(8).Trim)
        ' Enter commits at once by calling LostFocus directly, while focus stays in the box.
        If e.KeyCode = Keys.Enter Then
            BEntered = True
            txtValAn_LostFocus(sender, Nothing)
        End If
        ' Escape restores the text saved at GotFocus and keeps focus, leaving the row in edit
        ' mode.
        If e.KeyCode = Keys.Escape Then
            sender.Text = OldText
            sender.Focus()
        End If

    End Sub

    Private Sub txtValAn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtValAn1.LostFocus, txtValAn2.LostFocus, txtValAn3.LostFocus, txtValAn4.LostFocus, txtValAn5.LostFocus, _
            txtValAn6.LostFocus, txtValAn7.LostFocus, txtValAn8.LostFocus, txtValAn9.LostFocus, txtValAn10.LostFocus, _
            txtValAn11.LostFocus, txtValAn12.LostFocus, txtValAn13.LostFocus, txtValAn14.LostFocus, txtValAn15.LostFocus, _
            txtValAn16.LostFocus, txtValAn17.LostFocus, txtValAn18.LostFocus, txtValAn19.LostFocus, txtValAn20.LostFocus

        ' Any runtime error while committing shows a message box instead of propagating.
        On Error GoTo err_handler

        Dim index As Integer = Val(sender.Name.ToString.Substring(8).Trim)
        Dim tag As Integer = ScreenRecord(ScreenNo, index).TagNumber
        ' When focus later leaves after an Enter commit, TxtEdit is already 0, so the write is not
        ' repeated, and an Enter that finds nothing to commit is dropped.
        If ScreenRecord(ScreenNo, index).TxtEdit = 0 Then BEntered = False : Exit Sub
        ' Nothing is written unless Enter started this call, the tag is set, the row is writable
        ' and the text is numeric; any other path only ends the edit.
        If BEntered Then
            If tag > 0 And ScreenRecord(ScreenNo, index).ReadWrite Then
                If IsNumeric(sender.Text) Then
                    ' And binds tighter than Or, so this accepts types from HOLDREG through
                    ' HOLDREG_REV_FP, or DAQVARIABLE, or HOLDREG_SIGN.
                    If IOVRecord(tag).IOType >= HOLDREG And IOVRecord(tag).IOType <= HOLDREG_REV_FP _
                          Or IOVRecord(tag).IOType = DAQVARIABLE Or IOVRecord(tag).IOType = HOLDREG_SIGN Then
                        ' Val reads the leading number of the text as a Double.
                        Dim tempval = Val(sender.Text)
                        'write value direct to holding registers
                        If IOVRecord(tag).IOType = DAQVARIABLE Then
                            ' A variable is stored straight into Value, unscaled, and no device write
                            ' is queued.
                            IOVRecord(tag).Value = tempval
                        End If
                        'Modbus write
                        If IOVRecord(tag).IOType = HOLDREG Then
                            ' The entered value is turned into a raw register value by undoing the
                            ' linear scaling; with m = 0.1 and c = 0, entering 25 gives 250.
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            ' Only raw values from 0 up to but not including 65535 are queued;
                            ' anything else is dropped without a message.
                            If tempval >= 0 And tempval < 65535 Then
                                IOVRecord(tag).NewValue = tempval
                                IOVRecord(tag).WriteValue = True
                                gbOutput = True
                            End If
                        End If
                        If IOVRecord(tag).IOType = HOLDREG_SIGN Then
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            ' A negative raw value is stored as its 16-bit two's complement, so -1
                            ' becomes 65535 and -100 becomes 65436; values below -65536 stay
                            ' negative and fail the next check.
                            If tempval < 0 Then
                                tempval = tempval + 65536
                            End If
                            If tempval >= 0 And tempval < 65536 Then
                                IOVRecord(tag).NewValue = tempval
                                IOVRecord(tag).WriteValue = True
                                gbOutput = True
                            End If
                        End If
                        ' The long and float types use the same scaling but are queued without a
                        ' range check.
                        If IOVRecord(tag).IOType = HOLDREG_LONG Then
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            IOVRecord(tag).NewValue = tempval
                            IOVRecord(tag).WriteValue = True
                            gbOutput = True
                        End If
                        If IOVRecord(tag).IOType = HOLDREG_REV_LONG Then
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            IOVRecord(tag).NewValue = tempval
                            IOVRecord(tag).WriteValue = True
                            gbOutput = True
                        End If
                        If IOVRecord(tag).IOType = HOLDREG_FP Then
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            IOVRecord(tag).NewValue = tempval
                            IOVRecord(tag).WriteValue = True
                            gbOutput = True
                        End If
                        If IOVRecord(tag).IOType = HOLDREG_REV_FP Then
                            tempval = (tempval - IOVRecord(tag).c) / IOVRecord(tag).m
                            IOVRecord(tag).NewValue = tempval
                            IOVRecord(tag).WriteValue = True
                            gbOutput = True
                        End If
                    End If
                End If
            End If
            BEntered = False
        End If
        ' Ending the edit here lets the next refresh replace the box text with the current
        ' reading, which is how rejected or unentered text disappears.
        ScreenRecord(ScreenNo, index).TxtEdit = 0
        Exit Sub
err_handler:
        MsgBox("Write Analog Error - " & Err.Description)

    End Sub

    Private Sub chkDig_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            chkDig1.CheckedChanged, chkDig2.CheckedChanged, chkDig3.CheckedChanged, chkDig4.CheckedChanged, _
            chkDig5.CheckedChanged, chkDig6.CheckedChanged, chkDig7.CheckedChanged, chkDig8.CheckedChanged, _
            chkDig9.CheckedChanged, chkDig10.CheckedChanged, chkDig11.CheckedChanged, chkDig12.CheckedChanged, _
            chkDig13.CheckedChanged, chkDig14.CheckedChanged

        ' The row follows the six-character prefix, so "chkDig7" gives 7, which is row 27 of
        ' ScreenRecord.
        Dim index As Integer = Val(sender.Name.ToString.Substring(6).Trim)
        Dim Dindex As Integer = index + 20
        Dim tag As Integer = ScreenRecord(ScreenNo, Dindex).TagNumber
        ' Converting True to Single gives -1 and False gives 0.
        Dim CheckValue As Single = CType(sender.Checked, Single)
        If tag > 0 Then
            ' A tick that already matches the stored value, as set by the display code, causes no
            ' write.
            If CheckValue = False And IOVRecord(tag).Value = 0 Then
                Exit Sub
            ElseIf Not CheckValue = False And IOVRecord(tag).Value <> 0 Then
                Exit Sub
            End If
        End If
        If tag > 0 And ScreenRecord(ScreenNo, Dindex).ReadWrite Then
            ' Only coils, variables and holding register bits can be written from a checkbox.
            ' Other types just show the new tick without writing anything.
            If IOVRecord(tag).IOType = COIL Or IOVRecord(tag).IOType = DAQVARIABLE Or IOVRecord(tag).IOType = HOLDREG_BIT Then
                CheckValue = CType(sender.Checked, Single)
                ' The -1 from a True tick is normalised to 1 before it is stored or queued.
                If CheckValue <> False Then
                    CheckValue = 1
                End If
                'write value direct to holding registers
                If IOVRecord(tag).IOType = DAQVARIABLE Then
                    ' A variable takes the new state directly with no device write, while coils
                    ' and register bits are queued through NewValue and WriteValue.
                    IOVRecord(tag).Value = CheckValue
                End If
                If IOVRecord(tag).IOType = COIL Then
                    IOVRecord(tag).NewValue = CheckValue
                    IOVRecord(tag).WriteValue = True
                    gbOutput = True
                End If
                If IOVRecord(tag).IOType = HOLDREG_BIT Then
                    IOVRecord(tag).NewValue = CheckValue
                    IOVRecord(tag).WriteValue = True
                    gbOutput = True
                End If
            End If
        End If

    End Sub

End Class
