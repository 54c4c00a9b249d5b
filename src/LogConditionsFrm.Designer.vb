<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogConditionsFrm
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
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.rbSamples = New System.Windows.Forms.RadioButton()
        Me.rbTag = New System.Windows.Forms.RadioButton()
        Me.rbTime = New System.Windows.Forms.RadioButton()
        Me.txtSamples = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSamples = New System.Windows.Forms.Label()
        Me.gpboxTagStart = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbStartLess = New System.Windows.Forms.RadioButton()
        Me.rbStartGreater = New System.Windows.Forms.RadioButton()
        Me.txtTagStartVal = New System.Windows.Forms.TextBox()
        Me.cboTagName = New System.Windows.Forms.ComboBox()
        Me.gpboxTagStop = New System.Windows.Forms.GroupBox()
        Me.rbStopLess = New System.Windows.Forms.RadioButton()
        Me.rbStopGreater = New System.Windows.Forms.RadioButton()
        Me.txtTagStopVal = New System.Windows.Forms.TextBox()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.txtStartTime = New System.Windows.Forms.TextBox()
        Me.lblTimeFormat2 = New System.Windows.Forms.Label()
        Me.txtStopTime = New System.Windows.Forms.TextBox()
        Me.lblStopTime = New System.Windows.Forms.Label()
        Me.lblTimeFormat1 = New System.Windows.Forms.Label()
        Me.lblLogStat = New System.Windows.Forms.Label()
        Me.lblLogStatus = New System.Windows.Forms.Label()
        Me.cmdEnableLogging = New System.Windows.Forms.Button()
        Me.gpboxTagStart.SuspendLayout()
        Me.gpboxTagStop.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(546, 256)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'rbSamples
        '
        Me.rbSamples.AutoSize = True
        Me.rbSamples.Location = New System.Drawing.Point(23, 55)
        Me.rbSamples.Name = "rbSamples"
        Me.rbSamples.Size = New System.Drawing.Size(117, 17)
        Me.rbSamples.TabIndex = 5
        Me.rbSamples.TabStop = True
        Me.rbSamples.Text = "Number of Samples"
        Me.rbSamples.UseVisualStyleBackColor = True
        '
        'rbTag
        '
        Me.rbTag.AutoSize = True
        Me.rbTag.Location = New System.Drawing.Point(23, 136)
        Me.rbTag.Name = "rbTag"
        Me.rbTag.Size = New System.Drawing.Size(91, 17)
        Me.rbTag.TabIndex = 6
        Me.rbTag.TabStop = True
        Me.rbTag.Text = "Tag Condition"
        Me.rbTag.UseVisualStyleBackColor = True
        '
        'rbTime
        '
        Me.rbTime.AutoSize = True
        Me.rbTime.Location = New System.Drawing.Point(23, 219)
        Me.rbTime.Name = "rbTime"
        Me.rbTime.Size = New System.Drawing.Size(81, 17)
        Me.rbTime.TabIndex = 7
        Me.rbTime.TabStop = True
        Me.rbTime.Text = "Time Period"
        Me.rbTime.UseVisualStyleBackColor = True
        '
        'txtSamples
        '
        Me.txtSamples.Location = New System.Drawing.Point(158, 55)
        Me.txtSamples.Name = "txtSamples"
        Me.txtSamples.Size = New System.Drawing.Size(100, 20)
        Me.txtSamples.TabIndex = 8
        Me.txtSamples.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 15)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select Parameter"
        '
        'lblSamples
        '
        Me.lblSamples.AutoSize = True
        Me.lblSamples.Location = New System.Drawing.Point(263, 57)
        Me.lblSamples.Name = "lblSamples"
        Me.lblSamples.Size = New System.Drawing.Size(45, 13)
        Me.lblSamples.TabIndex = 11
        Me.lblSamples.Text = "samples"
        '
        'gpboxTagStart
        '
        Me.gpboxTagStart.Controls.Add(Me.Label2)
        Me.gpboxTagStart.Controls.Add(Me.rbStartLess)
        Me.gpboxTagStart.Controls.Add(Me.rbStartGreater)
        Me.gpboxTagStart.Controls.Add(Me.txtTagStartVal)
        Me.gpboxTagStart.Controls.Add(Me.cboTagName)
        Me.gpboxTagStart.Location = New System.Drawing.Point(152, 105)
        Me.gpboxTagStart.Name = "gpboxTagStart"
        Me.gpboxTagStart.Size = New System.Drawing.Size(306, 76)
        Me.gpboxTagStart.TabIndex = 12
        Me.gpboxTagStart.TabStop = False
        Me.gpboxTagStart.Text = "Start Condition:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Select Tag"
        '
        'rbStartLess
        '
        Me.rbStartLess.AutoSize = True
        Me.rbStartLess.Location = New System.Drawing.Point(133, 48)
        Me.rbStartLess.Name = "rbStartLess"
        Me.rbStartLess.Size = New System.Drawing.Size(86, 17)
        Me.rbStartLess.TabIndex = 25
        Me.rbStartLess.TabStop = True
        Me.rbStartLess.Text = "Is Less Than"
        Me.rbStartLess.UseVisualStyleBackColor = True
        '
        'rbStartGreater
        '
        Me.rbStartGreater.AutoSize = True
        Me.rbStartGreater.Location = New System.Drawing.Point(133, 25)
        Me.rbStartGreater.Name = "rbStartGreater"
        Me.rbStartGreater.Size = New System.Drawing.Size(99, 17)
        Me.rbStartGreater.TabIndex = 13
        Me.rbStartGreater.TabStop = True
        Me.rbStartGreater.Text = "Is Greater Than"
        Me.rbStartGreater.UseVisualStyleBackColor = True
        '
        'txtTagStartVal
        '
        Me.txtTagStartVal.Location = New System.Drawing.Point(234, 34)
        Me.txtTagStartVal.Name = "txtTagStartVal"
        Me.txtTagStartVal.Size = New System.Drawing.Size(58, 20)
        Me.txtTagStartVal.TabIndex = 13
        '
        'cboTagName
        '
        Me.cboTagName.FormattingEnabled = True
        Me.cboTagName.Location = New System.Drawing.Point(6, 36)
        Me.cboTagName.Name = "cboTagName"
        Me.cboTagName.Size = New System.Drawing.Size(120, 21)
        Me.cboTagName.TabIndex = 24
        '
        'gpboxTagStop
        '
        Me.gpboxTagStop.Controls.Add(Me.rbStopLess)
        Me.gpboxTagStop.Controls.Add(Me.rbStopGreater)
        Me.gpboxTagStop.Controls.Add(Me.txtTagStopVal)
        Me.gpboxTagStop.Location = New System.Drawing.Point(466, 105)
        Me.gpboxTagStop.Name = "gpboxTagStop"
        Me.gpboxTagStop.Size = New System.Drawing.Size(187, 76)
        Me.gpboxTagStop.TabIndex = 26
        Me.gpboxTagStop.TabStop = False
        Me.gpboxTagStop.Text = "Stop Condition:"
        '
        'rbStopLess
        '
        Me.rbStopLess.AutoSize = True
        Me.rbStopLess.Location = New System.Drawing.Point(16, 46)
        Me.rbStopLess.Name = "rbStopLess"
        Me.rbStopLess.Size = New System.Drawing.Size(86, 17)
        Me.rbStopLess.TabIndex = 25
        Me.rbStopLess.TabStop = True
        Me.rbStopLess.Text = "Is Less Than"
        Me.rbStopLess.UseVisualStyleBackColor = True
        '
        'rbStopGreater
        '
        Me.rbStopGreater.AutoSize = True
        Me.rbStopGreater.Location = New System.Drawing.Point(16, 23)
        Me.rbStopGreater.Name = "rbStopGreater"
        Me.rbStopGreater.Size = New System.Drawing.Size(99, 17)
        Me.rbStopGreater.TabIndex = 13
        Me.rbStopGreater.TabStop = True
        Me.rbStopGreater.Text = "Is Greater Than"
        Me.rbStopGreater.UseVisualStyleBackColor = True
        '
        'txtTagStopVal
        '
        Me.txtTagStopVal.Location = New System.Drawing.Point(117, 32)
        Me.txtTagStopVal.Name = "txtTagStopVal"
        Me.txtTagStopVal.Size = New System.Drawing.Size(59, 20)
        Me.txtTagStopVal.TabIndex = 13
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.Location = New System.Drawing.Point(155, 221)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(58, 13)
        Me.lblStartTime.TabIndex = 28
        Me.lblStartTime.Text = "Start Time:"
        '
        'txtStartTime
        '
        Me.txtStartTime.Location = New System.Drawing.Point(214, 217)
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.Size = New System.Drawing.Size(100, 20)
        Me.txtStartTime.TabIndex = 27
        Me.txtStartTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTimeFormat2
        '
        Me.lblTimeFormat2.AutoSize = True
        Me.lblTimeFormat2.Location = New System.Drawing.Point(547, 221)
        Me.lblTimeFormat2.Name = "lblTimeFormat2"
        Me.lblTimeFormat2.Size = New System.Drawing.Size(44, 13)
        Me.lblTimeFormat2.TabIndex = 30
        Me.lblTimeFormat2.Text = "(HH:mm)"
        '
        'txtStopTime
        '
        Me.txtStopTime.Location = New System.Drawing.Point(445, 217)
        Me.txtStopTime.Name = "txtStopTime"
        Me.txtStopTime.Size = New System.Drawing.Size(100, 20)
        Me.txtStopTime.TabIndex = 29
        Me.txtStopTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStopTime
        '
        Me.lblStopTime.AutoSize = True
        Me.lblStopTime.Location = New System.Drawing.Point(386, 221)
        Me.lblStopTime.Name = "lblStopTime"
        Me.lblStopTime.Size = New System.Drawing.Size(58, 13)
        Me.lblStopTime.TabIndex = 31
        Me.lblStopTime.Text = "Stop Time:"
        '
        'lblTimeFormat1
        '
        Me.lblTimeFormat1.AutoSize = True
        Me.lblTimeFormat1.Location = New System.Drawing.Point(314, 221)
        Me.lblTimeFormat1.Name = "lblTimeFormat1"
        Me.lblTimeFormat1.Size = New System.Drawing.Size(44, 13)
        Me.lblTimeFormat1.TabIndex = 32
        Me.lblTimeFormat1.Text = "(HH:mm)"
        '
        'lblLogStat
        '
        Me.lblLogStat.AutoSize = True
        Me.lblLogStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogStat.Location = New System.Drawing.Point(421, 15)
        Me.lblLogStat.Name = "lblLogStat"
        Me.lblLogStat.Size = New System.Drawing.Size(136, 20)
        Me.lblLogStat.TabIndex = 33
        Me.lblLogStat.Text = "Logging Status:"
        '
        'lblLogStatus
        '
        Me.lblLogStatus.AutoSize = True
        Me.lblLogStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogStatus.ForeColor = System.Drawing.Color.Red
        Me.lblLogStatus.Location = New System.Drawing.Point(557, 15)
        Me.lblLogStatus.Name = "lblLogStatus"
        Me.lblLogStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblLogStatus.TabIndex = 34
        '
        'cmdEnableLogging
        '
        Me.cmdEnableLogging.Location = New System.Drawing.Point(546, 55)
        Me.cmdEnableLogging.Name = "cmdEnableLogging"
        Me.cmdEnableLogging.Size = New System.Drawing.Size(107, 32)
        Me.cmdEnableLogging.TabIndex = 35
        Me.cmdEnableLogging.Text = "&Enable Logging"
        Me.cmdEnableLogging.UseVisualStyleBackColor = True
        Me.cmdEnableLogging.Visible = False
        '
        'LogConditionsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 301)
        Me.Controls.Add(Me.cmdEnableLogging)
        Me.Controls.Add(Me.lblLogStatus)
        Me.Controls.Add(Me.lblLogStat)
        Me.Controls.Add(Me.lblTimeFormat1)
        Me.Controls.Add(Me.lblStopTime)
        Me.Controls.Add(Me.lblTimeFormat2)
        Me.Controls.Add(Me.txtStopTime)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.txtStartTime)
        Me.Controls.Add(Me.gpboxTagStop)
        Me.Controls.Add(Me.gpboxTagStart)
        Me.Controls.Add(Me.lblSamples)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSamples)
        Me.Controls.Add(Me.rbTime)
        Me.Controls.Add(Me.rbTag)
        Me.Controls.Add(Me.rbSamples)
        Me.Controls.Add(Me.cmdExit)
        Me.Name = "LogConditionsFrm"
        Me.Text = "SETUP LOGGING CONDITIONS"
        Me.gpboxTagStart.ResumeLayout(False)
        Me.gpboxTagStart.PerformLayout()
        Me.gpboxTagStop.ResumeLayout(False)
        Me.gpboxTagStop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents rbSamples As System.Windows.Forms.RadioButton
    Friend WithEvents rbTag As System.Windows.Forms.RadioButton
    Friend WithEvents rbTime As System.Windows.Forms.RadioButton
    Friend WithEvents txtSamples As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSamples As System.Windows.Forms.Label
    Friend WithEvents gpboxTagStart As System.Windows.Forms.GroupBox
    Friend WithEvents cboTagName As System.Windows.Forms.ComboBox
    Friend WithEvents txtTagStartVal As System.Windows.Forms.TextBox
    Friend WithEvents rbStartLess As System.Windows.Forms.RadioButton
    Friend WithEvents rbStartGreater As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gpboxTagStop As System.Windows.Forms.GroupBox
    Friend WithEvents rbStopLess As System.Windows.Forms.RadioButton
    Friend WithEvents rbStopGreater As System.Windows.Forms.RadioButton
    Friend WithEvents txtTagStopVal As System.Windows.Forms.TextBox
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents txtStartTime As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeFormat2 As System.Windows.Forms.Label
    Friend WithEvents txtStopTime As System.Windows.Forms.TextBox
    Friend WithEvents lblStopTime As System.Windows.Forms.Label
    Friend WithEvents lblTimeFormat1 As System.Windows.Forms.Label
    Friend WithEvents lblLogStat As System.Windows.Forms.Label
    Friend WithEvents lblLogStatus As System.Windows.Forms.Label
    Friend WithEvents cmdEnableLogging As System.Windows.Forms.Button
End Class
