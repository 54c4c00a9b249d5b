Public Class MinMaxFrm
    ' This form displays to the user the values of the realtime readings for 
    ' front 16 channels
    Private iPtr As Integer
    Private tempTextBox As TextBox

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Close the form
        Close()
    End Sub

    ''' <summary>
    ''' Paging only moves iPtr; the boxes change on the next 1000 ms tick.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        Dim i As Integer
        ' Refresh screen readings
        For i = iPtr To iPtr + 15
            ' Box numbers run 1 to 16 on every page; with iPtr 17, channel 20 fills txtLabel4.
            ' Renaming a designer box makes GetControlByName return Nothing.
            tempTextBox = GetControlByName("txtLabel" & (i - iPtr + 1))
            tempTextBox.Text = IOVRecord(i).label
            tempTextBox = GetControlByName("txtReading" & (i - iPtr + 1))
            tempTextBox.Text = Str(IOVRecord(i).Value)
            tempTextBox = GetControlByName("txtMax" & (i - iPtr + 1))
            tempTextBox.Text = Str(IOVRecord(i).MaxValue)
            tempTextBox = GetControlByName("txtMin" & (i - iPtr + 1))
            tempTextBox.Text = Str(IOVRecord(i).MinValue)
        Next i
    End Sub

    Private Sub MinMaxFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' First run - Configure Tags
        Dim i As Integer
        For i = 1 To 16
            tempTextBox = GetControlByName("txtLabel" & i)
            tempTextBox.Text = IOVRecord(i).label
            ' Initialise pointer
            iPtr = 1
        Next i
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' display the next 16 channels. Jump by 16
        iPtr = iPtr + 16
        ' 241 + 16 = 257 wraps to 1, so pages stay within channels 1 to 256.
        If iPtr > 256 Then iPtr = 1
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' display the previous 16 channels. Jump by 16
        iPtr = iPtr - 16
        ' From the first page, 1 - 16 = -15 wraps to 241, the last page start.
        If iPtr < 0 Then iPtr = 241
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Reset the Max/min recordings
        Dim i As Integer
        ' Resets all 1024 records, not only the 256 that can be paged.
        For i = 1 To NUM_IOV
            IOVRecord(i).MaxValue = IOVRecord(i).Value
            IOVRecord(i).MinValue = IOVRecord(i).Value
        Next i
    End Sub

    Private Function GetControlByName(ByVal strName As String) As Control
        ' get a control by a passed name
        Dim ctl As Control
        For Each ctl In Me.Controls
            If ctl.Name = strName Then
                Return ctl
            End If
        Next
        Return Nothing    ' none found
    End Function
End Class
