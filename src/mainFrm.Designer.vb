Partial Class mainFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainFrm))
        Me.mnuStripMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportTags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportTags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetComm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetCommPort = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetModem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetTags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetPeriod = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetScreens = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetTrends = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetLogging = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogFileParams = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogStartCond = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetAlarms = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetControlLanguage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewReadings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewMinMax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewTrends = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewAlarms = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewComms = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegistration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdAlarms = New System.Windows.Forms.Button
        Me.cmdPoll = New System.Windows.Forms.Button
        Me.cmdLog = New System.Windows.Forms.Button
        Me.cmdControl = New System.Windows.Forms.Button
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog
        Me.SaveFD = New System.Windows.Forms.SaveFileDialog
        Me.CommPort = New System.IO.Ports.SerialPort(Me.components)
        Me.PollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.IOPeriodTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LblLog = New System.Windows.Forms.Label
        Me.LblAlarm = New System.Windows.Forms.Label
        Me.LblPoll = New System.Windows.Forms.Label
        Me.LblControl = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtReopens = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtRx = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtTx = New System.Windows.Forms.TextBox
        Me.LblAlarmDesc = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.mnuStripMain.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuStripMain
        '
        Me.mnuStripMain.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mnuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSetup, Me.mnuView, Me.mnuRegistration, Me.mnuHelp, Me.mnuAbout})
        Me.mnuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuStripMain.Name = "mnuStripMain"
        Me.mnuStripMain.Size = New System.Drawing.Size(834, 24)
        Me.mnuStripMain.TabIndex = 0
        Me.mnuStripMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuLoad, Me.mnuSave, Me.mnuSaveAs, Me.mnuImportTags, Me.mnuExportTags, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(176, 22)
        Me.mnuNew.Text = "&New Configuration"
        '
        'mnuLoad
        '
        Me.mnuLoad.Name = "mnuLoad"
        Me.mnuLoad.Size = New System.Drawing.Size(176, 22)
        Me.mnuLoad.Text = "&Load Configuration"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(176, 22)
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(176, 22)
        Me.mnuSaveAs.Text = "Save &As.. "
        '
        'mnuImportTags
        '
        Me.mnuImportTags.Name = "mnuImportTags"
        Me.mnuImportTags.Size = New System.Drawing.Size(176, 22)
        Me.mnuImportTags.Text = "&Import Tags"
        '
        'mnuExportTags
        '
        Me.mnuExportTags.Name = "mnuExportTags"
        Me.mnuExportTags.Size = New System.Drawing.Size(176, 22)
        Me.mnuExportTags.Text = "&Export Tags"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(176, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSetup
        '
        Me.mnuSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetComm, Me.mnuSetTags, Me.mnuSetPeriod, Me.mnuSetScreens, Me.mnuSetTrends, Me.mnuSetLogging, Me.mnuSetAlarms, Me.mnuSetControlLanguage})
        Me.mnuSetup.Name = "mnuSetup"
        Me.mnuSetup.Size = New System.Drawing.Size(47, 20)
        Me.mnuSetup.Text = "&Setup"
        '
        'mnuSetComm
        '
        Me.mnuSetComm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetCommPort, Me.mnuSetModem})
        Me.mnuSetComm.Name = "mnuSetComm"
        Me.mnuSetComm.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetComm.Text = "&Communications"
        '
        'mnuSetCommPort
        '
        Me.mnuSetCommPort.Name = "mnuSetCommPort"
        Me.mnuSetCommPort.Size = New System.Drawing.Size(137, 22)
        Me.mnuSetCommPort.Text = "Comm Port"
        '
        'mnuSetModem
        '
        Me.mnuSetModem.Name = "mnuSetModem"
        Me.mnuSetModem.Size = New System.Drawing.Size(137, 22)
        Me.mnuSetModem.Text = "Modem"
        '
        'mnuSetTags
        '
        Me.mnuSetTags.Name = "mnuSetTags"
        Me.mnuSetTags.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetTags.Text = "&Tags"
        '
        'mnuSetPeriod
        '
        Me.mnuSetPeriod.Name = "mnuSetPeriod"
        Me.mnuSetPeriod.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetPeriod.Text = "&Periods"
        '
        'mnuSetScreens
        '
        Me.mnuSetScreens.Name = "mnuSetScreens"
        Me.mnuSetScreens.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetScreens.Text = "&Screens"
        '
        'mnuSetTrends
        '
        Me.mnuSetTrends.Name = "mnuSetTrends"
        Me.mnuSetTrends.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetTrends.Text = "T&rends"
        '
        'mnuSetLogging
        '
        Me.mnuSetLogging.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogFileParams, Me.mnuLogStartCond})
        Me.mnuSetLogging.Name = "mnuSetLogging"
        Me.mnuSetLogging.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetLogging.Text = "&Logging"
        '
        'mnuLogFileParams
        '
        Me.mnuLogFileParams.Name = "mnuLogFileParams"
        Me.mnuLogFileParams.Size = New System.Drawing.Size(188, 22)
        Me.mnuLogFileParams.Text = "File Parameters"
        '
        'mnuLogStartCond
        '
        Me.mnuLogStartCond.Name = "mnuLogStartCond"
        Me.mnuLogStartCond.Size = New System.Drawing.Size(188, 22)
        Me.mnuLogStartCond.Text = "Start/Stop Conditions"
        '
        'mnuSetAlarms
        '
        Me.mnuSetAlarms.Name = "mnuSetAlarms"
        Me.mnuSetAlarms.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetAlarms.Text = "&Alarms"
        '
        'mnuSetControlLanguage
        '
        Me.mnuSetControlLanguage.Name = "mnuSetControlLanguage"
        Me.mnuSetControlLanguage.Size = New System.Drawing.Size(170, 22)
        Me.mnuSetControlLanguage.Text = "C&ontrol Language"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewReadings, Me.mnuViewMinMax, Me.mnuViewTrends, Me.mnuViewAlarms, Me.mnuViewHistory, Me.mnuViewComms})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewReadings
        '
        Me.mnuViewReadings.Name = "mnuViewReadings"
        Me.mnuViewReadings.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewReadings.Text = "Current &Readings"
        '
        'mnuViewMinMax
        '
        Me.mnuViewMinMax.Name = "mnuViewMinMax"
        Me.mnuViewMinMax.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewMinMax.Text = "&Min/Max Readings"
        '
        'mnuViewTrends
        '
        Me.mnuViewTrends.Name = "mnuViewTrends"
        Me.mnuViewTrends.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewTrends.Text = "&Trends"
        '
        'mnuViewAlarms
        '
        Me.mnuViewAlarms.Name = "mnuViewAlarms"
        Me.mnuViewAlarms.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewAlarms.Text = "&Alarms"
        '
        'mnuViewHistory
        '
        Me.mnuViewHistory.Name = "mnuViewHistory"
        Me.mnuViewHistory.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewHistory.Text = "&History"
        '
        'mnuViewComms
        '
        Me.mnuViewComms.Name = "mnuViewComms"
        Me.mnuViewComms.Size = New System.Drawing.Size(172, 22)
        Me.mnuViewComms.Text = "&Communications"
        '
        'mnuRegistration
        '
        Me.mnuRegistration.Name = "mnuRegistration"
        Me.mnuRegistration.Size = New System.Drawing.Size(77, 20)
        Me.mnuRegistration.Text = "&Registration"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(48, 20)
        Me.mnuAbout.Text = "&About"
        '
        'cmdAlarms
        '
        Me.cmdAlarms.Location = New System.Drawing.Point(447, 209)
        Me.cmdAlarms.Name = "cmdAlarms"
        Me.cmdAlarms.Size = New System.Drawing.Size(170, 85)
        Me.cmdAlarms.TabIndex = 1
        Me.cmdAlarms.Text = "Enable Alarms"
        Me.cmdAlarms.UseVisualStyleBackColor = True
        '
        'cmdPoll
        '
        Me.cmdPoll.Location = New System.Drawing.Point(198, 84)
        Me.cmdPoll.Name = "cmdPoll"
        Me.cmdPoll.Size = New System.Drawing.Size(170, 85)
        Me.cmdPoll.TabIndex = 2
        Me.cmdPoll.Text = "Enable Polling"
        Me.cmdPoll.UseVisualStyleBackColor = True
        '
        'cmdLog
        '
        Me.cmdLog.Location = New System.Drawing.Point(447, 84)
        Me.cmdLog.Name = "cmdLog"
        Me.cmdLog.Size = New System.Drawing.Size(170, 85)
        Me.cmdLog.TabIndex = 3
        Me.cmdLog.Text = "Start Logging"
        Me.cmdLog.UseVisualStyleBackColor = True
        '
        'cmdControl
        '
        Me.cmdControl.Location = New System.Drawing.Point(198, 209)
        Me.cmdControl.Name = "cmdControl"
        Me.cmdControl.Size = New System.Drawing.Size(170, 85)
        Me.cmdControl.TabIndex = 4
        Me.cmdControl.Text = "Enable Controls"
        Me.cmdControl.UseVisualStyleBackColor = True
        '
        'OpenFD
        '
        Me.OpenFD.FileName = "OpenFileDialog1"
        '
        'PollTimer
        '
        Me.PollTimer.Enabled = True
        Me.PollTimer.Interval = 25
        '
        'IOPeriodTimer
        '
        Me.IOPeriodTimer.Enabled = True
        Me.IOPeriodTimer.Interval = 1000
        '
        'LblLog
        '
        Me.LblLog.AutoSize = True
        Me.LblLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblLog.Location = New System.Drawing.Point(453, 93)
        Me.LblLog.Name = "LblLog"
        Me.LblLog.Size = New System.Drawing.Size(41, 15)
        Me.LblLog.TabIndex = 6
        Me.LblLog.Text = "Label1"
        '
        'LblAlarm
        '
        Me.LblAlarm.AutoSize = True
        Me.LblAlarm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAlarm.Location = New System.Drawing.Point(453, 218)
        Me.LblAlarm.Name = "LblAlarm"
        Me.LblAlarm.Size = New System.Drawing.Size(41, 15)
        Me.LblAlarm.TabIndex = 7
        Me.LblAlarm.Text = "Label1"
        '
        'LblPoll
        '
        Me.LblPoll.AutoSize = True
        Me.LblPoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPoll.Location = New System.Drawing.Point(205, 93)
        Me.LblPoll.Name = "LblPoll"
        Me.LblPoll.Size = New System.Drawing.Size(41, 15)
        Me.LblPoll.TabIndex = 8
        Me.LblPoll.Text = "Label1"
        '
        'LblControl
        '
        Me.LblControl.AutoSize = True
        Me.LblControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblControl.Location = New System.Drawing.Point(205, 218)
        Me.LblControl.Name = "LblControl"
        Me.LblControl.Size = New System.Drawing.Size(41, 15)
        Me.LblControl.TabIndex = 9
        Me.LblControl.Text = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Controls.Add(Me.TxtReopens)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtRx)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtTx)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(183, 339)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(443, 117)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modbus Comms"
        '
        'TxtReopens
        '
        Me.TxtReopens.Location = New System.Drawing.Point(383, 32)
        Me.TxtReopens.Name = "TxtReopens"
        Me.TxtReopens.Size = New System.Drawing.Size(37, 20)
        Me.TxtReopens.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(323, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Reopens"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Receive"
        '
        'TxtRx
        '
        Me.TxtRx.Location = New System.Drawing.Point(65, 73)
        Me.TxtRx.Name = "TxtRx"
        Me.TxtRx.Size = New System.Drawing.Size(355, 20)
        Me.TxtRx.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Transmit"
        '
        'TxtTx
        '
        Me.TxtTx.Location = New System.Drawing.Point(63, 32)
        Me.TxtTx.Name = "TxtTx"
        Me.TxtTx.Size = New System.Drawing.Size(232, 20)
        Me.TxtTx.TabIndex = 0
        '
        'LblAlarmDesc
        '
        Me.LblAlarmDesc.BackColor = System.Drawing.Color.PowderBlue
        Me.LblAlarmDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblAlarmDesc.Location = New System.Drawing.Point(0, 498)
        Me.LblAlarmDesc.Name = "LblAlarmDesc"
        Me.LblAlarmDesc.Size = New System.Drawing.Size(834, 22)
        Me.LblAlarmDesc.TabIndex = 11
        Me.LblAlarmDesc.Text = "Alarms"
        '
        'mainFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(834, 520)
        Me.Controls.Add(Me.LblAlarmDesc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LblControl)
        Me.Controls.Add(Me.LblPoll)
        Me.Controls.Add(Me.LblAlarm)
        Me.Controls.Add(Me.LblLog)
        Me.Controls.Add(Me.cmdControl)
        Me.Controls.Add(Me.cmdLog)
        Me.Controls.Add(Me.cmdPoll)
        Me.Controls.Add(Me.cmdAlarms)
        Me.Controls.Add(Me.mnuStripMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuStripMain
        Me.Name = "mainFrm"
        Me.HelpProvider1.SetShowHelp(Me, False)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RENRATEC"
        Me.mnuStripMain.ResumeLayout(False)
        Me.mnuStripMain.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportTags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportTags As System.Windows.Forms.ToolStripMenuItem
End Class
