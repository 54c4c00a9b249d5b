<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewTrendsFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.gpbxTrends = New System.Windows.Forms.GroupBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtScaleMax = New System.Windows.Forms.TextBox()
        Me.txtScaleMin = New System.Windows.Forms.TextBox()
        Me.rbPercentage = New System.Windows.Forms.RadioButton()
        Me.rbFixedScale = New System.Windows.Forms.RadioButton()
        Me.rbAutoScale = New System.Windows.Forms.RadioButton()
        Me.scrollX = New System.Windows.Forms.HScrollBar()
        Me.TimerTrend = New System.Windows.Forms.Timer(Me.components)
        Me.cboGoTo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ZGraph1 = New ZedGraph.ZedGraphControl()
        Me.lblSampling = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPauseFrame = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblLogState = New System.Windows.Forms.Label()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.gpbxTrends.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFileName.Location = New System.Drawing.Point(103, 54)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(0, 13)
        Me.lblFileName.TabIndex = 72
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(715, 497)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 69
        Me.cmdExit.Text = "Close"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(15, 19)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 67
        Me.cmdPrevious.Text = "< &Prev Trend"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(145, 19)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 66
        Me.cmdNext.Text = "&Next Trend >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'gpbxTrends
        '
        Me.gpbxTrends.Controls.Add(Me.lblTo)
        Me.gpbxTrends.Controls.Add(Me.txtScaleMax)
        Me.gpbxTrends.Controls.Add(Me.txtScaleMin)
        Me.gpbxTrends.Controls.Add(Me.rbPercentage)
        Me.gpbxTrends.Controls.Add(Me.rbFixedScale)
        Me.gpbxTrends.Controls.Add(Me.rbAutoScale)
        Me.gpbxTrends.Location = New System.Drawing.Point(291, 421)
        Me.gpbxTrends.Name = "gpbxTrends"
        Me.gpbxTrends.Size = New System.Drawing.Size(278, 85)
        Me.gpbxTrends.TabIndex = 80
        Me.gpbxTrends.TabStop = False
        Me.gpbxTrends.Text = "Scaling"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(170, 52)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 13)
        Me.lblTo.TabIndex = 85
        Me.lblTo.Text = "To"
        '
        'txtScaleMax
        '
        Me.txtScaleMax.Location = New System.Drawing.Point(191, 49)
        Me.txtScaleMax.Name = "txtScaleMax"
        Me.txtScaleMax.Size = New System.Drawing.Size(70, 20)
        Me.txtScaleMax.TabIndex = 84
        '
        'txtScaleMin
        '
        Me.txtScaleMin.Location = New System.Drawing.Point(98, 49)
        Me.txtScaleMin.Name = "txtScaleMin"
        Me.txtScaleMin.Size = New System.Drawing.Size(70, 20)
        Me.txtScaleMin.TabIndex = 83
        '
        'rbPercentage
        '
        Me.rbPercentage.AutoSize = True
        Me.rbPercentage.Location = New System.Drawing.Point(98, 23)
        Me.rbPercentage.Name = "rbPercentage"
        Me.rbPercentage.Size = New System.Drawing.Size(85, 17)
        Me.rbPercentage.TabIndex = 82
        Me.rbPercentage.TabStop = True
        Me.rbPercentage.Text = "Percentages"
        Me.rbPercentage.UseVisualStyleBackColor = True
        '
        'rbFixedScale
        '
        Me.rbFixedScale.AutoSize = True
        Me.rbFixedScale.Location = New System.Drawing.Point(14, 50)
        Me.rbFixedScale.Name = "rbFixedScale"
        Me.rbFixedScale.Size = New System.Drawing.Size(80, 17)
        Me.rbFixedScale.TabIndex = 81
        Me.rbFixedScale.TabStop = True
        Me.rbFixedScale.Text = "Fixed Scale"
        Me.rbFixedScale.UseVisualStyleBackColor = True
        '
        'rbAutoScale
        '
        Me.rbAutoScale.AutoSize = True
        Me.rbAutoScale.Location = New System.Drawing.Point(14, 23)
        Me.rbAutoScale.Name = "rbAutoScale"
        Me.rbAutoScale.Size = New System.Drawing.Size(72, 17)
        Me.rbAutoScale.TabIndex = 80
        Me.rbAutoScale.TabStop = True
        Me.rbAutoScale.Text = "Autoscale"
        Me.rbAutoScale.UseVisualStyleBackColor = True
        '
        'scrollX
        '
        Me.scrollX.LargeChange = 200
        Me.scrollX.Location = New System.Drawing.Point(13, 391)
        Me.scrollX.Maximum = 10000
        Me.scrollX.Name = "scrollX"
        Me.scrollX.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.scrollX.Size = New System.Drawing.Size(809, 18)
        Me.scrollX.TabIndex = 81
        '
        'TimerTrend
        '
        Me.TimerTrend.Enabled = True
        '
        'cboGoTo
        '
        Me.cboGoTo.FormattingEnabled = True
        Me.cboGoTo.Location = New System.Drawing.Point(67, 54)
        Me.cboGoTo.Name = "cboGoTo"
        Me.cboGoTo.Size = New System.Drawing.Size(175, 21)
        Me.cboGoTo.TabIndex = 88
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Go To"
        '
        'ZGraph1
        '
        Me.ZGraph1.BackColor = System.Drawing.SystemColors.Control
        Me.ZGraph1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ZGraph1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZGraph1.IsPrintFillPage = False
        Me.ZGraph1.Location = New System.Drawing.Point(13, 6)
        Me.ZGraph1.Name = "ZGraph1"
        Me.ZGraph1.ScrollGrace = 0.0R
        Me.ZGraph1.ScrollMaxX = 0.0R
        Me.ZGraph1.ScrollMaxY = 0.0R
        Me.ZGraph1.ScrollMaxY2 = 0.0R
        Me.ZGraph1.ScrollMinX = 0.0R
        Me.ZGraph1.ScrollMinY = 0.0R
        Me.ZGraph1.ScrollMinY2 = 0.0R
        Me.ZGraph1.Size = New System.Drawing.Size(809, 382)
        Me.ZGraph1.TabIndex = 92
        '
        'lblSampling
        '
        Me.lblSampling.AutoSize = True
        Me.lblSampling.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampling.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampling.Location = New System.Drawing.Point(81, 52)
        Me.lblSampling.MinimumSize = New System.Drawing.Size(30, 20)
        Me.lblSampling.Name = "lblSampling"
        Me.lblSampling.Size = New System.Drawing.Size(30, 20)
        Me.lblSampling.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Period:"
        '
        'cmdPauseFrame
        '
        Me.cmdPauseFrame.Location = New System.Drawing.Point(715, 421)
        Me.cmdPauseFrame.Name = "cmdPauseFrame"
        Me.cmdPauseFrame.Size = New System.Drawing.Size(107, 30)
        Me.cmdPauseFrame.TabIndex = 94
        Me.cmdPauseFrame.Text = "&Pause"
        Me.cmdPauseFrame.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdPrevious)
        Me.GroupBox1.Controls.Add(Me.cmdNext)
        Me.GroupBox1.Controls.Add(Me.cboGoTo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 421)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(269, 85)
        Me.GroupBox1.TabIndex = 86
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Trend Selection"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblLogState)
        Me.GroupBox2.Controls.Add(Me.lblLog)
        Me.GroupBox2.Controls.Add(Me.lblSampling)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(575, 421)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(124, 85)
        Me.GroupBox2.TabIndex = 86
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Logging"
        '
        'lblLogState
        '
        Me.lblLogState.AutoSize = True
        Me.lblLogState.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogState.Location = New System.Drawing.Point(81, 25)
        Me.lblLogState.MinimumSize = New System.Drawing.Size(30, 20)
        Me.lblLogState.Name = "lblLogState"
        Me.lblLogState.Size = New System.Drawing.Size(30, 20)
        Me.lblLogState.TabIndex = 95
        '
        'lblLog
        '
        Me.lblLog.AutoSize = True
        Me.lblLog.Location = New System.Drawing.Point(5, 25)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(76, 13)
        Me.lblLog.TabIndex = 94
        Me.lblLog.Text = "Logging State:"
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(715, 457)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(107, 31)
        Me.cmdPrint.TabIndex = 95
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'ViewTrendsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 537)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPauseFrame)
        Me.Controls.Add(Me.ZGraph1)
        Me.Controls.Add(Me.scrollX)
        Me.Controls.Add(Me.gpbxTrends)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.cmdExit)
        Me.Name = "ViewTrendsFrm"
        Me.Text = "View Trends"
        Me.gpbxTrends.ResumeLayout(False)
        Me.gpbxTrends.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents gpbxTrends As System.Windows.Forms.GroupBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtScaleMax As System.Windows.Forms.TextBox
    Friend WithEvents txtScaleMin As System.Windows.Forms.TextBox
    Friend WithEvents rbPercentage As System.Windows.Forms.RadioButton
    Friend WithEvents rbFixedScale As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutoScale As System.Windows.Forms.RadioButton
    Friend WithEvents scrollX As System.Windows.Forms.HScrollBar
    Friend WithEvents TimerTrend As System.Windows.Forms.Timer
    Friend WithEvents cboGoTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ZGraph1 As ZedGraph.ZedGraphControl
    Friend WithEvents lblSampling As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPauseFrame As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLogState As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
End Class
