' Draws a live chart of up to four traces for one trend at a time, read from shared circular
' sample buffers (AIs, AIsTime) whose newest slot is EndPos. A timer calls DisplayTrend again and
' again. Each call works out how many samples arrived since the last call and copies the visible
' window into XT and Y1–Y4. It then either builds four ZedGraph curves from scratch or appends
' only the new points to them. Navigation, scroll and percentage-mode handlers clear the curve
' list before calling DisplayTrend, which forces a full rebuild. Pause and zoom stop only the
' redraw, not the data update.
Option Explicit On

Public Class ViewTrendsFrm

    ''' <summary>
    ''' Y1–Y4 and XT hold one screen window of trace values and OLE date times, with index 0 the
    ''' oldest; DisplayTrend fills them and hands them to the curves.
    ''' </summary>
    Dim Y1(199) As Double
    Dim Y2(199) As Double
    Dim Y3(199) As Double
    Dim Y4(199) As Double
    Dim XT(199) As Double
    ''' <summary>
    ''' NumPoints is the window length, set once on load to SCRN_NUM_TREND_PTS; the arrays must hold
    ''' at least that many entries.
    ''' </summary>
    Dim NumPoints As Integer
    Dim SamplePeriod As Integer
    ''' <summary>
    ''' OldEndPos is EndPos as seen at the end of the last DisplayTrend, used to count new samples.
    ''' </summary>
    Dim OldEndPos As Integer
    ''' <summary>
    ''' DataPtr is the buffer slot of the newest sample in view, BackPtr is the scroll offset behind
    ''' EndPos, and DiffPos is the count of samples that arrived since the last display.
    ''' </summary>
    Dim DiffPos, DataPtr, BackPtr As Object
    Dim myPane As ZedGraph.GraphPane
    ''' <summary>
    ''' When true, DisplayTrend still updates curve data but skips the axis recalculation and
    ''' redraw.
    ''' </summary>
    Dim pauseDisplay As Boolean

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' Wraps from trend 1 to NUM_TRENDS; clearing the curves makes DisplayTrend build fresh
        ' curves with the new trend's labels instead of appending to the old ones.
        gTrendNo = gTrendNo - 1
        If gTrendNo < 1 Then gTrendNo = NUM_TRENDS
        myPane.Title.Text = "Trend Number: " & gTrendNo
        myPane.CurveList.Clear()
        Call DisplayTrend()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        gTrendNo = gTrendNo + 1
        If gTrendNo > NUM_TRENDS Then gTrendNo = 1
        myPane.Title.Text = "Trend Number: " & gTrendNo
        myPane.CurveList.Clear()
        Call DisplayTrend()
    End Sub
    Private Sub cboGoTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoTo.SelectedIndexChanged
        ' Combo items are the trend titles 1..NUM_TRENDS in order, so index plus one is the trend
        ' number; the clamps also turn a cleared selection (-1) into trend 1.
        gTrendNo = cboGoTo.SelectedIndex + 1
        If gTrendNo > NUM_TRENDS Then gTrendNo = NUM_TRENDS
        If gTrendNo < 1 Then gTrendNo = 1
        myPane.Title.Text = "Trend Number: " & gTrendNo
        myPane.CurveList.Clear()
        Call DisplayTrend()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub scrollX_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrollX.Scroll
        ' The scroll value counts samples back from the newest one, capped at 9800, and a negative
        ' DataPtr is wrapped by adding NUM_TREND_PTS once. Example: EndPos 30 and BackPtr 50 give
        ' -20, then -20 + NUM_TREND_PTS.
        BackPtr = scrollX.Value
        If BackPtr > 9800 Then BackPtr = 9800
        DataPtr = EndPos - BackPtr
        If DataPtr < 0 Then DataPtr += NUM_TREND_PTS
        myPane.CurveList.Clear()
        Call DisplayTrend()
    End Sub

    Private Sub TimerTrend_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTrend.Tick
        ' The indicator reads On only when logging is both enabled and started; load runs the same
        ' test.
        If gLogOn <> 0 And gStartLog = 1 Then
            lblLogState.Text = "On"
            lblLogState.ForeColor = Color.Green
        Else
            lblLogState.Text = "Off"
            lblLogState.ForeColor = Color.Red
        End If
        ' Curves are not cleared here, so each tick only appends the samples that arrived since
        ' the last one.
        Call DisplayTrend()
    End Sub

    Private Sub DisplayTrend()
        Dim MapLow As Single
        Dim MapHigh As Single
        Dim MapRange As Single
        Dim curveLabel1 As String = " "
        Dim curveLabel2 As String = " "
        Dim curveLabel3 As String = " "
        Dim curveLabel4 As String = " "
        Dim ptr1 As Integer
        Dim ptr2 As Integer
        Dim StartPtr As Integer
        Dim k As Integer
        Dim AddrPos As Integer
        Dim i As Integer

        ' gIOLogTrend picks which period labels the sampling rate, the I/O period or the log
        ' period, each shown in seconds when its unit is 1000 and in milliseconds otherwise.
        If gIOLogTrend = 0 Then
            SamplePeriod = IOPeriod
            lblSampling.Text = IOPeriod
            If gIOPeriodUnit = 1000 Then
                lblSampling.Text += " Sec"
            Else
                lblSampling.Text += " mS"
                SamplePeriod = SamplePeriod / 1000
            End If
        Else
            SamplePeriod = LogPeriod
            lblSampling.Text = LogPeriod
            If gLogPeriodUnit = 1000 Then
                lblSampling.Text += " Sec"
            Else
                lblSampling.Text += " mS"
            End If
        End If
        ' DiffPos counts new samples since the last call, allowing for EndPos wrapping past the
        ' end of the buffer. Example: OldEndPos = NUM_TREND_PTS - 2 and EndPos = 3 give 3 +
        ' NUM_TREND_PTS - (NUM_TREND_PTS - 2) = 5.
        DiffPos = 0
        If EndPos <> OldEndPos Then
            If EndPos > OldEndPos Then
                DiffPos = EndPos - OldEndPos
            Else
                DiffPos = (EndPos + NUM_TREND_PTS) - OldEndPos
            End If
        End If

        ' Moving DataPtr by the same DiffPos keeps a scrolled-back view a constant distance behind
        ' EndPos, while a live view lands on the new EndPos. Slots run from 1 to NUM_TREND_PTS, so
        ' the wrap test is > rather than >=.
        If DataPtr <> EndPos Then DataPtr += DiffPos
        If DataPtr > NUM_TREND_PTS Then DataPtr -= NUM_TREND_PTS

        'Get pointer for oldest data to be display in the trend
        ptr2 = DataPtr + 1
        ' Each sheet steps back one window of NumPoints, wrapping through 1..NUM_TREND_PTS with 0
        ' mapped to the last slot. With TrendSheetNo 1, NumPoints 200 and DataPtr 250, ptr2 goes
        ' from 251 to 51, so the window is slots 51 to 250.
        For ptr1 = 1 To TrendSheetNo
            If ptr2 < NumPoints Then ptr2 += NUM_TREND_PTS
            ptr2 -= NumPoints
            If ptr2 = 0 Then ptr2 = NUM_TREND_PTS
        Next ptr1
        StartPtr = ptr2

        'Pick up the max and min values of the traces irrespective of the marker states
        For k = 1 To 4
            ' An analog trace is mapped to percent over its engineering range, a digital one over
            ' 0..1. For an empty trace slot the map values keep the previous trace's numbers, but
            ' that trace plots zeros, so they are not used.
            AddrPos = gTrendInfo(gTrendNo, k)
            If AddrPos > 0 Then 'Whether a trace is in this trend
                If IOVRecord(AddrPos).AnOrDig = ANALOG Then 'This is an analogue value
                    MapLow = IOVRecord(AddrPos).EngValue1
                    MapHigh = IOVRecord(AddrPos).EngValue2
                    MapRange = MapHigh - MapLow
                Else 'Digital
                    MapLow = 0
                    MapHigh = 1
                    MapRange = 1
                End If
            End If
            ' AIs rows are grouped four per trend, so trend 3, trace 2 reads row 10.
            ptr2 = ((gTrendNo - 1) * 4) + k
            AddrPos = gTrendInfo(gTrendNo, k)
            If AddrPos <> 0 Then
                If k = 1 Then
                    curveLabel1 = IOVRecord(AddrPos).label
                ElseIf k = 2 Then
                    curveLabel2 = IOVRecord(AddrPos).label
                ElseIf k = 3 Then
                    curveLabel3 = IOVRecord(AddrPos).label
                Else
                    curveLabel4 = IOVRecord(AddrPos).label
                End If
            End If
            ptr1 = StartPtr
            ' Counting i down makes NumPoints - i run from 0 upward, so index 0 gets the oldest
            ' sample while ptr1 walks forward through the buffer, wrapping back to slot 1.
            For i = NumPoints To 1 Step -1
                XT(NumPoints - i) = AIsTime(ptr1).ToOADate
                ' Percentage mode places the value within its range, so a range of 0 to 50 and a
                ' value of 20 give 40. A trace with no signal plots 0 in both modes.
                If rbPercentage.Checked Then
                    If AddrPos <> 0 Then
                        If k = 1 Then
                            Y1(NumPoints - i) = ((AIs(ptr2, ptr1) - MapLow) / MapRange) * 100
                        End If
                        If k = 2 Then
                            Y2(NumPoints - i) = ((AIs(ptr2, ptr1) - MapLow) / MapRange) * 100
                        End If
                        If k = 3 Then
                            Y3(NumPoints - i) = ((AIs(ptr2, ptr1) - MapLow) / MapRange) * 100
                        End If
                        If k = 4 Then
                            Y4(NumPoints - i) = ((AIs(ptr2, ptr1) - MapLow) / MapRange) * 100
                        End If
                    Else
                        If k = 1 Then
                            Y1(NumPoints - i) = 0
                        End If
                        If k = 2 Then
                            Y2(NumPoints - i) = 0
                        End If
                        If k = 3 Then
                            Y3(NumPoints - i) = 0
                        End If
                        If k = 4 Then
                            Y4(NumPoints - i) = 0
                        End If
                    End If
                Else
                    If AddrPos <> 0 Then
                        If k = 1 Then
                            Y1(NumPoints - i) = AIs(ptr2, ptr1)
                        End If
                        If k = 2 Then
                            Y2(NumPoints - i) = AIs(ptr2, ptr1)
                        End If
                        If k = 3 Then
                            Y3(NumPoints - i) = AIs(ptr2, ptr1)
                        End If
                        If k = 4 Then
                            Y4(NumPoints - i) = AIs(ptr2, ptr1)
                        End If
                    Else
                        If k = 1 Then
                            Y1(NumPoints - i) = 0
                        End If
                        If k = 2 Then
                            Y2(NumPoints - i) = 0
                        End If
                        If k = 3 Then
                            Y3(NumPoints - i) = 0
                        End If
                        If k = 4 Then
                            Y4(NumPoints - i) = 0
                        End If
                    End If
                End If
                ptr1 += 1
                If ptr1 > NUM_TREND_PTS Then ptr1 = 1
            Next i
        Next k

        ' All three scale modes pin the X axis to the first and last sample times of the window;
        ' only the Y axis differs. Fixed scale changes neither axis if either box is not numeric.
        If rbAutoScale.Checked = True Then
            myPane.YAxis.Scale.MinAuto = True
            myPane.YAxis.Scale.MaxAuto = True
            myPane.XAxis.Scale.Min = XT(0)
            myPane.XAxis.Scale.Max = XT(NumPoints - 1)
        End If
        If rbPercentage.Checked = True Then
            myPane.YAxis.Scale.Min = 0
            myPane.YAxis.Scale.Max = 100
            myPane.XAxis.Scale.Min = XT(0)
            myPane.XAxis.Scale.Max = XT(NumPoints - 1)
        End If

        If rbFixedScale.Checked = True Then
            If IsNumeric(txtScaleMin.Text) And IsNumeric(txtScaleMax.Text) Then
                myPane.YAxis.Scale.Min = Val(txtScaleMin.Text)
                myPane.YAxis.Scale.Max = Val(txtScaleMax.Text)
                myPane.XAxis.Scale.Min = XT(0)
                myPane.XAxis.Scale.Max = XT(NumPoints - 1)
            End If
        End If

        ' An empty curve list means a rebuild. Four rolling lists sized to the window are filled
        ' with the whole window, in curve order 0..3 matching Y1..Y4, which the append branch
        ' relies on.
        If myPane.CurveList.Count = 0 Then
            Dim Pts1 = New ZedGraph.RollingPointPairList(SCRN_NUM_TREND_PTS)
            Pts1.Add(XT, Y1)
            Dim curve1 As ZedGraph.LineItem = myPane.AddCurve(curveLabel1, _
             Pts1, Color.Lime, ZedGraph.SymbolType.None)
            curve1.Line.Width = 2

            Dim Pts2 = New ZedGraph.RollingPointPairList(SCRN_NUM_TREND_PTS)
            Pts2.Add(XT, Y2)
            Dim curve2 As ZedGraph.LineItem = myPane.AddCurve(curveLabel2, _
             Pts2, Color.DodgerBlue, ZedGraph.SymbolType.None)
            curve2.Line.Width = 2

            Dim Pts3 = New ZedGraph.RollingPointPairList(SCRN_NUM_TREND_PTS)
            Pts3.Add(XT, Y3)
            Dim curve3 As ZedGraph.LineItem = myPane.AddCurve(curveLabel3, _
             Pts3, Color.Yellow, ZedGraph.SymbolType.None)
            curve3.Line.Width = 2

            Dim Pts4 = New ZedGraph.RollingPointPairList(SCRN_NUM_TREND_PTS)
            Pts4.Add(XT, Y4)
            Dim curve4 As ZedGraph.LineItem = myPane.AddCurve(curveLabel4, _
             Pts4, Color.Red, ZedGraph.SymbolType.None)
            curve4.Line.Width = 2

        Else
            ' Only the last DiffPos samples are appended, oldest first, and at most the 200 shown.
            ' With DiffPos 0, ptr1 is 200 and the loop does not run.
            ptr1 = NumPoints - DiffPos
            ' Each rolling list holds SCRN_NUM_TREND_PTS points, so every appended point pushes
            ' the oldest one out and the curve stays one window long.
            If ptr1 < 0 Then ptr1 = 0
            For i = ptr1 To NumPoints - 1
                myPane.CurveList(0).AddPoint(XT(i), Y1(i))
                myPane.CurveList(1).AddPoint(XT(i), Y2(i))
                myPane.CurveList(2).AddPoint(XT(i), Y3(i))
                myPane.CurveList(3).AddPoint(XT(i), Y4(i))
            Next i
        End If
        ' Recording EndPos here makes the next call's DiffPos count only later samples.
        OldEndPos = EndPos

        ' Only this step is skipped while paused, so points appended during a pause appear at once
        ' on resume.
        If Not pauseDisplay Then
            'make sure both axes are rescaled to include all curve points
            ZGraph1.AxisChange()
            ' Force a redraw
            ZGraph1.Invalidate()
        End If

    End Sub

    Private Sub ViewTrendsFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' SetupGraph has to run first because every later step, DisplayTrend included, uses
        ' myPane.
        Call SetupGraph()

        If gLogOn <> 0 And gStartLog = 1 Then
            lblLogState.Text = "On"
            lblLogState.ForeColor = Color.Green
        Else
            lblLogState.Text = "Off"
            lblLogState.ForeColor = Color.Red
        End If

        rbAutoScale.Checked = True

        TrendSheetNo = 1
        gTrendNo = 1
        myPane.Title.Text = "Trend Number: " & gTrendNo
        cboGoTo.Items.Clear()
        For i = 1 To NUM_TRENDS
            cboGoTo.Items.Add(gTrendTitle(i))
        Next i

        ' Starting DataPtr and OldEndPos at EndPos gives a live view and a first DiffPos of 0, and
        ' the empty curve list makes the first call build all four curves.
        NumPoints = SCRN_NUM_TREND_PTS
        DataPtr = EndPos
        OldEndPos = EndPos
        pauseDisplay = False
        cmdPauseFrame.Text = "Pause"
        Call DisplayTrend()

    End Sub

    Private Sub SetupGraph()
        ' X values are OLE dates, so a Date axis with a fixed HH:mm:ss format shows them as clock
        ' times; turning FormatAuto off keeps that format.
        myPane = ZGraph1.GraphPane

        ' Set the titles and axis labels
        myPane.Title.Text = ""
        myPane.XAxis.Title.Text = ""
        myPane.YAxis.Title.Text = ""
        myPane.Title.FontSpec.FontColor = Color.White

        myPane.XAxis.Scale.FormatAuto = False
        myPane.XAxis.Type = ZedGraph.AxisType.Date
        myPane.XAxis.Scale.Format = "HH:mm:ss"

        With ZGraph1.GraphPane
            .Legend.IsVisible = True
            .Legend.Fill = New ZedGraph.Fill(Color.Black)
            .Legend.FontSpec.FontColor = Color.White
            .Legend.FontSpec.Size = 10
            .XAxis.MajorGrid.IsVisible = True
            .XAxis.MajorGrid.Color = Color.White
            .YAxis.MajorGrid.IsVisible = True
            .YAxis.MajorGrid.Color = Color.White
            .Chart.Border.Color = Color.White
            .XAxis.MajorTic.Color = Color.White
            .XAxis.MinorTic.Color = Color.White
            .YAxis.MajorTic.Color = Color.White
            .YAxis.MinorTic.Color = Color.White
            .XAxis.Scale.FontSpec.FontColor = Color.White
            .YAxis.Scale.FontSpec.FontColor = Color.White
        End With
        ' An alpha of 140 makes the chart area a translucent dark gray over the black pane fill.
        myPane.Chart.Fill = New ZedGraph.Fill(Color.FromArgb(140, 40, 45, 50))

        ' fill the graph background
        myPane.Fill = New ZedGraph.Fill(Color.Black)

    End Sub

    Private Sub rbPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPercentage.CheckedChanged
        ' Fires on both check and uncheck; the rebuild stops scaled and raw values from mixing in
        ' one curve.
        myPane.CurveList.Clear()
        Call DisplayTrend()
    End Sub

    Private Sub cmdPauseFrame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPauseFrame.Click
        ' Toggles only the redraw; data keeps flowing into the curves either way.
        If pauseDisplay = False Then
            pauseDisplay = True
            cmdPauseFrame.Text = "Resume"
        Else
            pauseDisplay = False
            cmdPauseFrame.Text = "Pause"
        End If
    End Sub

    Private Sub ZGraph1_ZoomEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal oldState As ZedGraph.ZoomState, ByVal newState As ZedGraph.ZoomState) Handles ZGraph1.ZoomEvent
        ' Zooming pauses the display so timer ticks do not redraw over the zoomed view until
        ' Resume.
        pauseDisplay = True
        cmdPauseFrame.Text = "Resume"
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Prints the graph as currently drawn, using ZedGraph's own print routine.
        ZGraph1.DoPrint()
    End Sub
End Class
