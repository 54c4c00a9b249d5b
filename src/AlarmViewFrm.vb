''' <summary>
''' Shows the shared alarm messages in a list box, rebuilding the list when the form loads and again
''' on every AlarmTimer tick until the form is closed.
''' </summary>
Public Class AlarmViewFrm

    Private Sub AlarmViewFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisplayAlarmMsgs()
    End Sub

    ''' <summary>
    ''' Lists the alarm history kept by CheckAlarms, oldest first, leaving out blank entries.
    ''' </summary>
    Private Sub DisplayAlarmMsgs()
        Dim i As Integer
        lstAlarmMsgs.BeginUpdate()
        lstAlarmMsgs.Items.Clear()
        ' With gAlmMsgNo at zero the loop does not run and the list stays empty.
        For i = 0 To gAlmMsgNo - 1
            If gAlarmMsg(i) <> "" Then lstAlarmMsgs.Items.Add(gAlarmMsg(i))
        Next i
        lstAlarmMsgs.EndUpdate()
    End Sub

    Private Sub AlarmTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmTimer.Tick
        DisplayAlarmMsgs()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
