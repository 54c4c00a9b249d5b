''' <summary>
''' Edits trend definitions kept in the shared arrays gTrendTitle and gTrendInfo, always working on
''' the trend numbered gTrendNo. DisplayTrend fills the four pen combo boxes with every IOVRecord
''' tag name and the go-to list with all trend titles. It then shows the current trend's label and
''' pens. Exit, previous, next and go-to each call CheckTrends first to write the edited pens and
''' title back. If a name is not found they stay on the current trend. A stored record number of 0
''' means the pen is empty.
''' </summary>
Public Class TrendsSetupFrm
    ''' <summary>
    ''' Returns 0 when each of the four pens is blank or resolves to a record, and -1 at the first
    ''' unknown name. Pens before the failing one have already been written to gTrendInfo.
    ''' </summary>
    Private Function CheckTrends() As Integer
        Dim NewTagName As String
        Dim Idx, n As Integer

        CheckTrends = 0
        For Idx = 1 To 4                        'check only pen 1-4 for valid names
            If Idx = 1 Then
                NewTagName = UCase(Trim(cboTagPen1.Text))
            ElseIf Idx = 2 Then
                NewTagName = UCase(Trim(cboTagPen2.Text))
            ElseIf Idx = 3 Then
                NewTagName = UCase(Trim(cboTagPen3.Text))
            Else
                NewTagName = UCase(Trim(cboTagPen4.Text))
            End If

            If NewTagName = "" Then
                gTrendInfo(gTrendNo, Idx) = 0        'no tag name in record 
            Else
                ' FindDbTagName sets n to the matching record number, or 0 when no record matches.
                ' The name was trimmed and upper-cased above before this lookup.
                FindDbTagName(NewTagName, n)         'check file for record number
                If n = 0 Then
                    MsgBox("Tag Name " & NewTagName & " not Found", MsgBoxStyle.OkOnly, "ERROR")
                    CheckTrends = -1
                End If
                ' On a failed lookup n is 0, so the bad pen is also stored as empty.
                gTrendInfo(gTrendNo, Idx) = n
            End If
            ' The title is written at the end of each pass. A failure on pen 1 leaves the old
            ' title in place, while a failure on a later pen keeps the new one.
            If CheckTrends = -1 Then Exit For

            gTrendTitle(gTrendNo) = txtTrendLabel.Text       'add trend title to array
        Next
    End Function

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Dim n As Integer

        n = CheckTrends()
        If n = 0 Then Close()
    End Sub

    Private Sub cboGoTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoTo.SelectedIndexChanged
        Dim n As Integer

        n = CheckTrends()                        'check tag names in trend 
        If n = -1 Then Exit Sub

        ' SelectedIndex is zero-based and trend numbers start at 1. With no selection, -1 + 1 = 0
        ' is clamped up to 1.
        gTrendNo = cboGoTo.SelectedIndex + 1    'put selected record in gTrendNo
        If gTrendNo > NUM_TRENDS Then gTrendNo = NUM_TRENDS
        If gTrendNo < 1 Then gTrendNo = 1
        DisplayTrend()
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim n As Integer

        n = CheckTrends()                        'check tag names in trend 
        If n = -1 Then Exit Sub

        gTrendNo = gTrendNo - 1                 'decrement trend number
        ' Wraps around, so Previous from trend 1 goes to trend NUM_TRENDS.
        If gTrendNo < 1 Then gTrendNo = NUM_TRENDS
        txtTrendNum.Text = gTrendNo

        DisplayTrend()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim n As Integer

        n = CheckTrends()                        'check tag names in trend 
        If n = -1 Then Exit Sub

        gTrendNo = gTrendNo + 1
        ' Wraps around, so Next from trend NUM_TRENDS goes back to trend 1.
        If gTrendNo > NUM_TRENDS Then gTrendNo = 1
        txtTrendNum.Text = gTrendNo

        DisplayTrend()
    End Sub


    Private Sub TrendsSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtTrendNum.Text = 1                   'set recordnum textbox to 1
        gTrendNo = 1
        DisplayTrend()
    End Sub

    Private Sub DisplayTrend()

        Dim Idx, Tagidx As Integer
        txtTrendNum.Text = gTrendNo

        cboTagPen1.Items.Clear()             'reset tagname comboboxes
        cboTagPen2.Items.Clear()
        cboTagPen3.Items.Clear()
        cboTagPen4.Items.Clear()
        ' The go-to list is rebuilt on every display, so title edits saved by CheckTrends show up
        ' in it.
        cboGoTo.Items.Clear()

        For Idx = 1 To NUM_TRENDS           'add trend titles into cbogoto box
            cboGoTo.Items.Add(gTrendTitle(Idx))
        Next

        For Idx = 1 To NUM_IOV              'add the tag names into the comboboxes
            cboTagPen1.Items.Add(IOVRecord(Idx).TagName) 'pass tag name into cboTagPen1
            cboTagPen2.Items.Add(IOVRecord(Idx).TagName) 'pass tag name into cboTagPen2
            cboTagPen3.Items.Add(IOVRecord(Idx).TagName) 'pass tag name into cboTagPen3
            cboTagPen4.Items.Add(IOVRecord(Idx).TagName) 'pass tag name into cboTagPen4
        Next

        txtTrendLabel.Text = gTrendTitle(gTrendNo)
        For Idx = 1 To 4
            Tagidx = gTrendInfo(gTrendNo, Idx)
            ' A record number of 0 marks an empty pen, so the box is blanked instead of reading
            ' IOVRecord(0).
            If gTrendInfo(gTrendNo, Idx) <> 0 Then
                If Idx = 1 Then
                    cboTagPen1.Text = IOVRecord(Tagidx).TagName
                ElseIf Idx = 2 Then
                    cboTagPen2.Text = IOVRecord(Tagidx).TagName
                ElseIf Idx = 3 Then
                    cboTagPen3.Text = IOVRecord(Tagidx).TagName
                Else
                    cboTagPen4.Text = IOVRecord(Tagidx).TagName
                End If
            Else
                If Idx = 1 Then
                    cboTagPen1.Text = ""
                ElseIf Idx = 2 Then
                    cboTagPen2.Text = ""
                ElseIf Idx = 3 Then
                    cboTagPen3.Text = ""
                Else
                    cboTagPen4.Text = ""
                End If
            End If
        Next
    End Sub
End Class
