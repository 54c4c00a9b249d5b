''' <summary>
''' Edits a numbered list of control lines held in the shared gControlArray, each with If, Then and
''' Else text and an enable flag. ControlNo selects the line shown, and DisplayControls copies that
''' entry into the text boxes. Next, Previous and Exit first run CheckIfthen, which validates the
''' text and stores the parsed forms. Only when that succeeds do they save the upper-cased raw text
''' and move or close. Insert and Delete shift entries inside the array, and InFocus lets a tag
''' picked from cboTag be appended to the box that last had focus.
''' </summary>
Public Class ControlsFrm

    ''' <summary>
    ''' One-based index into gControlArray of the line on screen; every handler that changes it
    ''' clamps it to 1..NUM_CONTROLS.
    ''' </summary>
    Dim ControlNo As Integer
    ''' <summary>
    ''' Holds "IF", "THEN" or "ELSE" as set by the GotFocus handlers; while it is still empty,
    ''' picking a tag appends nothing.
    ''' </summary>
    Dim InFocus As String


    ''' <summary>
    ''' Returns -1 after showing a message for the first error found, otherwise 0. The parsed
    ''' strings are written into entry ControlPtr only when the If, Then and Else parts all pass, so
    ''' a failure leaves that entry's earlier parsed values in place.
    ''' </summary>
    Private Function CheckIfthen(ByVal ControlPtr As Integer) As Integer
        Dim lngRslt As Integer
        Dim LineBreak As String
        Dim pos As Integer
        Dim StmtRslt As Integer
        Dim Remainder As String
        Dim ElseRemainder As String
        Dim TagName As String
        Dim IfString As String
        Dim ThenString As String
        Dim ElseString As String
        Dim ParsedIf As String
        Dim ParsedThen As String
        Dim ParsedElse As String
        Dim LineEnd As Integer

        ParsedIf = ""
        TagName = ""
        Remainder = ""
        ElseRemainder = ""
        '
        ' **************************************************************
        '   Test IFSTring
        ' **************************************************************
        '
        IfString = Trim$(UCase(txtIf.Text))
        ' A result of -1 is a syntax error and -2 an unknown token named in TagName. Only a result
        ' of 1 sends ParsedIf on to SolveIfStatement; other non-negative results skip that check.
        lngRslt = DecodeIfStatement(IfString, ParsedIf, TagName)
        If lngRslt = -1 Then
            MsgBox("Syntax Error in If Statement", , "Error")
            Return -1
        ElseIf lngRslt = -2 Then
            MsgBox("Unknown Token " & TagName & " in If Statement", , "Error")
            Return -1
        ElseIf lngRslt = 1 Then
            lngRslt = SolveIfStatement(ParsedIf)
            If lngRslt = -1 Then
                MsgBox("Syntax Error in If Statement", , "Error")
                Return -1
            ElseIf lngRslt = -2 Then
                MsgBox("Unknown Token in If Statement", , "Error")
                Return -1
            End If
        End If
        '
        ' ****************************************************************
        '   Test ThenString
        ' ****************************************************************
        '
        ' Lines may end in CR LF or, from Mono's text box, LF alone; both are split as CR LF.
        ThenString = Trim$(UCase(Replace(Replace(txtThen.Text, vbCrLf, vbLf), vbLf, vbCrLf)))
        ' An empty Then box skips parsing and stores an empty ParsedThen.
        If ThenString <> "" Then
            ParsedThen = ""
            LineBreak = vbCrLf
            pos = 1
DotheThen:
            ' Each line of the multiline box is one statement. For "A" & vbCrLf & "B", the first
            ' pass takes "A" (pos 1, LineEnd 2) and the second takes "B" from pos 4.
            LineEnd = InStr(pos, ThenString, LineBreak, vbTextCompare)
            ' The last line has no trailing break, so it runs to the end of the string.
            If LineEnd = 0 Then
                IfString = Mid$(ThenString, pos)
            Else
                IfString = Mid$(ThenString, pos, LineEnd - pos)
            End If
            ' Each line is decoded and then solved on its own. Its decoded text is added only
            ' after both steps pass, so two lines give "R1!R2!" with "!" ending each one.
            StmtRslt = DecodeThenStatement(IfString, Remainder, TagName)
            If StmtRslt = -1 Then
                MsgBox("Syntax Error in Then Statement", , "Error")
                Return -1
            ElseIf StmtRslt = -2 Then
                MsgBox("Unknown Token " & TagName & " in Then Statement", , "Error")
                Return -1
            End If
            StmtRslt = SolveThenStatement(Remainder)
            If StmtRslt = -1 Then
                MsgBox("Syntax Error in Then Statement", , "Error")
                Return -1
            ElseIf StmtRslt = -2 Then
                MsgBox("Unknown Token in Then Statement", , "Error")
                Return -1
            End If
            ParsedThen = ParsedThen & Remainder & "!"
            ' Steps past the two-character CR LF. On the last line LineEnd is 0, so the GoTo does
            ' not fire and the new pos is never used.
            pos = LineEnd + 2
            If LineEnd > 0 Then GoTo DotheThen
        Else
            ParsedThen = ""
        End If
        '
        ' ****************************************************************
        '   Test the Else String
        ' ****************************************************************
        '
        ElseString = Trim$(UCase(Replace(Replace(txtElse.Text, vbCrLf, vbLf), vbLf, vbCrLf)))
        ' Else text goes through the same line-by-line decoding as Then, using the same Then
        ' decoders, with its pieces joined by "!".
        If ElseString <> "" Then
            ParsedElse = ""
            LineBreak = vbCrLf
            pos = 1
DotheElse:
            LineEnd = InStr(pos, ElseString, LineBreak, vbTextCompare)
            If LineEnd = 0 Then
                IfString = Mid$(ElseString, pos)
            Else
                IfString = Mid$(ElseString, pos, LineEnd - pos)
            End If
            StmtRslt = DecodeThenStatement(IfString, ElseRemainder, TagName)
            If StmtRslt = -1 Then
                MsgBox("Syntax Error in Else Statement", , "Error")
                Return -1
            ElseIf StmtRslt = -2 Then
                MsgBox("Unknown Token " & TagName & " in Else Statement", , "Error")
                Return -1
            End If
            StmtRslt = SolveThenStatement(ElseRemainder)
            If StmtRslt = -1 Then
                MsgBox("Syntax Error in Else Statement", , "Error")
                Return -1
            ElseIf StmtRslt = -2 Then
                MsgBox("Unknown Token in Else Statement", , "Error")
                Return -1
            End If
            ParsedElse = ParsedElse & ElseRemainder & "!"
            pos = LineEnd + 2
            If LineEnd > 0 Then GoTo DotheElse
        Else
            ParsedElse = ""
        End If
        ' These lines are reached only after every part has passed.
        gControlArray(ControlPtr).ParsedIf = ParsedIf
        gControlArray(ControlPtr).ParsedThen = ParsedThen
        gControlArray(ControlPtr).ParsedElse = ParsedElse
        Return 0

    End Function

    '
    ' *************************************************************************
    '   VB FORMS FUNCTIONS 
    ' *************************************************************************
    '
    Private Sub ControlsFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer


        ControlNo = 1
        '
        ' Fill the TAG List Boxes
        '
        cboTag.Items.Clear()
        ' Tag slots with blank names are skipped, so a combo index need not match an IOVRecord
        ' number.
        For i = 1 To NUM_IOV
            If IOVRecord(i).TagName <> "" Then
                cboTag.Items.Add(IOVRecord(i).TagName)
            End If
        Next i
        '
        ' FILL LINE NO LIST BOXES
        '
        cboLine.Items.Clear()
        ' Item index i-1 holds line i; cboLine_SelectedIndexChanged relies on this when it adds 1.
        For i = 1 To NUM_CONTROLS
            cboLine.Items.Add(i)
        Next i
        '
        ' Display the Control Data
        '
        Call DisplayControls()

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Dim i As Integer
        ' If validation fails, the form stays open with the edits still in the boxes.
        i = CheckIfthen(ControlNo)
        If i < 0 Then Exit Sub
        ' The raw text is stored upper-cased alongside the parsed forms that CheckIfthen already
        ' wrote.
        gControlArray(ControlNo).Ifa = UCase(txtIf.Text)
        gControlArray(ControlNo).Thena = UCase(txtThen.Text)
        gControlArray(ControlNo).Elsea = UCase(txtElse.Text)
        gControlArray(ControlNo).FTEnable = chkIf.CheckState
        '
        ' Get last control - Look for First Line and No Then or ELSE
        '
        For i = 1 To NUM_CONTROLS
            If gControlArray(i).Thena = "" And gControlArray(i).Elsea = "" Then
                gNum_Controls = i
                Exit For
            End If
            gNum_Controls = i
        Next i
        Me.Close()
    End Sub

    Private Sub cmdEnableControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnableControl.Click

        ' Toggles the flag and keeps the label, this button and mainFrm's cmdControl caption in
        ' step.
        If gEnableControl = 0 Then
            gEnableControl = 1
            lblControlStatus.ForeColor = Color.Green
            lblControlStatus.Text = "Enabled"
            cmdEnableControl.Text = "Disable Controls"
            My.Forms.mainFrm.cmdControl.Text = "Disable Controls"
        Else
            gEnableControl = 0
            lblControlStatus.ForeColor = Color.Red
            lblControlStatus.Text = "Disabled"
            cmdEnableControl.Text = "Enable Controls"
            My.Forms.mainFrm.cmdControl.Text = "Enable Controls"
        End If

    End Sub

    Private Sub cboLine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLine.SelectedIndexChanged

        ' A SelectedIndex of -1 gives 0, which is clamped to 1. The current box contents are
        ' neither validated nor saved here; DisplayControls replaces them.
        ControlNo = cboLine.SelectedIndex + 1
        If ControlNo > NUM_CONTROLS Then ControlNo = NUM_CONTROLS
        If ControlNo < 1 Then ControlNo = 1
        Call DisplayControls()

    End Sub

    Private Sub cboTag_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTag.SelectedIndexChanged

        ' Appends "@" plus the chosen tag name to the box that last got focus.
        If InFocus = "IF" Then
            txtIf.Text = txtIf.Text & "@" & cboTag.Text
        End If
        If InFocus = "THEN" Then
            txtThen.Text = txtThen.Text & "@" & cboTag.Text
        End If
        If InFocus = "ELSE" Then
            txtElse.Text = txtElse.Text & "@" & cboTag.Text
        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Dim i As Integer
        Dim ans As Object

        ans = MsgBox("Do You Wish to Delete This Line", vbYesNo, "Option")
        If ans = MsgBoxResult.Yes Then
            ' Moves every entry after ControlNo down one place, overwriting the current line. The
            ' freed last slot then has its text and flag blanked, but its parsed fields are not
            ' touched here.
            For i = ControlNo To NUM_CONTROLS - 1
                gControlArray(i) = gControlArray(i + 1)
            Next i
            gControlArray(NUM_CONTROLS).Ifa = ""
            gControlArray(NUM_CONTROLS).Thena = ""
            gControlArray(NUM_CONTROLS).Elsea = ""
            gControlArray(NUM_CONTROLS).FTEnable = 0
            Call DisplayControls()
        End If

    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

        Dim i As Integer

        ' On the last line there is nowhere to shift to. Otherwise entries move up from the top,
        ' so with ControlNo 3, entries 3..N-1 become 4..N, the old entry N is dropped, and entry 3
        ' is blanked.
        If ControlNo < NUM_CONTROLS Then
            For i = NUM_CONTROLS To ControlNo + 1 Step -1
                gControlArray(i) = gControlArray(i - 1)
            Next i
            gControlArray(ControlNo).Ifa = ""
            gControlArray(ControlNo).Thena = ""
            gControlArray(ControlNo).Elsea = ""
            gControlArray(ControlNo).FTEnable = 0
            ' The boxes are cleared directly rather than through DisplayControls, so the check box
            ' keeps its earlier state.
            txtIf.Text = ""
            txtThen.Text = ""
            txtElse.Text = ""
        Else
            MsgBox("Cannot Insert Line on Last line No.", , "Error")
        End If

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim i As Integer
        i = CheckIfthen(ControlNo)
        If i < 0 Then Exit Sub
        gControlArray(ControlNo).Ifa = UCase(txtIf.Text)
        gControlArray(ControlNo).Thena = UCase(txtThen.Text)
        gControlArray(ControlNo).Elsea = UCase(txtElse.Text)
        gControlArray(ControlNo).FTEnable = chkIf.CheckState
        ' After saving, it advances; past the end it warns and stays on NUM_CONTROLS.
        ControlNo = ControlNo + 1
        If ControlNo > NUM_CONTROLS Then
            MsgBox("Maximum number of Controls Entered")
            ControlNo = NUM_CONTROLS
        End If
        Call DisplayControls()
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim i As Integer
        i = CheckIfthen(ControlNo)
        If i < 0 Then Exit Sub
        gControlArray(ControlNo).Ifa = UCase(txtIf.Text)
        gControlArray(ControlNo).Thena = UCase(txtThen.Text)
        gControlArray(ControlNo).Elsea = UCase(txtElse.Text)
        gControlArray(ControlNo).FTEnable = chkIf.CheckState
        ControlNo = ControlNo - 1
        If ControlNo < 1 Then ControlNo = 1
        Call DisplayControls()

    End Sub

    Private Sub DisplayControls()

        ' Every display turns control off and shows it as disabled on this form and on mainFrm;
        ' because the flag is zeroed first, the branch below does not run.
        gEnableControl = 0
        lblControlStatus.ForeColor = Color.Red
        lblControlStatus.Text = "Disabled"
        cmdEnableControl.Text = "Enable Controls"
        My.Forms.mainFrm.cmdControl.Text = "Enable Controls"
        If gEnableControl <> 0 Then
            gEnableControl = 1
            lblControlStatus.ForeColor = Color.Green
            lblControlStatus.Text = "Enabled"
            cmdEnableControl.Text = "Disable Controls"
            My.Forms.mainFrm.cmdControl.Text = "Disable Controls"
        End If
        txtLineNo.Text = ControlNo
        chkIf.CheckState = CheckState.Unchecked
        ' The check box is ticked for any nonzero FTEnable.
        If gControlArray(ControlNo).FTEnable <> 0 Then
            chkIf.CheckState = CheckState.Checked
        End If
        txtIf.Text = gControlArray(ControlNo).Ifa
        txtThen.Text = gControlArray(ControlNo).Thena
        txtElse.Text = gControlArray(ControlNo).Elsea

    End Sub

    ''' <summary>
    ''' The three GotFocus handlers record which box cboTag should append to.
    ''' </summary>
    Private Sub txtElse_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElse.GotFocus
        InFocus = "ELSE"
    End Sub

    Private Sub txtIf_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIf.GotFocus
        InFocus = "IF"
    End Sub

    Private Sub txtThen_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtThen.GotFocus
        InFocus = "THEN"
    End Sub

End Class
