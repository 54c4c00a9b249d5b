''' <summary>
''' Lets the user edit a table of numbered alarm slots one at a time. AlarmNo selects the slot,
''' DisplayAlarms copies that slot of the shared gAlarms array into the text boxes, and SaveAlarm
''' validates the boxes and writes them back. Next, Previous and Exit call SaveAlarm first and act
''' only when it returns 0. The form also toggles the shared gAlarmEnable flag and keeps the main
''' form's alarm button label in step with it.
''' </summary>
Public Class AlarmSetupFrm
    ''' <summary>
    ''' 1-based index of the slot being shown, kept between 1 and NUM_ALARMS by every handler that
    ''' changes it.
    ''' </summary>
    Dim AlarmNo As Integer

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Dim Resp As String, TestErr As Integer
        TestErr = SaveAlarm()
        ' SaveAlarm returns 0 only when the slot was stored or cleared, so any failed check leads
        ' to the prompt instead.
        If TestErr = 0 Then
            Me.Close()
        Else
            Resp = MsgBox("Do You wish to exit without saving this alarm", MsgBoxStyle.YesNo, "")
            If Resp = vbYes Then Me.Close()
        End If
    End Sub

    Private Sub DisplayAlarms()
        txtAlarmNum.Text = AlarmNo
        cboTagName.Text = gAlarms(AlarmNo).Tag
        txtHighAlarmVal.Text = gAlarms(AlarmNo).HiVal
        txtHighAlarmMsg.Text = gAlarms(AlarmNo).HiAlmMsg
        txtLowAlarmVal.Text = gAlarms(AlarmNo).LoVal
        txtLowAlarmMsg.Text = gAlarms(AlarmNo).LoAlmMsg
        txtNormalMsg.Text = gAlarms(AlarmNo).NormMsg
    End Sub

    Private Sub cmdEnableAlarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnableAlarms.Click

        ' Only 0 counts as disabled; any other value is switched to 0, so the flag always ends up
        ' as 0 or 1.
        If gAlarmEnable = 0 Then
            gAlarmEnable = 1
            lblAlarmStatus.ForeColor = Color.Green
            lblAlarmStatus.Text = "Enabled"
            cmdEnableAlarms.Text = "Disable Alarms"
            ' The main form shows the same toggle, so its label is updated here to match the new
            ' state.
            mainFrm.cmdAlarms.Text = "Disable Alarms"
        Else
            gAlarmEnable = 0
            lblAlarmStatus.ForeColor = Color.Red
            lblAlarmStatus.Text = "Disabled"
            cmdEnableAlarms.Text = "Enable Alarms"
            mainFrm.cmdAlarms.Text = "Enable Alarms"
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Moves each later slot down by one, e.g. deleting slot 2 of 5 moves slots 3 to 5 into 2
        ' to 4, leaving the last slot to be blanked below.
        For i = AlarmNo To NUM_ALARMS - 1
            gAlarms(i) = gAlarms(i + 1)
        Next i
        gAlarms(NUM_ALARMS).Tag = ""
        gAlarms(NUM_ALARMS).TagNumber = 0
        gAlarms(NUM_ALARMS).HiVal = 0
        gAlarms(NUM_ALARMS).HiAlmMsg = ""
        gAlarms(NUM_ALARMS).LoVal = 0
        gAlarms(NUM_ALARMS).LoAlmMsg = ""
        gAlarms(NUM_ALARMS).NormMsg = ""
        gAlarms(NUM_ALARMS).Msg = ""
        gAlarmMsg(NUM_ALARMS) = ""
        ' Shows the alarm now in this slot, so the next save does not write the deleted one back.
        Call DisplayAlarms()
    End Sub

    Private Function SaveAlarm()
        Dim HighAlarmVal, LowAlarmVal
        Dim RC As Integer, TestError As Integer = 0
        Dim TagName As String

        TagName = Trim(cboTagName.Text)
        ' Tags are compared in upper case, so "tank1 " and "TANK1" give the same lookup.
        TagName = TagName.ToUpper
        If TagName <> "" Then
            ' RC comes back through the call: 0 means the tag was not found, and any other value
            ' is stored below as the slot's TagNumber.
            Call FindDbTagName(TagName, RC)
            If RC = 0 Then
                MessageBox.Show("Tag Name Not Found", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TestError = 1
            End If
        End If
        ' An empty tag, or one of spaces only, clears the slot instead of saving it.
        If TagName = "" Then
            gAlarms(AlarmNo).Tag = ""
            gAlarms(AlarmNo).TagNumber = 0
            gAlarms(AlarmNo).HiVal = 0
            gAlarms(AlarmNo).HiAlmMsg = ""
            gAlarms(AlarmNo).LoVal = 0
            gAlarms(AlarmNo).LoAlmMsg = ""
            gAlarms(AlarmNo).NormMsg = ""
            gAlarms(AlarmNo).Status = NOALARM
            Return TestError
        Else
            ' An unknown tag does not stop these checks, so the user may see several error
            ' messages for one save.
            If Not IsNumeric(txtHighAlarmVal.Text) Or Not IsNumeric(txtLowAlarmVal.Text) Then
                MsgBox("High and Low Alarm Values must be numbers", MsgBoxStyle.OkOnly, "")
                TestError = 1
                ' Skips the high/low comparison, which needs two numbers, and falls through to the
                ' store step with the error already set.
                GoTo StoreIfValid
            End If
            'Check for High Less Than Low Values
            HighAlarmVal = Val(txtHighAlarmVal.Text)
            LowAlarmVal = Val(txtLowAlarmVal.Text)
            ' The high value must be strictly greater, so a high and low of 50 and 50 are
            ' rejected.
            If HighAlarmVal <= LowAlarmVal Then
                MsgBox("High Alarm Value must be greater than Low Alarm Value", MsgBoxStyle.OkOnly, "Error")
                TestError = 1
            End If
StoreIfValid:
            ' Nothing is written unless every check passed, so a rejected entry leaves the slot as
            ' it was.
            If (TestError = 0) Then
                gAlarms(AlarmNo).Tag = TagName
                gAlarms(AlarmNo).TagNumber = RC
                gAlarms(AlarmNo).HiVal = Val(txtHighAlarmVal.Text)
                gAlarms(AlarmNo).HiAlmMsg = txtHighAlarmMsg.Text
                gAlarms(AlarmNo).LoVal = Val(txtLowAlarmVal.Text)
                gAlarms(AlarmNo).LoAlmMsg = txtLowAlarmMsg.Text
                gAlarms(AlarmNo).NormMsg = txtNormalMsg.Text
            End If
            Return TestError
        End If
    End Function


    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim TestError As Integer
        TestError = SaveAlarm()
        If TestError = 0 Then
            AlarmNo = AlarmNo + 1
            ' Wraps around, so Next on the last slot shows slot 1.
            If AlarmNo > NUM_ALARMS Then AlarmNo = 1
            Call DisplayAlarms()
        End If
    End Sub


    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim TestError As Integer

        TestError = SaveAlarm()

        If TestError = 0 Then
            AlarmNo = AlarmNo - 1
            ' Wraps around, so Previous on slot 1 shows the last slot.
            If AlarmNo < 1 Then AlarmNo = NUM_ALARMS
            Call DisplayAlarms()
        End If

    End Sub


    Private Sub AlarmSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AlarmNo = 1

        cboTagName.Items.Clear()
        ' Only inputs with a tag name are offered, and the user may still type a name, which
        ' SaveAlarm then looks up.
        For i = 1 To NUM_IOV
            If IOVRecord(i).TagName <> "" Then
                cboTagName.Items.Add(IOVRecord(i).TagName)
            End If
        Next i
        cboTagName.Text = gAlarms(AlarmNo).Tag

        cboGoToAlarm.Items.Clear()
        ' Item i sits at index i-1, which cboGoToAlarm_SelectedIndexChanged turns back into a slot
        ' number by adding 1.
        For i = 1 To NUM_ALARMS
            cboGoToAlarm.Items.Add(i)
        Next i

        If gAlarmEnable = 0 Then
            lblAlarmStatus.ForeColor = Color.Red
            lblAlarmStatus.Text = "Disabled"
            cmdEnableAlarms.Text = "Enable Alarms"
        Else
            lblAlarmStatus.ForeColor = Color.Green
            lblAlarmStatus.Text = "Enabled"
            cmdEnableAlarms.Text = "Disable Alarms"
        End If
        Call DisplayAlarms()
    End Sub

    Private Sub cboGoToAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoToAlarm.SelectedIndexChanged
        ' Unlike Next and Previous, this does not call SaveAlarm first, so on-screen edits are
        ' replaced by the chosen slot's stored values. An index of -1 gives 0 here and is raised
        ' to 1.
        AlarmNo = cboGoToAlarm.SelectedIndex + 1
        If AlarmNo > NUM_ALARMS Then AlarmNo = NUM_ALARMS
        If AlarmNo < 1 Then AlarmNo = 1
        txtAlarmNum.Text = AlarmNo
        Call DisplayAlarms()
    End Sub
End Class
