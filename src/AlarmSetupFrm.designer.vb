<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmSetupFrm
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
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdEnableAlarms = New System.Windows.Forms.Button()
        Me.txtAlarmNum = New System.Windows.Forms.TextBox()
        Me.txtHighAlarmVal = New System.Windows.Forms.TextBox()
        Me.txtHighAlarmMsg = New System.Windows.Forms.TextBox()
        Me.txtLowAlarmVal = New System.Windows.Forms.TextBox()
        Me.txtLowAlarmMsg = New System.Windows.Forms.TextBox()
        Me.txtNormalMsg = New System.Windows.Forms.TextBox()
        Me.lblAlarmNum = New System.Windows.Forms.Label()
        Me.lblAlarmSelect = New System.Windows.Forms.Label()
        Me.lblTagName = New System.Windows.Forms.Label()
        Me.lblHiVal = New System.Windows.Forms.Label()
        Me.lblHighAlarmMsg = New System.Windows.Forms.Label()
        Me.lblLoVal = New System.Windows.Forms.Label()
        Me.lblLowAlarmMsg = New System.Windows.Forms.Label()
        Me.lblNormalMsg = New System.Windows.Forms.Label()
        Me.lblAStat = New System.Windows.Forms.Label()
        Me.lblAlarmStatus = New System.Windows.Forms.Label()
        Me.cboTagName = New System.Windows.Forms.ComboBox()
        Me.cboGoToAlarm = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(496, 74)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 0
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(496, 119)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 1
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(496, 164)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(107, 30)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(496, 280)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdEnableAlarms
        '
        Me.cmdEnableAlarms.Location = New System.Drawing.Point(245, 22)
        Me.cmdEnableAlarms.Name = "cmdEnableAlarms"
        Me.cmdEnableAlarms.Size = New System.Drawing.Size(107, 32)
        Me.cmdEnableAlarms.TabIndex = 4
        Me.cmdEnableAlarms.Text = "&Enable Alarms"
        Me.cmdEnableAlarms.UseVisualStyleBackColor = True
        '
        'txtAlarmNum
        '
        Me.txtAlarmNum.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlarmNum.Location = New System.Drawing.Point(143, 68)
        Me.txtAlarmNum.Name = "txtAlarmNum"
        Me.txtAlarmNum.Size = New System.Drawing.Size(31, 22)
        Me.txtAlarmNum.TabIndex = 5
        Me.txtAlarmNum.Text = "1"
        '
        'txtHighAlarmVal
        '
        Me.txtHighAlarmVal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHighAlarmVal.Location = New System.Drawing.Point(143, 140)
        Me.txtHighAlarmVal.Name = "txtHighAlarmVal"
        Me.txtHighAlarmVal.Size = New System.Drawing.Size(100, 22)
        Me.txtHighAlarmVal.TabIndex = 6
        Me.txtHighAlarmVal.Text = "0"
        '
        'txtHighAlarmMsg
        '
        Me.txtHighAlarmMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHighAlarmMsg.Location = New System.Drawing.Point(143, 177)
        Me.txtHighAlarmMsg.Name = "txtHighAlarmMsg"
        Me.txtHighAlarmMsg.Size = New System.Drawing.Size(326, 22)
        Me.txtHighAlarmMsg.TabIndex = 7
        '
        'txtLowAlarmVal
        '
        Me.txtLowAlarmVal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowAlarmVal.Location = New System.Drawing.Point(143, 214)
        Me.txtLowAlarmVal.Name = "txtLowAlarmVal"
        Me.txtLowAlarmVal.Size = New System.Drawing.Size(100, 22)
        Me.txtLowAlarmVal.TabIndex = 8
        Me.txtLowAlarmVal.Text = "0"
        '
        'txtLowAlarmMsg
        '
        Me.txtLowAlarmMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowAlarmMsg.Location = New System.Drawing.Point(143, 251)
        Me.txtLowAlarmMsg.Name = "txtLowAlarmMsg"
        Me.txtLowAlarmMsg.Size = New System.Drawing.Size(326, 22)
        Me.txtLowAlarmMsg.TabIndex = 9
        '
        'txtNormalMsg
        '
        Me.txtNormalMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNormalMsg.Location = New System.Drawing.Point(143, 288)
        Me.txtNormalMsg.Name = "txtNormalMsg"
        Me.txtNormalMsg.Size = New System.Drawing.Size(326, 22)
        Me.txtNormalMsg.TabIndex = 10
        '
        'lblAlarmNum
        '
        Me.lblAlarmNum.AutoSize = True
        Me.lblAlarmNum.Location = New System.Drawing.Point(32, 74)
        Me.lblAlarmNum.Name = "lblAlarmNum"
        Me.lblAlarmNum.Size = New System.Drawing.Size(53, 13)
        Me.lblAlarmNum.TabIndex = 12
        Me.lblAlarmNum.Text = "Alarm No."
        '
        'lblAlarmSelect
        '
        Me.lblAlarmSelect.AutoSize = True
        Me.lblAlarmSelect.Location = New System.Drawing.Point(396, 31)
        Me.lblAlarmSelect.Name = "lblAlarmSelect"
        Me.lblAlarmSelect.Size = New System.Drawing.Size(86, 13)
        Me.lblAlarmSelect.TabIndex = 14
        Me.lblAlarmSelect.Text = "Go To Alarm No."
        '
        'lblTagName
        '
        Me.lblTagName.AutoSize = True
        Me.lblTagName.Location = New System.Drawing.Point(32, 110)
        Me.lblTagName.Name = "lblTagName"
        Me.lblTagName.Size = New System.Drawing.Size(57, 13)
        Me.lblTagName.TabIndex = 15
        Me.lblTagName.Text = "Tag Name"
        '
        'lblHiVal
        '
        Me.lblHiVal.AutoSize = True
        Me.lblHiVal.Location = New System.Drawing.Point(32, 146)
        Me.lblHiVal.Name = "lblHiVal"
        Me.lblHiVal.Size = New System.Drawing.Size(88, 13)
        Me.lblHiVal.TabIndex = 16
        Me.lblHiVal.Text = "High Alarm Value"
        '
        'lblHighAlarmMsg
        '
        Me.lblHighAlarmMsg.AutoSize = True
        Me.lblHighAlarmMsg.Location = New System.Drawing.Point(32, 182)
        Me.lblHighAlarmMsg.Name = "lblHighAlarmMsg"
        Me.lblHighAlarmMsg.Size = New System.Drawing.Size(104, 13)
        Me.lblHighAlarmMsg.TabIndex = 17
        Me.lblHighAlarmMsg.Text = "High Alarm Message"
        '
        'lblLoVal
        '
        Me.lblLoVal.AutoSize = True
        Me.lblLoVal.Location = New System.Drawing.Point(32, 218)
        Me.lblLoVal.Name = "lblLoVal"
        Me.lblLoVal.Size = New System.Drawing.Size(86, 13)
        Me.lblLoVal.TabIndex = 18
        Me.lblLoVal.Text = "Low Alarm Value"
        '
        'lblLowAlarmMsg
        '
        Me.lblLowAlarmMsg.AutoSize = True
        Me.lblLowAlarmMsg.Location = New System.Drawing.Point(32, 254)
        Me.lblLowAlarmMsg.Name = "lblLowAlarmMsg"
        Me.lblLowAlarmMsg.Size = New System.Drawing.Size(102, 13)
        Me.lblLowAlarmMsg.TabIndex = 19
        Me.lblLowAlarmMsg.Text = "Low Alarm Message"
        '
        'lblNormalMsg
        '
        Me.lblNormalMsg.AutoSize = True
        Me.lblNormalMsg.Location = New System.Drawing.Point(32, 290)
        Me.lblNormalMsg.Name = "lblNormalMsg"
        Me.lblNormalMsg.Size = New System.Drawing.Size(86, 13)
        Me.lblNormalMsg.TabIndex = 20
        Me.lblNormalMsg.Text = "Normal Message"
        '
        'lblAStat
        '
        Me.lblAStat.AutoSize = True
        Me.lblAStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAStat.Location = New System.Drawing.Point(30, 27)
        Me.lblAStat.Name = "lblAStat"
        Me.lblAStat.Size = New System.Drawing.Size(127, 20)
        Me.lblAStat.TabIndex = 21
        Me.lblAStat.Text = "Alarms Status:"
        '
        'lblAlarmStatus
        '
        Me.lblAlarmStatus.AutoSize = True
        Me.lblAlarmStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmStatus.ForeColor = System.Drawing.Color.Red
        Me.lblAlarmStatus.Location = New System.Drawing.Point(156, 27)
        Me.lblAlarmStatus.Name = "lblAlarmStatus"
        Me.lblAlarmStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblAlarmStatus.TabIndex = 22
        '
        'cboTagName
        '
        Me.cboTagName.FormattingEnabled = True
        Me.cboTagName.Location = New System.Drawing.Point(143, 107)
        Me.cboTagName.Name = "cboTagName"
        Me.cboTagName.Size = New System.Drawing.Size(121, 21)
        Me.cboTagName.TabIndex = 23
        '
        'cboGoToAlarm
        '
        Me.cboGoToAlarm.FormattingEnabled = True
        Me.cboGoToAlarm.Location = New System.Drawing.Point(488, 28)
        Me.cboGoToAlarm.Name = "cboGoToAlarm"
        Me.cboGoToAlarm.Size = New System.Drawing.Size(51, 21)
        Me.cboGoToAlarm.TabIndex = 24
        '
        'AlarmSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(628, 342)
        Me.Controls.Add(Me.cboGoToAlarm)
        Me.Controls.Add(Me.cboTagName)
        Me.Controls.Add(Me.lblAlarmStatus)
        Me.Controls.Add(Me.lblAStat)
        Me.Controls.Add(Me.lblNormalMsg)
        Me.Controls.Add(Me.lblLowAlarmMsg)
        Me.Controls.Add(Me.lblLoVal)
        Me.Controls.Add(Me.lblHighAlarmMsg)
        Me.Controls.Add(Me.lblHiVal)
        Me.Controls.Add(Me.lblTagName)
        Me.Controls.Add(Me.lblAlarmSelect)
        Me.Controls.Add(Me.lblAlarmNum)
        Me.Controls.Add(Me.txtNormalMsg)
        Me.Controls.Add(Me.txtLowAlarmMsg)
        Me.Controls.Add(Me.txtLowAlarmVal)
        Me.Controls.Add(Me.txtHighAlarmMsg)
        Me.Controls.Add(Me.txtHighAlarmVal)
        Me.Controls.Add(Me.txtAlarmNum)
        Me.Controls.Add(Me.cmdEnableAlarms)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Name = "AlarmSetupFrm"
        Me.Text = "ALARM SETUP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdEnableAlarms As System.Windows.Forms.Button
    Friend WithEvents txtAlarmNum As System.Windows.Forms.TextBox
    Friend WithEvents txtHighAlarmVal As System.Windows.Forms.TextBox
    Friend WithEvents txtHighAlarmMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtLowAlarmVal As System.Windows.Forms.TextBox
    Friend WithEvents txtLowAlarmMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtNormalMsg As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarmNum As System.Windows.Forms.Label
    Friend WithEvents lblAlarmSelect As System.Windows.Forms.Label
    Friend WithEvents lblTagName As System.Windows.Forms.Label
    Friend WithEvents lblHiVal As System.Windows.Forms.Label
    Friend WithEvents lblHighAlarmMsg As System.Windows.Forms.Label
    Friend WithEvents lblLoVal As System.Windows.Forms.Label
    Friend WithEvents lblLowAlarmMsg As System.Windows.Forms.Label
    Friend WithEvents lblNormalMsg As System.Windows.Forms.Label
    Friend WithEvents lblAStat As System.Windows.Forms.Label
    Friend WithEvents lblAlarmStatus As System.Windows.Forms.Label
    Friend WithEvents cboTagName As System.Windows.Forms.ComboBox
    Friend WithEvents cboGoToAlarm As System.Windows.Forms.ComboBox
End Class
