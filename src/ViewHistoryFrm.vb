''' <summary>
''' Plots up to eight columns of a comma-separated history log on a ZedGraph chart, one page of up
''' to NUM_HIST records at a time. Choosing a file reads its header row into HistHead and the
''' variable list box. Selecting variables maps each one to a file column in HistPtr and to a legend
''' title through tagPos and tagTitles. GetNextHist reads the next page from file number 4 into
''' Hist, HistTime, HistDate and HistPeriod, and DisplayGraph copies those into zero-based plot
''' arrays and rebuilds the curves. The file stays open as number 4 between handlers, so forward
''' paging continues from the current read position, while selection changes and backward paging
''' reopen the file and read from the top.
''' </summary>
Public Class ViewHistoryFrm
    ''' <summary>
    ''' Records per page. Hist, HistTime, HistDate and HistPeriod use slots 1 to NUM_HIST, and the
    ''' plot arrays hold the same records at slots 0 to NUM_HIST - 1.
    ''' </summary>
    Const NUM_HIST = 200
    Const NUM_CURVE = 8
    ''' <summary>
    ''' Most header columns scanned from a file; HistHead uses slots 1 to MAX_HIST.
    ''' </summary>
    Const MAX_HIST = 255
    ''' <summary>
    ''' StartHist is the 1-based record number of the page on screen, and EndHist is where the next
    ''' forward page starts. Example: after the first page they are 1 and 201, and after one Forward
    ''' they are 201 and 401.
    ''' </summary>
    Dim StartHist As Integer
    Dim EndHist As Integer
    ''' <summary>
    ''' File column number for curves 1 to NUM_CURVE, with 0 meaning the curve is unused; slot 0 is
    ''' not used.
    ''' </summary>
    Dim HistPtr(NUM_CURVE) As Object
    ''' <summary>
    ''' A HistTimePtr of 0 means there is no TIME column and a HistDatePtr of -1 means there is no
    ''' DATE column. A HistPeriodPtr of 0 still reads field 1, because ExtractHistRecord returns the
    ''' first field for any Num below 1.
    ''' </summary>
    Dim HistTimePtr As Integer
    Dim HistDatePtr As Integer
    Dim HistPeriodPtr As Integer
    ''' <summary>
    ''' Values per curve and per record, 1-based in both dimensions.
    ''' </summary>
    Dim Hist(NUM_CURVE, NUM_HIST) As Single
    Dim HistTime(NUM_HIST) As String
    Dim HistDate(NUM_HIST) As String
    Dim HistPeriod(NUM_HIST) As String
    Dim HistHead(MAX_HIST) As String
    Dim HistFile As String
    Dim Y1(NUM_HIST - 1) As Double
    Dim Y2(NUM_HIST - 1) As Double
    Dim Y3(NUM_HIST - 1) As Double
    Dim Y4(NUM_HIST - 1) As Double
    Dim Y5(NUM_HIST - 1) As Double
    Dim Y6(NUM_HIST - 1) As Double
    Dim Y7(NUM_HIST - 1) As Double
    Dim Y8(NUM_HIST - 1) As Double
    Dim XT(NUM_HIST - 1) As Double
    Dim XD(NUM_HIST - 1) As Double
    Dim XP(NUM_HIST - 1) As Double
    ''' <summary>
    ''' Set just before a programmatic SetSelected so the selection handler skips its reload; that
    ''' handler clears it again on every call.
    ''' </summary>
    Dim bLoadNewFile As Boolean
    Dim myPane As ZedGraph.GraphPane
    ''' <summary>
    ''' Holds titles at the list box position of each selected item, not at the curve slot.
    ''' </summary>
    Dim tagTitles(MAX_HIST) As String
    Dim tagPos(NUM_CURVE) As Integer
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' File number 4 is shared by every reader in this form, so it is closed before the form
        ' goes.
        FileClose(4)
        Me.Close()
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        'Set up a good margin for printing:
        Dim pagesetting As System.Drawing.Printing.PageSettings
        PageSetupDialog1.Document = ZGraph1.PrintDocument
        pagesetting = PageSetupDialog1.Document.DefaultPageSettings
        With pagesetting
            ' PageSettings margins are in hundredths of an inch, so 200 gives two-inch margins;
            ' these defaults are what the page setup dialog opens with.
            .Margins.Top = 200
            .Margins.Left = 200
            .Margins.Right = 200
            .Margins.Bottom = 200

            'Print landscape.
            .Landscape = True
        End With

        Try
            'Display the standard page setup dialog box
            If Me.PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Set page settings from page setup dialog box.  
                ZGraph1.PrintDocument.DefaultPageSettings = PageSetupDialog1.PageSettings

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Makes the dialog box visible, and allows the user to pick a printer for the graph.
        PrintDialog1.Document = ZGraph1.PrintDocument
        If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ZGraph1.PrintDocument.Print()
        End If
    End Sub
    Private Sub cmdSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectFile.Click
        Dim buffer As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim tag As String
        Dim Tagfound As Boolean
        Dim AllTagsFound As Boolean

        OpenFD.Title = "Open Configuration File"
        OpenFD.Filter = "All Files (*.CSV)| *.CSV"
        OpenFD.FileName = ""

        If OpenFD.ShowDialog() = DialogResult.Cancel Then Exit Sub

        ' The file currently being written is refused while logging is on, and the file shown
        ' stays the current one.
        If OpenFD.FileName = gLogFile And gLogOn <> 0 Then
            MsgBox("Cannot View Current Logging File " & gLogFile)
            Exit Sub
        End If
        HistFile = OpenFD.FileName

        FileClose(4)
        ' Left open for input; GetNextHist below continues reading right after the header line.
        FileOpen(4, HistFile, OpenMode.Input)


        ' The first line is the header row of column names.
        buffer = LineInput(4)
        lstbxVariables.Items.Clear()

        ' Read in the following field headings from the history data
        ' file and load into the Variables List Box
        i = 1
        ' Column numbers are 1-based, matching ExtractHistRecord. Example: the header
        ' DATE,TIME,LOG PERIOD,T1 gives HistDatePtr 1, HistTimePtr 2 and HistPeriodPtr 3, and the
        ' list gets LOG PERIOD and T1.
        HistTimePtr = 0
        HistPeriodPtr = 0
        HistDatePtr = -1
        Do
            HistHead(i) = ExtractHistRecord(i, buffer)
            ' An empty heading ends the scan, so a blank column hides every heading after it.
            If HistHead(i) = "" Then
                Exit Do
            End If
            If HistHead(i) <> "TIME" And HistHead(i) <> "DATE" Then
                lstbxVariables.Items.Add(HistHead(i))
            End If
            If HistHead(i) = "TIME" Then
                HistTimePtr = i
            End If
            If HistHead(i) = "DATE" Then
                HistDatePtr = i
            End If
            If HistHead(i) = "LOG PERIOD" Then
                HistPeriodPtr = i
            End If
            i = i + 1
            If i > MAX_HIST Then
                Exit Do
            End If
        Loop

        lblFileName.Text = HistFile


        '  mini attempt at loading tags when opening a new history file

        AllTagsFound = True
        For k = 1 To NUM_CURVE
            ' tagPos(k - 1) holds the list position plus one of the k-th curve's tag, 0 for none.
            tag = If(tagPos(k - 1) <> 0, tagTitles(tagPos(k - 1) - 1), "")
            ' HistPtr still holds column numbers from the previous file and is reused unchanged,
            ' so a tag counts as found only when the new header has it at that same column.
            If tag <> "" Then
                Tagfound = False
                For j = 1 To i
                    If HistHead(j) = tag And HistHead(HistPtr(k)) = tag Then
                        Tagfound = True
                    End If
                Next
                If Tagfound = False Then
                    AllTagsFound = False
                End If
            End If
        Next

        'if all tags found reselect
        'else clear tag list

        If AllTagsFound = True Then
            ' With no earlier tags, AllTagsFound stays True and nothing is reselected.
            For k = 1 To NUM_CURVE
                tag = If(tagPos(k - 1) <> 0, tagTitles(tagPos(k - 1) - 1), "")
                If tag <> "" Then
                    For j = 0 To lstbxVariables.Items.Count - 1
                        If CStr(lstbxVariables.Items(j)) = tag Then
                            ' Each SetSelected raises SelectedIndexChanged; the flag makes that
                            ' handler skip its reload, so the current HistPtr and read position
                            ' are kept.
                            bLoadNewFile = True
                            lstbxVariables.SetSelected(j, True)
                        End If
                    Next
                End If
            Next
        Else
            ' With HistPtr and tagPos cleared, GetNextHist stores 0 for every curve instead of
            ' reading columns, and DisplayGraph draws no curve.
            For k = 1 To NUM_CURVE
                HistPtr(k) = 0
                tagPos(k - 1) = 0
            Next
        End If

        ' Resetting both to 1 makes GetNextHist record this first page as records 1 to NUM_HIST.
        StartHist = 1
        EndHist = 1


        GetNextHist()
        DisplayGraph()
    End Sub


    Private Sub DisplayGraph()
        Dim PointsToPlot(NUM_HIST) As Double
        Dim Index As Integer

        ' HistFile stays empty until a file is chosen, and the radio buttons call here from Load
        ' before that happens.
        If HistFile <> "" Then
            For Index = 1 To NUM_HIST
                ' Hist is 1-based and the plot arrays are 0-based, so slot Index moves to Index -
                ' 1.
                Y1(Index - 1) = Hist(1, Index)
                Y2(Index - 1) = Hist(2, Index)
                Y3(Index - 1) = Hist(3, Index)
                Y4(Index - 1) = Hist(4, Index)

                Y5(Index - 1) = Hist(5, Index)
                Y6(Index - 1) = Hist(6, Index)
                Y7(Index - 1) = Hist(7, Index)
                Y8(Index - 1) = Hist(8, Index)

                'test for missing or bad time records
                If HistTime(Index) <> "" Then
                    ' A log without a DATE column plots against the time alone, on today's date.
                    XT(Index - 1) = DateTime.Parse(If(HistDatePtr > -1, HistDate(Index) & " ", "") & HistTime(Index)).ToOADate
                    If HistDatePtr > -1 Then XD(Index - 1) = DateTime.Parse(HistDate(Index)).ToOADate
                    XP(Index - 1) = HistPeriod(Index)
                ElseIf HistPeriod(Index) <> "" Then
                    ' A log without a TIME column plots against LOG PERIOD only.
                    XP(Index - 1) = HistPeriod(Index)
                ElseIf Index > 1 Then
                    ' A cleared slot after the last record reuses the previous x values, so it
                    ' repeats the last point rather than jumping to an x of zero.
                    XT(Index - 1) = XT(Index - 2)
                    XD(Index - 1) = XD(Index - 2)
                    XP(Index - 1) = XP(Index - 2)
                End If
            Next


            ' Curves are rebuilt from scratch on every call, so a variable that is no longer
            ' selected disappears.
            If Me.myPane.CurveList.Count <> 0 Then Me.myPane.CurveList.Clear()

            If rbPeriod.Checked = True Then
                ' The array assignment makes PointsToPlot refer to XP itself.
                PointsToPlot = XP
                Me.myPane.XAxis.Scale.FormatAuto = True
                Me.myPane.XAxis.Type = ZedGraph.AxisType.Linear
            Else
                PointsToPlot = XT
                Me.myPane.XAxis.Scale.FormatAuto = False
                ' OA dates count in days, so a page covering a day or more also shows the date.
                ' Example: a span of 1.25 days gives d MMM H:mm:ss, and a span of 0.5 days gives
                ' HH:mm:ss.
                If PointsToPlot(NUM_HIST - 1) - PointsToPlot(0) >= 1 Then
                    Me.myPane.XAxis.Type = ZedGraph.AxisType.Date
                    Me.myPane.XAxis.Scale.Format = "d MMM H:mm:ss"
                Else
                    Me.myPane.XAxis.Type = ZedGraph.AxisType.Date
                    Me.myPane.XAxis.Scale.Format = "HH:mm:ss"
                End If
            End If

            ' The axis runs from the first slot to the last. Padded slots repeat the last point's
            ' x, so Max equals the last real record.
            Me.myPane.XAxis.Scale.Min = PointsToPlot(0)
            Me.myPane.XAxis.Scale.Max = PointsToPlot(NUM_HIST - 1)

            ' Curve slot j takes its legend from tagTitles(tagPos(j) - 1) and its values from file
            ' column HistPtr(j + 1); each slot has a fixed colour.
            If tagPos(0) <> 0 Then
                Dim list1 As New ZedGraph.PointPairList
                list1.Add(PointsToPlot, Y1)

                Dim curve1 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(0) - 1), list1, Color.Lime, ZedGraph.SymbolType.None)
                curve1.Line.Width = 2
            End If

            If tagPos(1) <> 0 Then
                Dim list2 As New ZedGraph.PointPairList
                list2.Add(PointsToPlot, Y2)
                Dim curve2 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(1) - 1), list2, Color.DodgerBlue, ZedGraph.SymbolType.None)
                curve2.Line.Width = 2
            End If

            If tagPos(2) <> 0 Then
                Dim list3 As New ZedGraph.PointPairList
                list3.Add(PointsToPlot, Y3)
                Dim curve3 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(2) - 1), list3, Color.Yellow, ZedGraph.SymbolType.None)
                curve3.Line.Width = 2
            End If

            If tagPos(3) <> 0 Then
                Dim list4 As New ZedGraph.PointPairList
                list4.Add(PointsToPlot, Y4)
                Dim curve4 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(3) - 1), list4, Color.Red, ZedGraph.SymbolType.None)
                curve4.Line.Width = 2
            End If

            If tagPos(4) <> 0 Then
                Dim list5 As New ZedGraph.PointPairList
                list5.Add(PointsToPlot, Y5)
                Dim curve5 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(4) - 1), list5, Color.Aqua, ZedGraph.SymbolType.None)
                curve5.Line.Width = 2
            End If

            If tagPos(5) <> 0 Then
                Dim list6 As New ZedGraph.PointPairList
                list6.Add(PointsToPlot, Y6)
                Dim curve6 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(5) - 1), list6, Color.Orange, ZedGraph.SymbolType.None)
                curve6.Line.Width = 2
            End If

            If tagPos(6) <> 0 Then
                Dim list7 As New ZedGraph.PointPairList
                list7.Add(PointsToPlot, Y7)
                Dim curve7 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(6) - 1), list7, Color.Pink, ZedGraph.SymbolType.None)
                curve7.Line.Width = 2
            End If

            If tagPos(7) <> 0 Then
                Dim list8 As New ZedGraph.PointPairList
                list8.Add(PointsToPlot, Y8)
                Dim curve8 As ZedGraph.LineItem = myPane.AddCurve(tagTitles(tagPos(7) - 1), list8, Color.Purple, ZedGraph.SymbolType.None)
                curve8.Line.Width = 2
            End If

            ' Autoupdate the x and y axis 
            ZGraph1.AxisChange()

            'Refresh the form
            ZGraph1.Invalidate()

        End If

    End Sub



    ''' <summary>
    ''' Returns the trimmed Num-th comma-separated field of sBuffer, counting from 1, or an empty
    ''' string when the line has fewer fields. Example: Num 2 on "a, b ,c" skips one comma to reach
    ''' position 3, finds the next comma at 6, and returns Trim(" b "), which is "b".
    ''' </summary>
    Private Function ExtractHistRecord(ByVal Num As Integer, ByVal sBuffer As String) As String
        Dim StrToExtract As String
        Dim FoundApos As Integer, FoundCom As Integer, TempApos As Integer
        Dim ArgIndex As Integer

        ' Remove The Header First
        Num = Num - 1

        StrToExtract = ","

        TempApos = 1

        ' Skips the first Num - 1 commas of the original count. For an original Num of 1 or below
        ' the loop does not run, and field 1 is returned.
        For ArgIndex = 1 To Num
            FoundApos = InStr(TempApos, sBuffer, StrToExtract, CompareMethod.Text)
            If FoundApos > 0 Then
                TempApos = FoundApos + 1
            Else
                ExtractHistRecord = ""
                Exit Function
            End If
        Next

        FoundCom = InStr(TempApos, sBuffer, StrToExtract, CompareMethod.Text)
        If FoundCom > 0 Then
            ExtractHistRecord = Trim(Mid$(sBuffer, TempApos, FoundCom - TempApos))
        Else
            ' No comma follows, so the field runs to the end of the line.
            ExtractHistRecord = Trim(Mid$(sBuffer, TempApos))
        End If

    End Function

    ''' <summary>
    ''' Reads up to NUM_HIST records from the current position of file 4 into slots 1 upward, so
    ''' each call continues where the previous one stopped.
    ''' </summary>
    Private Sub GetNextHist()
        Dim buffer As String
        Dim Index As Integer
        Dim Col As Integer
        ' Any read or parse error jumps to FileEOF and leaves without padding or moving StartHist
        ' and EndHist.
        On Error GoTo FileEOF
        Index = 1
        Do
            ' Tested at the top because a Do loop body runs before its closing EOF test.
            If EOF(4) Then Exit Do

            buffer = LineInput(4)
            For Col = 1 To NUM_CURVE
                ' Unused curves store 0, so values left over from an earlier selection are not
                ' plotted.
                If HistPtr(Col) > 0 Then
                    Hist(Col, Index) = Val(ExtractHistRecord(HistPtr(Col), buffer))
                Else
                    Hist(Col, Index) = 0
                End If
            Next Col
            If HistTimePtr > 0 Then
                HistTime(Index) = ExtractHistRecord(HistTimePtr, buffer)
            End If
            If HistDatePtr > -1 Then
                HistDate(Index) = ExtractHistRecord(HistDatePtr, buffer)
            End If
            HistPeriod(Index) = ExtractHistRecord(HistPeriodPtr, buffer)

            Index = Index + 1
        Loop While Not EOF(4) And Index <= NUM_HIST

        ' When no record was read, the arrays keep the previous page, so the DisplayGraph call
        ' that follows redraws it unchanged.
        If Index = 1 Then
            MsgBox("No More Points To Plot")
            Exit Sub
        End If

        ' When the read stops before NUM_HIST records, the remaining slots are zeroed and their time, date
        ' and period cleared, which marks them as padding for DisplayGraph.
        If Index <= NUM_HIST Then
            For Index = Index To NUM_HIST
                For Col = 1 To NUM_CURVE
                    Hist(Col, Index) = 0
                Next Col
                HistTime(Index) = ""
                HistDate(Index) = ""
                HistPeriod(Index) = ""
            Next Index
        End If

        ' Example: values of 1 and 201 before the call become 201 and 401.
        StartHist = EndHist ' Increment Start History Pointer
        EndHist = StartHist + NUM_HIST ' Increment End History Pointer ( to find out if its at the end of file

        Exit Sub
FileEOF:

        Exit Sub
    End Sub

    Private Sub ViewHistoryFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetupGraph must set myPane first, because checking rbPeriod raises CheckedChanged, which
        ' calls DisplayGraph.
        Call SetupGraph()
        rbPeriod.Checked = True
    End Sub
    Private Sub rbPeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPeriod.CheckedChanged
        DisplayGraph()
    End Sub

    Private Sub rbTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTime.CheckedChanged
        DisplayGraph()
    End Sub

    Private Sub lstbxVariables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbxVariables.SelectedIndexChanged
        Dim i As Integer
        Dim j As Integer
        Dim strSelectedData As String

        ' Skipped while cmdSelectFile reselects earlier tags, so the HistPtr and read position set
        ' up by that handler are kept.
        If bLoadNewFile = False Then
            FileClose(4)
            ' Reopened so the new selection is read from the first record.
            FileOpen(4, HistFile, OpenMode.Input)

            ' Reads past the header line.
            strSelectedData = LineInput(4)

            For i = 1 To NUM_CURVE
                HistPtr(i) = 0
                tagTitles(i - 1) = ""
            Next

            For i = 0 To NUM_CURVE - 1
                tagPos(i) = 0
            Next

            i = 1 'iterator for histPtr array
            j = 0 'iterator for distinct variable selection
            For k = 0 To lstbxVariables.Items.Count - 1

                ' Up to NUM_CURVE selected items are plotted, the first ones in the list.
                If lstbxVariables.GetSelected(k) = True And j < NUM_CURVE Then

                    strSelectedData = lstbxVariables.Items(k)
                    ' tagTitles is indexed by list position k and tagPos(j) stores k + 1, so the
                    ' title for curve j is tagTitles(tagPos(j) - 1).
                    tagTitles(k) = strSelectedData
                    tagPos(j) = k + 1
                    j += 1
                    ' Maps the title back to its file column, filling HistPtr from slot 1 in the
                    ' same order that tagPos is filled.
                    For Index = 1 To MAX_HIST
                        If HistHead(Index) = strSelectedData Then
                            HistPtr(i) = Index
                            i = i + 1
                        End If
                    Next
                End If

            Next

            StartHist = 1
            EndHist = 1

            GetNextHist()
            DisplayGraph()
        End If
        ' Cleared on every call, so only the one programmatic selection is skipped.
        bLoadNewFile = False
    End Sub



    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click
        ' Continues from the current read position; at the end of the file GetNextHist keeps the
        ' old page.
        GetNextHist()
        DisplayGraph()
    End Sub

    Private Sub cmdBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackward.Click
        ' Already on the first page.
        If StartHist <= 1 Then
            Exit Sub
        End If
        Dim Index As Integer
        Dim Index2 As Integer
        Dim Col As Integer
        Dim buffer As String


        ' Example: StartHist 401 becomes 201, the loop below skips 200 data lines, and records 201
        ' to 400 are read. The read position then sits at record 401, which matches the EndHist
        ' used by Forward.
        StartHist = StartHist - NUM_HIST  ' Decrement Start History Pointer
        EndHist = StartHist + NUM_HIST   ' Decrement End History Pointer

        FileClose(4)
        FileOpen(4, HistFile, OpenMode.Input)
        ' Reads past the header line.
        buffer = LineInput(4)


        ' Scan through file and find the fist histpoint location
        For Index = 1 To StartHist - 1
            buffer = LineInput(4)
        Next

        Index = 1
        ' Uses the same per-record extraction as GetNextHist, but tests EOF before each read.
        Do While Not EOF(4) And Index <= NUM_HIST
            buffer = LineInput(4)
            For Col = 1 To NUM_CURVE
                If HistPtr(Col) > 0 Then
                    Hist(Col, Index) = Val(ExtractHistRecord(HistPtr(Col), buffer))
                Else
                    Hist(Col, Index) = 0
                End If
            Next Col
            If HistTimePtr > 0 Then
                HistTime(Index) = ExtractHistRecord(HistTimePtr, buffer)
            End If
            If HistDatePtr > -1 Then
                HistDate(Index) = ExtractHistRecord(HistDatePtr, buffer)
            End If
            HistPeriod(Index) = ExtractHistRecord(HistPeriodPtr, buffer)

            Index = Index + 1
        Loop

        If Index = 1 Then
            MsgBox("No More Points To Plot")
        End If

        If Index <= NUM_HIST Then
            For Index2 = Index To NUM_HIST
                For Col = 1 To NUM_CURVE
                    Hist(Col, Index2) = 0
                Next Col
                HistTime(Index2) = ""
                HistDate(Index2) = ""
            Next Index2
        End If
        DisplayGraph()

    End Sub

    Private Sub SetupGraph()

        ' Stored in myPane, which DisplayGraph uses for every redraw.
        myPane = ZGraph1.GraphPane

        ' Write the labels and title 
        myPane.Title.Text = ""
        myPane.XAxis.Title.Text = ""
        myPane.YAxis.Title.Text = ""

        ' Text font colour
        myPane.Title.FontSpec.FontColor = Color.White

        myPane.XAxis.Scale.FormatAuto = False
        myPane.XAxis.Type = ZedGraph.AxisType.Date
        myPane.XAxis.Scale.Format = "HH:mm:ss"
        ' A time-only string parses onto today's date, so the empty graph spans the first hour of
        ' today.
        myPane.XAxis.Scale.Min = DateTime.Parse("00:00:00").ToOADate
        myPane.XAxis.Scale.Max = DateTime.Parse("01:00:00").ToOADate


        ' Legend
        myPane.Legend.IsVisible = True

        myPane.Legend.Fill = New ZedGraph.Fill(Color.Black)
        myPane.Legend.FontSpec.FontColor = Color.White
        myPane.Legend.FontSpec.Size = 10

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MajorGrid.Color = Color.White

        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.Color = Color.White

        myPane.Chart.Border.Color = Color.White

        myPane.XAxis.MajorTic.Color = Color.White
        myPane.XAxis.MinorTic.Color = Color.White

        myPane.YAxis.MajorTic.Color = Color.White
        myPane.YAxis.MinorTic.Color = Color.White


        ' Modify the axis scale font
        myPane.XAxis.Scale.FontSpec.FontColor = Color.White
        myPane.YAxis.Scale.FontSpec.FontColor = Color.White

        ' From version 3.6, backgrounds are parts of the chart object
        myPane.Chart.Fill = New ZedGraph.Fill(Color.FromArgb(140, 40, 45, 50))
        ' The chart area has a partly transparent dark fill (alpha 140) drawn over this black pane
        ' fill.
        myPane.Fill = New ZedGraph.Fill(Color.Black)

    End Sub

End Class
