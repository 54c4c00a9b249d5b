''' <summary>
''' Edits the shared logging settings: a mode (sample count, tag condition or time window) plus each
''' mode's parameters, all held in g-prefixed globals. On load the form copies those globals into
''' its controls and disables the fields of the modes not in use. The three radio-button handlers
''' then switch those field groups on and off as the choice changes. The exit button writes the
''' controls back in a fixed order (mode, sample count, tag trigger, then times) and keeps the form
''' open only when a field of the selected mode fails its check.
''' </summary>
Public Class LogConditionsFrm


    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Dim StopVal, StartVal As Single
        Dim StartHour, StartMins, StartColon As Integer
        Dim StopHour, StopMins, StopColon As Integer
        Dim ErrCount As Integer
        Dim CName As String
        Dim IONo As Integer

        ' -1 means no error yet; any failed check sets 0, and the value is reset to -1 before each
        ' later group of checks.
        ErrCount = -1
        ' The buttons are exclusive, so at most one of these tests sets gLogMode; if none is
        ' checked the previous mode stays.
        If rbSamples.Checked Then
            'Number of Samples Option
            gLogMode = 0

        End If
        If rbTag.Checked Then
            'Tag Condition
            gLogMode = 1

        End If
        If rbTime.Checked Then
            'Time Period
            gLogMode = 2

        End If
        If txtSamples.Text <> "" Then
            ' Val reads only a leading number, so "12abc" gives 12, while the IsNumeric test below
            ' rejects that text with the same message.
            gLogSampleNo = Val(txtSamples.Text)
            If gLogSampleNo < 0 Then
                MsgBox("Sample Number must be between 0 and 32000" & Chr(13) & "Enter 0 for continuous sampling", MsgBoxStyle.OkOnly, "ERROR")
                ErrCount = 0

            End If
            If IsNumeric(txtSamples.Text) = False Then
                MsgBox("Sample Number must be between 0 and 32000" & Chr(13) & "Enter 0 for continuous sampling", MsgBoxStyle.OkOnly, "ERROR")
                ErrCount = 0

            End If
        Else
            ' An empty sample box is an error only in sample mode, where it exits at once.
            If gLogMode = 0 Then
                MsgBox("Enter Number of Samples", MsgBoxStyle.OkOnly, "ERROR")
                Exit Sub

            End If

        End If
        ' Sample errors block closing only in sample mode; in other modes the value already stored
        ' in gLogSampleNo is kept.
        If gLogMode = 0 And ErrCount = 0 Then Exit Sub
        ErrCount = -1
        CName = UCase(cboTagName.Text)
        StartVal = Val(txtTagStartVal.Text)
        StopVal = Val(txtTagStopVal.Text)
        ' The tag is checked whenever a name is typed, even outside tag mode, and always in tag
        ' mode, where an empty box is an error.
        If cboTagName.Text <> "" Or gLogMode = 1 Then

            FindDbTagName(CName, IONo)

            ' IONo starts at 0, so a lookup that leaves it unchanged fails this 1 to NUM_IOV range
            ' test and counts as not found.
            If IONo < 1 Or IONo > NUM_IOV Then
                MessageBox.Show("Tag Name Could not be found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrCount = 0
            End If
            If IsNumeric(txtTagStartVal.Text) = False Then
                MessageBox.Show("Starting Value Must Be a Number", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrCount = 0
            End If
            If IsNumeric(txtTagStopVal.Text) = False Then
                MessageBox.Show("Stopping Value Must Be a Value", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrCount = 0
            End If
        Else
            If gLogMode = 1 Then
                MsgBox("Tag Name must have an Entry", MsgBoxStyle.OkOnly, "Error")
                ErrCount = 0
            End If
        End If
        If gLogMode = 1 And ErrCount = 0 Then Exit Sub

        ' These writes happen in every mode that gets this far; in sample mode with an empty tag
        ' box, IONo is still 0, so gAnStartLogIP becomes 0, which Load treats as no tag.
        gAnStartLogIP = IONo
        gAnStartLogVal = StartVal
        ' 255 stores the greater choice and 0 the less choice; Load maps 0 back to rbStartLess and
        ' any other value to rbStartGreater.
        If rbStartGreater.Checked Then
            gAnStartLogStatus = 255
        Else
            gAnStartLogStatus = 0
        End If
        gAnStopLogVal = StopVal
        If rbStopGreater.Checked Then
            gAnStopLogStatus = 255
        Else
            gAnStopLogStatus = 0
        End If
        ErrCount = -1
        If txtStartTime.Text <> "" Then
            ' InStr gives the 1-based colon position, or 0 if there is none; requiring more than 1
            ' needs at least one digit before the colon. For example, "07:30" has its colon at 3,
            ' giving hour 7, minutes 30 and gLogStartSecs of 7*3600+30*60 = 27000.
            StartColon = InStr(1, txtStartTime.Text, ":", CompareMethod.Text)
            If StartColon > 1 Then
                StartHour = Val(Mid(txtStartTime.Text, 1, StartColon - 1))
                StartMins = Val(Mid(txtStartTime.Text, StartColon + 1))
                ' Hours must be 0 to 23 and minutes 0 to 59; a value out of range shows a message
                ' and leaves the stored start time as it was.
                If StartHour < 24 And StartHour >= 0 And StartMins >= 0 And StartMins < 60 Then
                    gLogStartHours = StartHour
                    gLogStartMins = StartMins
                    gLogStartSecs = gLogStartHours * 3600 + gLogStartMins * 60
                Else
                    MsgBox("Start Time must be in 24 Hour Time in the format HH:MM", MsgBoxStyle.OkOnly, "ERROR")
                End If
            End If
        Else
            ' An empty start time is reported in every mode but stops the close only in time mode.
            MsgBox("Start Time must be in 24 Hour Time in the format HH:MM", MsgBoxStyle.OkOnly, "ERROR")
            ErrCount = 0

        End If

        ' The stop time is checked only when a start time was entered.
        If txtStartTime.Text <> "" Then
            If txtStopTime.Text <> "" Then
                StopColon = InStr(1, txtStopTime.Text, ":", CompareMethod.Text)
                If StopColon > 1 Then
                    StopHour = Val(Mid(txtStopTime.Text, 1, StopColon - 1))
                    StopMins = Val(Mid(txtStopTime.Text, StopColon + 1))

                    If StopHour < 24 And StopHour >= 0 And StopMins >= 0 And StopMins < 60 Then
                        gLogStopHours = StopHour
                        gLogStopMins = StopMins
                        ' For example, "18:45" gives 18*3600+45*60 = 67500 seconds after midnight.
                        gLogStopSecs = gLogStopHours * 3600 + gLogStopMins * 60
                    Else
                        MsgBox("Stop Time must be in 24 Hour Time in the format HH:MM", MsgBoxStyle.OkOnly, "ERROR")
                    End If
                End If
            Else
                MsgBox("Stop Time must be in 24 Hour Time in the format HH:MM", MsgBoxStyle.OkOnly, "ERROR")
                ErrCount = 0

            End If
        End If

        If gLogMode = 2 And ErrCount = 0 Then Exit Sub

        ' The log file is left as it is: the main window's Start/Stop Logging opens and closes it.
        Me.Close()
        ' Close does not end this method, so this assignment still runs after the form is told to
        ' close.
        gStartLog = 0

    End Sub

    Private Sub LogConditionsFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IONo As Integer
        ' Each branch disables the fields of the other two modes. Setting Checked here can also
        ' fire the matching CheckedChanged handler below.
        If gLogMode = 0 Then
            rbSamples.Checked = True
            gpboxTagStart.Enabled = False
            gpboxTagStop.Enabled = False
            txtStartTime.Enabled = False
            txtStopTime.Enabled = False
            lblStartTime.Enabled = False
            lblStopTime.Enabled = False
            lblTimeFormat1.Enabled = False
            lblTimeFormat2.Enabled = False
        ElseIf gLogMode = 1 Then
            rbTag.Checked = True
            lblSamples.Enabled = False
            txtSamples.Enabled = False
            txtStartTime.Enabled = False
            txtStopTime.Enabled = False
            lblStartTime.Enabled = False
            lblStopTime.Enabled = False
            lblTimeFormat1.Enabled = False
            lblTimeFormat2.Enabled = False
        Else
            rbTime.Checked = True
            gpboxTagStart.Enabled = False
            gpboxTagStop.Enabled = False
            lblSamples.Enabled = False
            txtSamples.Enabled = False
        End If

        cboTagName.Items.Clear()
        ' Combo entries come from IOVRecord indexes 1 to NUM_IOV, the same range the exit handler
        ' accepts.
        For IONo = 1 To NUM_IOV

            cboTagName.Items.Add(IOVRecord(IONo).TagName)

        Next

        ' A stored index of 0 or out of range shows an empty tag name and, below, an empty stop
        ' value.
        If gAnStartLogIP > 0 And gAnStartLogIP <= NUM_IOV Then
            cboTagName.Text = IOVRecord(gAnStartLogIP).TagName
            ' Str adds a leading space for non-negative numbers, so 5 shows as " 5"; Val and
            ' IsNumeric in the exit handler both accept that form.
            txtTagStartVal.Text = Str(gAnStartLogVal)
        Else
            cboTagName.Text = ""
        End If

        If gAnStartLogStatus = 0 Then rbStartLess.Checked = True Else rbStartGreater.Checked = True

        If gAnStartLogIP > 0 And gAnStartLogIP <= NUM_IOV Then txtTagStopVal.Text = Str(gAnStopLogVal) Else txtTagStopVal.Text = ""

        If gAnStopLogStatus = 0 Then rbStopLess.Checked = True Else rbStopGreater.Checked = True

        txtSamples.Text = gLogSampleNo
        ' Format "00" pads to two digits, so 7 and 5 become "07:05", the HH:MM form the exit
        ' handler parses.
        txtStartTime.Text = Format(gLogStartHours, "00") & ":" & Format(gLogStartMins, "00")
        txtStopTime.Text = Format(gLogStopHours, "00") & ":" & Format(gLogStopMins, "00")

        ' Any nonzero gLogOn is shown as Enabled.
        If gLogOn = 0 Then
            lblLogStatus.ForeColor = Color.Red
            lblLogStatus.Text = "Disabled"
            cmdEnableLogging.Text = "Enable Logging"
        Else
            lblLogStatus.ForeColor = Color.Green
            lblLogStatus.Text = "Enabled"
            cmdEnableLogging.Text = "Disable Logging"
        End If
    End Sub

    ''' <summary>
    ''' Only flips gLogOn between 0 and 255 and updates the labels. The designer hides this button;
    ''' the main window's Start/Stop Logging opens and closes the file.
    ''' </summary>
    Private Sub cmdEnableLogging_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEnableLogging.Click
        If gLogOn = 0 Then
            'Start Logging
            gLogOn = 255
            lblLogStatus.ForeColor = Color.Green
            lblLogStatus.Text = "Enabled"
            cmdEnableLogging.Text = "Disable Logging"
        Else
            'Stop Logging
            gLogOn = 0
            lblLogStatus.ForeColor = Color.Red
            lblLogStatus.Text = "Disabled"
            cmdEnableLogging.Text = "Enable Logging"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the status label and caption from gLogOn whenever the button gets focus, so they
    ''' match its current value even if it changed after Load.
    ''' </summary>
    Private Sub cmdEnableLogging_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEnableLogging.GotFocus
        If gLogOn = 0 Then
            lblLogStatus.ForeColor = Color.Red
            lblLogStatus.Text = "Disabled"
            cmdEnableLogging.Text = "Enable Logging"
        Else
            lblLogStatus.ForeColor = Color.Green
            lblLogStatus.Text = "Enabled"
            cmdEnableLogging.Text = "Disable Logging"
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being checked and for the one being cleared, so
    ''' these handlers turn the old mode's fields off and the new mode's fields on.
    ''' </summary>
    Private Sub rbSamples_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSamples.CheckedChanged
        If rbSamples.Checked Then
            lblSamples.Enabled = True
            txtSamples.Enabled = True
        Else
            lblSamples.Enabled = False
            txtSamples.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enabling or disabling the two group boxes also applies to every control inside them.
    ''' </summary>
    Private Sub rbTag_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTag.CheckedChanged
        If rbTag.Checked Then
            gpboxTagStart.Enabled = True
            gpboxTagStop.Enabled = True
        Else
            gpboxTagStart.Enabled = False
            gpboxTagStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Time mode has no group box, so its two text boxes and four labels are switched one by one.
    ''' </summary>
    Private Sub rbTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTime.CheckedChanged
        If rbTime.Checked Then
            txtStartTime.Enabled = True
            txtStopTime.Enabled = True
            lblStartTime.Enabled = True
            lblStopTime.Enabled = True
            lblTimeFormat1.Enabled = True
            lblTimeFormat2.Enabled = True
        Else
            txtStartTime.Enabled = False
            txtStopTime.Enabled = False
            lblStartTime.Enabled = False
            lblStopTime.Enabled = False
            lblTimeFormat1.Enabled = False
            lblTimeFormat2.Enabled = False
        End If
    End Sub
End Class
