''' <summary>
''' Edits the I/O reading and logging periods in seconds and which one drives the trend. Load copies
''' the shared globals into the controls, and exit checks the entries and writes them back before
''' closing.
''' </summary>
Public Class PeriodSetupFrm

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Exit

        Dim IOPeriodMS As Object = CShort(txtIOPeriod.Text)
        ' CShort throws on non-numeric or out-of-range text before any comparison runs.
        IOPeriodMS = IOPeriodMS * 1000
        Dim LogPeriodMS As Object = CShort(txtLogPeriod.Text)
        LogPeriodMS = LogPeriodMS * 1000
        ' Both units are 1000, so 5 s and 10 s compare as 5000 and 10000 ms. Equal periods pass.
        ' Rejected periods are not stored.
        If IOPeriodMS > LogPeriodMS Then
            MsgBox("Period for I/O Readings must be less than or equal to Logging Period", MsgBoxStyle.OkOnly, "ERROR")
            Exit Sub
        End If
        IOPeriod = CShort(txtIOPeriod.Text)
        gIOPeriodUnit = 1000
        LogPeriod = CShort(txtLogPeriod.Text)
        gLogPeriodUnit = 1000
        ' CShort(True) is -1 and False is 0, so Load reads any nonzero value as the logging
        ' period.
        gIOLogTrend = CShort(rbLogPeriod.Checked = True)
        Me.Close()

    End Sub

    Private Sub PeriodSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtIOPeriod.Text = CStr(IOPeriod)
        txtLogPeriod.Text = CStr(LogPeriod)
        If gIOLogTrend = 0 Then
            rbIOPeriod.Checked = True
        Else
            rbLogPeriod.Checked = True
        End If

    End Sub

End Class
