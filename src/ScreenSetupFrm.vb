Public Class ScreenSetupFrm
    ''' <summary>
    ''' Screen being edited, kept within 1 to 50. Slots 1-20 are the analog rows of View > Current
    ''' Readings and 21-34 its digital rows.
    ''' </summary>
    Private ScreenNo As Integer
    Private cboTags(34) As ComboBox
    Private chkReadWrite(34) As CheckBox

    Private Sub ScreenSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Slot, Idx As Integer
        Dim lblSlot As Label

        For Slot = 1 To 34
            ' Analog slots fill the left column, digital slots the right one.
            lblSlot = New Label
            lblSlot.AutoSize = True
            lblSlot.Location = New Point(IIf(Slot <= 20, 12, 312), 108 + 25 * ((Slot - 1) Mod 20) + 3)
            lblSlot.Text = Slot
            cboTags(Slot) = New ComboBox
            cboTags(Slot).Location = New Point(lblSlot.Left + 30, lblSlot.Top - 3)
            cboTags(Slot).Size = New Size(150, 21)
            chkReadWrite(Slot) = New CheckBox
            chkReadWrite(Slot).Location = New Point(lblSlot.Left + 190, lblSlot.Top - 3)
            chkReadWrite(Slot).Size = New Size(90, 21)
            chkReadWrite(Slot).Text = "Read/Write"
            For Idx = 1 To NUM_IOV
                If IOVRecord(Idx).TagName <> "" Then cboTags(Slot).Items.Add(IOVRecord(Idx).TagName)
            Next Idx
            Me.Controls.AddRange(New Control() {lblSlot, cboTags(Slot), chkReadWrite(Slot)})
        Next Slot

        cboJump.Items.Clear()
        For Idx = 0 To NUM_SCREENS
            cboJump.Items.Add(Idx)
        Next Idx

        ScreenNo = 1
        DisplayScreen()
    End Sub

    Private Sub DisplayScreen()
        Dim Slot, Idx As Integer

        txtScreenNum.Text = ScreenNo
        txtScreenTitle.Text = ScreenTitle(ScreenNo).Title
        If ScreenTitle(ScreenNo).Jump >= 0 And ScreenTitle(ScreenNo).Jump <= NUM_SCREENS Then
            cboJump.SelectedIndex = ScreenTitle(ScreenNo).Jump
        Else
            cboJump.SelectedIndex = 0
        End If

        ' Rebuilt on each display so titles saved by SaveScreen show in the list.
        cboGoTo.Items.Clear()
        For Idx = 1 To NUM_SCREENS
            cboGoTo.Items.Add(Idx & "-" & ScreenTitle(Idx).Title)
        Next Idx

        For Slot = 1 To 34
            cboTags(Slot).Text = ScreenRecord(ScreenNo, Slot).TagName
            chkReadWrite(Slot).Checked = ScreenRecord(ScreenNo, Slot).ReadWrite
        Next Slot
    End Sub

    ''' <summary>
    ''' Returns 0 once the screen is stored, or -1 after a message for a tag name that
    ''' FindDbTagName cannot find; then nothing of the screen is stored.
    ''' </summary>
    Private Function SaveScreen() As Integer
        Dim Slot As Integer
        Dim TagName As String
        Dim TagNumbers(34) As Integer

        For Slot = 1 To 34
            TagName = UCase(Trim(cboTags(Slot).Text))
            If TagName <> "" Then
                FindDbTagName(TagName, TagNumbers(Slot))
                If TagNumbers(Slot) = 0 Then
                    MsgBox("Tag Name " & TagName & " not Found", MsgBoxStyle.OkOnly, "ERROR")
                    Return -1
                End If
            End If
        Next Slot

        ScreenTitle(ScreenNo).Title = txtScreenTitle.Text
        ScreenTitle(ScreenNo).Jump = cboJump.SelectedIndex
        For Slot = 1 To 34
            ScreenRecord(ScreenNo, Slot).TagName = UCase(Trim(cboTags(Slot).Text))
            ScreenRecord(ScreenNo, Slot).TagNumber = TagNumbers(Slot)
            ScreenRecord(ScreenNo, Slot).ReadWrite = chkReadWrite(Slot).Checked
        Next Slot
        Return 0
    End Function

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If SaveScreen() = -1 Then Exit Sub
        ' Wraps around, so screen 50 steps on to 1.
        ScreenNo = ScreenNo + 1
        If ScreenNo > NUM_SCREENS Then ScreenNo = 1
        DisplayScreen()
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If SaveScreen() = -1 Then Exit Sub
        ' Wraps around, so screen 1 steps back to 50.
        ScreenNo = ScreenNo - 1
        If ScreenNo < 1 Then ScreenNo = NUM_SCREENS
        DisplayScreen()
    End Sub

    Private Sub cboGoTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoTo.SelectedIndexChanged
        ' Item 0 is screen 1; -1 comes from DisplayScreen clearing the list.
        Dim GoToScreenNo As Integer = cboGoTo.SelectedIndex + 1
        If GoToScreenNo < 1 Then Exit Sub
        If SaveScreen() = -1 Then Exit Sub
        ScreenNo = GoToScreenNo
        DisplayScreen()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' The form stays open while any slot names an unknown tag.
        If SaveScreen() = 0 Then Close()
    End Sub

End Class
