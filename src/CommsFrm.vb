''' <summary>
''' Shows the comms status of device addresses ten at a time, taking each address's CommsOK flag
''' from ModbusRecord and writing it into numbered label and textbox pairs looked up by name.
''' StartAddr holds the first address on the page. Load sets it to 1, Previous and Next shift it by
''' ten within 1 to 241, and each change and each PollTimer tick redraws the page. Addresses above
''' MAX_RTUS get a blank label and a hidden textbox.
''' </summary>
Public Class CommsFrm
    Private StartAddr As Integer
    Private tempLabel As Label
    Private tempTextBox As TextBox


    Private Sub CommsFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartAddr = 1
        DisplayAddrs()
    End Sub

    Private Sub DisplayAddrs()
        Dim i As Integer
        ' Slot numbers always run 1 to 10, e.g. StartAddr 11 puts address 15 into lblAddressNum5
        ' and txtStatus5.
        For i = StartAddr To StartAddr + 9
            'try to set the current actual device address in the label (if it exists)
            tempLabel = CType(GetControlByName("lblAddressNum" & CStr(i - StartAddr + 1)), System.Windows.Forms.Label)
            tempLabel.Text = i
            'try to set the current comms status of the device in the associated textbox (if it exists)
            tempTextBox = CType(GetControlByName("txtStatus" & CStr(i - StartAddr + 1)), System.Windows.Forms.TextBox)
            If i <= MAX_RTUS Then
                If tempTextBox.Visible = False Then tempTextBox.Visible = True
                If ModbusRecord(i).CommsOK = 0 Then tempTextBox.Text = "No Communication" Else tempTextBox.Text = "Poll Successful"
            Else
                tempLabel.Text = ""
                tempTextBox.Visible = False
            End If

        Next

    End Sub


    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        StartAddr = StartAddr - 10
        If StartAddr < 1 Then StartAddr = 1
        DisplayAddrs()
    End Sub


    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        StartAddr = StartAddr + 10
        ' With 241 as the top start, the last page covers 241 to 250.
        If StartAddr > 241 Then StartAddr = 241
        DisplayAddrs()

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    Private Sub PollTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PollTimer.Tick
        DisplayAddrs()

    End Sub


    'Get a control with the specified name
    Private Function GetControlByName(ByVal strName As String) As Control
        ' Searches only the form's own Controls collection and returns Nothing when no name
        ' matches.
        Dim thisForm As Control
        For Each thisForm In Me.Controls
            If thisForm.Name = strName Then Return thisForm
        Next
        Return Nothing
    End Function


End Class
