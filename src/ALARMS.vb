Module ALARMS
    Public Const NUM_ALARMS As Integer = 50
    Public Const NUM_ALARM_MSG As Integer = 150
    Public Const NOALARM As Integer = 0
    Public Const HIALARM As Integer = 1
    Public Const LOALARM As Integer = 2
    Public Const ALARMACK As Integer = 3
    Public Const OUTOFALARM As Integer = 4

    Public gAlmMsgNo As Short
    Public gAlarmEnable As Short

    Structure Alarm
        Dim Tag As String
        Dim TagNumber As Short
        Dim HiVal As Single
        Dim HiAlmMsg As String
        Dim LoVal As Single
        Dim LoAlmMsg As String
        Dim NormMsg As String
        Dim Msg As String
        Dim Status As Short
    End Structure

    ''' <summary>
    ''' VB array bounds are upper limits, so gAlarms holds 51 entries (0 to 50) and gAlarmMsg 151;
    ''' these loops start at 1, leaving entry 0 untouched.
    ''' </summary>
    Public gAlarms(NUM_ALARMS) As Alarm
    Public gAlarmMsg(NUM_ALARM_MSG) As String

    ' clear all alarm settings in gAlarms()
    ' Input: NONE
    ' Output: gAlarms() is regenerated
    Public Sub ClearAlarms()
        Dim i As Integer

        ' Status goes back to no alarm too, so a cleared slot does not show as raised.
        For i = 1 To NUM_ALARMS
            gAlarms(i).Tag = ""
            gAlarms(i).TagNumber = 0
            gAlarms(i).HiVal = 0
            gAlarms(i).HiAlmMsg = ""
            gAlarms(i).LoVal = 0
            gAlarms(i).LoAlmMsg = ""
            gAlarms(i).NormMsg = ""
            gAlarms(i).Msg = ""
            gAlarms(i).Status = NOALARM
        Next i

        For i = 1 To NUM_ALARM_MSG
            gAlarmMsg(i) = ""
        Next i

        gAlarmEnable = 0

    End Sub
End Module
