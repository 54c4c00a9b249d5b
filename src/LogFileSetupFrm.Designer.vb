<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogFileSetupFrm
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
        Me.gpLogFile = New System.Windows.Forms.GroupBox
        Me.lblFileName = New System.Windows.Forms.TextBox
        Me.pnlNewFile = New System.Windows.Forms.Panel
        Me.rbDailyLogFiles = New System.Windows.Forms.RadioButton
        Me.rbSingleFile = New System.Windows.Forms.RadioButton
        Me.btnNewLogFile = New System.Windows.Forms.Button
        Me.rbNewFile = New System.Windows.Forms.RadioButton
        Me.rbAppendToFile = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenLogFile = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.gpTimeDate = New System.Windows.Forms.GroupBox
        Me.rbMonthFirst = New System.Windows.Forms.RadioButton
        Me.rbDayFirst = New System.Windows.Forms.RadioButton
        Me.chkDateStamp = New System.Windows.Forms.CheckBox
        Me.chkTimeStamp = New System.Windows.Forms.CheckBox
        Me.OpenFDLogging = New System.Windows.Forms.OpenFileDialog
        Me.SaveFDLogging = New System.Windows.Forms.SaveFileDialog
        Me.rbWeeklyLogFiles = New System.Windows.Forms.RadioButton
        Me.rbMonthlyLogFiles = New System.Windows.Forms.RadioButton
        Me.gpLogFile.SuspendLayout()
        Me.pnlNewFile.SuspendLayout()
        Me.gpTimeDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpLogFile
        '
        Me.gpLogFile.Controls.Add(Me.lblFileName)
        Me.gpLogFile.Controls.Add(Me.pnlNewFile)
        Me.gpLogFile.Controls.Add(Me.rbNewFile)
        Me.gpLogFile.Controls.Add(Me.rbAppendToFile)
        Me.gpLogFile.Controls.Add(Me.Label1)
        Me.gpLogFile.Controls.Add(Me.btnOpenLogFile)
        Me.gpLogFile.Location = New System.Drawing.Point(12, 12)
        Me.gpLogFile.Name = "gpLogFile"
        Me.gpLogFile.Size = New System.Drawing.Size(498, 277)
        Me.gpLogFile.TabIndex = 0
        Me.gpLogFile.TabStop = False
        Me.gpLogFile.Text = "Log File"
        '
        'lblFileName
        '
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.Location = New System.Drawing.Point(21, 41)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.ReadOnly = True
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblFileName.Size = New System.Drawing.Size(459, 20)
        Me.lblFileName.TabIndex = 48
        Me.lblFileName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlNewFile
        '
        Me.pnlNewFile.Controls.Add(Me.rbMonthlyLogFiles)
        Me.pnlNewFile.Controls.Add(Me.rbWeeklyLogFiles)
        Me.pnlNewFile.Controls.Add(Me.rbDailyLogFiles)
        Me.pnlNewFile.Controls.Add(Me.rbSingleFile)
        Me.pnlNewFile.Controls.Add(Me.btnNewLogFile)
        Me.pnlNewFile.Location = New System.Drawing.Point(42, 91)
        Me.pnlNewFile.Name = "pnlNewFile"
        Me.pnlNewFile.Size = New System.Drawing.Size(322, 143)
        Me.pnlNewFile.TabIndex = 47
        '
        'rbDailyLogFiles
        '
        Me.rbDailyLogFiles.AutoSize = True
        Me.rbDailyLogFiles.Location = New System.Drawing.Point(13, 47)
        Me.rbDailyLogFiles.Name = "rbDailyLogFiles"
        Me.rbDailyLogFiles.Size = New System.Drawing.Size(93, 17)
        Me.rbDailyLogFiles.TabIndex = 1
        Me.rbDailyLogFiles.TabStop = True
        Me.rbDailyLogFiles.Text = "Daily Log Files"
        Me.rbDailyLogFiles.UseVisualStyleBackColor = True
        '
        'rbSingleFile
        '
        Me.rbSingleFile.AutoSize = True
        Me.rbSingleFile.Location = New System.Drawing.Point(13, 16)
        Me.rbSingleFile.Name = "rbSingleFile"
        Me.rbSingleFile.Size = New System.Drawing.Size(94, 17)
        Me.rbSingleFile.TabIndex = 0
        Me.rbSingleFile.TabStop = True
        Me.rbSingleFile.Text = "Single Log File"
        Me.rbSingleFile.UseVisualStyleBackColor = True
        '
        'btnNewLogFile
        '
        Me.btnNewLogFile.Location = New System.Drawing.Point(112, 6)
        Me.btnNewLogFile.Name = "btnNewLogFile"
        Me.btnNewLogFile.Size = New System.Drawing.Size(123, 31)
        Me.btnNewLogFile.TabIndex = 43
        Me.btnNewLogFile.Text = "&Create Single Log File"
        Me.btnNewLogFile.UseVisualStyleBackColor = True
        '
        'rbNewFile
        '
        Me.rbNewFile.AutoSize = True
        Me.rbNewFile.Location = New System.Drawing.Point(21, 75)
        Me.rbNewFile.Name = "rbNewFile"
        Me.rbNewFile.Size = New System.Drawing.Size(100, 17)
        Me.rbNewFile.TabIndex = 46
        Me.rbNewFile.TabStop = True
        Me.rbNewFile.Text = "Create New File"
        Me.rbNewFile.UseVisualStyleBackColor = True
        '
        'rbAppendToFile
        '
        Me.rbAppendToFile.AutoSize = True
        Me.rbAppendToFile.Location = New System.Drawing.Point(21, 247)
        Me.rbAppendToFile.Name = "rbAppendToFile"
        Me.rbAppendToFile.Size = New System.Drawing.Size(123, 17)
        Me.rbAppendToFile.TabIndex = 45
        Me.rbAppendToFile.TabStop = True
        Me.rbAppendToFile.Text = "Append Data To File"
        Me.rbAppendToFile.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Current Log File:"
        '
        'btnOpenLogFile
        '
        Me.btnOpenLogFile.Location = New System.Drawing.Point(154, 240)
        Me.btnOpenLogFile.Name = "btnOpenLogFile"
        Me.btnOpenLogFile.Size = New System.Drawing.Size(123, 31)
        Me.btnOpenLogFile.TabIndex = 39
        Me.btnOpenLogFile.Text = "&Open Log File"
        Me.btnOpenLogFile.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(385, 328)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 38
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'gpTimeDate
        '
        Me.gpTimeDate.Controls.Add(Me.rbMonthFirst)
        Me.gpTimeDate.Controls.Add(Me.rbDayFirst)
        Me.gpTimeDate.Controls.Add(Me.chkDateStamp)
        Me.gpTimeDate.Controls.Add(Me.chkTimeStamp)
        Me.gpTimeDate.Location = New System.Drawing.Point(12, 295)
        Me.gpTimeDate.Name = "gpTimeDate"
        Me.gpTimeDate.Size = New System.Drawing.Size(257, 100)
        Me.gpTimeDate.TabIndex = 1
        Me.gpTimeDate.TabStop = False
        Me.gpTimeDate.Text = "Time and Date Stamping"
        '
        'rbMonthFirst
        '
        Me.rbMonthFirst.AutoSize = True
        Me.rbMonthFirst.Location = New System.Drawing.Point(144, 54)
        Me.rbMonthFirst.Name = "rbMonthFirst"
        Me.rbMonthFirst.Size = New System.Drawing.Size(83, 17)
        Me.rbMonthFirst.TabIndex = 46
        Me.rbMonthFirst.TabStop = True
        Me.rbMonthFirst.Text = "MM/DD/YY"
        Me.rbMonthFirst.UseVisualStyleBackColor = True
        '
        'rbDayFirst
        '
        Me.rbDayFirst.AutoSize = True
        Me.rbDayFirst.Location = New System.Drawing.Point(144, 33)
        Me.rbDayFirst.Name = "rbDayFirst"
        Me.rbDayFirst.Size = New System.Drawing.Size(83, 17)
        Me.rbDayFirst.TabIndex = 45
        Me.rbDayFirst.TabStop = True
        Me.rbDayFirst.Text = "DD/MM/YY"
        Me.rbDayFirst.UseVisualStyleBackColor = True
        '
        'chkDateStamp
        '
        Me.chkDateStamp.AutoSize = True
        Me.chkDateStamp.Location = New System.Drawing.Point(30, 55)
        Me.chkDateStamp.Name = "chkDateStamp"
        Me.chkDateStamp.Size = New System.Drawing.Size(82, 17)
        Me.chkDateStamp.TabIndex = 44
        Me.chkDateStamp.Text = "Date Stamp"
        Me.chkDateStamp.UseVisualStyleBackColor = True
        '
        'chkTimeStamp
        '
        Me.chkTimeStamp.AutoSize = True
        Me.chkTimeStamp.Location = New System.Drawing.Point(30, 33)
        Me.chkTimeStamp.Name = "chkTimeStamp"
        Me.chkTimeStamp.Size = New System.Drawing.Size(82, 17)
        Me.chkTimeStamp.TabIndex = 43
        Me.chkTimeStamp.Text = "Time Stamp"
        Me.chkTimeStamp.UseVisualStyleBackColor = True
        '
        'OpenFDLogging
        '
        Me.OpenFDLogging.FileName = "OpenFileDialog1"
        '
        'rbWeeklyLogFiles
        '
        Me.rbWeeklyLogFiles.AutoSize = True
        Me.rbWeeklyLogFiles.Location = New System.Drawing.Point(13, 80)
        Me.rbWeeklyLogFiles.Name = "rbWeeklyLogFiles"
        Me.rbWeeklyLogFiles.Size = New System.Drawing.Size(106, 17)
        Me.rbWeeklyLogFiles.TabIndex = 44
        Me.rbWeeklyLogFiles.TabStop = True
        Me.rbWeeklyLogFiles.Text = "Weekly Log Files"
        Me.rbWeeklyLogFiles.UseVisualStyleBackColor = True
        '
        'rbMonthlyLogFiles
        '
        Me.rbMonthlyLogFiles.AutoSize = True
        Me.rbMonthlyLogFiles.Location = New System.Drawing.Point(14, 112)
        Me.rbMonthlyLogFiles.Name = "rbMonthlyLogFiles"
        Me.rbMonthlyLogFiles.Size = New System.Drawing.Size(107, 17)
        Me.rbMonthlyLogFiles.TabIndex = 45
        Me.rbMonthlyLogFiles.TabStop = True
        Me.rbMonthlyLogFiles.Text = "Monthly Log Files"
        Me.rbMonthlyLogFiles.UseVisualStyleBackColor = True
        '
        'LogFileSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 410)
        Me.Controls.Add(Me.gpTimeDate)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.gpLogFile)
        Me.Name = "LogFileSetupFrm"
        Me.Text = "Logging and Period Configuration"
        Me.gpLogFile.ResumeLayout(False)
        Me.gpLogFile.PerformLayout()
        Me.pnlNewFile.ResumeLayout(False)
        Me.pnlNewFile.PerformLayout()
        Me.gpTimeDate.ResumeLayout(False)
        Me.gpTimeDate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpLogFile As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents gpTimeDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpenLogFile As System.Windows.Forms.Button
    Friend WithEvents chkDateStamp As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeStamp As System.Windows.Forms.CheckBox
    Friend WithEvents rbMonthFirst As System.Windows.Forms.RadioButton
    Friend WithEvents rbDayFirst As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFDLogging As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnNewLogFile As System.Windows.Forms.Button
    Friend WithEvents SaveFDLogging As System.Windows.Forms.SaveFileDialog
    Friend WithEvents rbAppendToFile As System.Windows.Forms.RadioButton
    Friend WithEvents rbNewFile As System.Windows.Forms.RadioButton
    Friend WithEvents pnlNewFile As System.Windows.Forms.Panel
    Friend WithEvents rbSingleFile As System.Windows.Forms.RadioButton
    Friend WithEvents rbDailyLogFiles As System.Windows.Forms.RadioButton
    Friend WithEvents lblFileName As System.Windows.Forms.TextBox
    Friend WithEvents rbMonthlyLogFiles As System.Windows.Forms.RadioButton
    Friend WithEvents rbWeeklyLogFiles As System.Windows.Forms.RadioButton
End Class
