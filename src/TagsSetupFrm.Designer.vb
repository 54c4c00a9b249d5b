<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagsSetupFrm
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
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.gpSearch = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSearch = New System.Windows.Forms.ComboBox()
        Me.gpScaling = New System.Windows.Forms.GroupBox()
        Me.chkExtractBits = New System.Windows.Forms.CheckBox()
        Me.txtStartBit = New System.Windows.Forms.TextBox()
        Me.txtEngVal2 = New System.Windows.Forms.TextBox()
        Me.txtLastBit = New System.Windows.Forms.TextBox()
        Me.txtEngVal1 = New System.Windows.Forms.TextBox()
        Me.txtScaleUnits = New System.Windows.Forms.TextBox()
        Me.txtRawVal2 = New System.Windows.Forms.TextBox()
        Me.txtRawVal1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboModbusAddr = New System.Windows.Forms.ComboBox()
        Me.cboIOType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTagNum = New System.Windows.Forms.TextBox()
        Me.txtTagName = New System.Windows.Forms.TextBox()
        Me.txtTagDescr = New System.Windows.Forms.TextBox()
        Me.txtIOAddress = New System.Windows.Forms.TextBox()
        Me.chkLog = New System.Windows.Forms.CheckBox()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.CmdImport = New System.Windows.Forms.Button()
        Me.gpSearch.SuspendLayout()
        Me.gpScaling.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(404, 369)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 41
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(404, 170)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(107, 30)
        Me.cmdDelete.TabIndex = 40
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(404, 126)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 39
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(404, 81)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 38
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'gpSearch
        '
        Me.gpSearch.Controls.Add(Me.Label1)
        Me.gpSearch.Controls.Add(Me.cboSearch)
        Me.gpSearch.Location = New System.Drawing.Point(23, 12)
        Me.gpSearch.Name = "gpSearch"
        Me.gpSearch.Size = New System.Drawing.Size(392, 55)
        Me.gpSearch.TabIndex = 42
        Me.gpSearch.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Search"
        '
        'cboSearch
        '
        Me.cboSearch.FormattingEnabled = True
        Me.cboSearch.Location = New System.Drawing.Point(51, 19)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(327, 21)
        Me.cboSearch.TabIndex = 0
        '
        'gpScaling
        '
        Me.gpScaling.Controls.Add(Me.chkExtractBits)
        Me.gpScaling.Controls.Add(Me.txtStartBit)
        Me.gpScaling.Controls.Add(Me.txtEngVal2)
        Me.gpScaling.Controls.Add(Me.txtLastBit)
        Me.gpScaling.Controls.Add(Me.txtEngVal1)
        Me.gpScaling.Controls.Add(Me.txtScaleUnits)
        Me.gpScaling.Controls.Add(Me.txtRawVal2)
        Me.gpScaling.Controls.Add(Me.txtRawVal1)
        Me.gpScaling.Controls.Add(Me.Label16)
        Me.gpScaling.Controls.Add(Me.Label15)
        Me.gpScaling.Controls.Add(Me.Label14)
        Me.gpScaling.Controls.Add(Me.Label13)
        Me.gpScaling.Controls.Add(Me.Label12)
        Me.gpScaling.Controls.Add(Me.Label11)
        Me.gpScaling.Controls.Add(Me.Label10)
        Me.gpScaling.Controls.Add(Me.Label9)
        Me.gpScaling.Location = New System.Drawing.Point(23, 268)
        Me.gpScaling.Name = "gpScaling"
        Me.gpScaling.Size = New System.Drawing.Size(346, 133)
        Me.gpScaling.TabIndex = 43
        Me.gpScaling.TabStop = False
        Me.gpScaling.Text = "Scaling"
        '
        'chkExtractBits
        '
        Me.chkExtractBits.AutoSize = True
        Me.chkExtractBits.Location = New System.Drawing.Point(77, 109)
        Me.chkExtractBits.Name = "chkExtractBits"
        Me.chkExtractBits.Size = New System.Drawing.Size(15, 14)
        Me.chkExtractBits.TabIndex = 58
        Me.chkExtractBits.UseVisualStyleBackColor = True
        '
        'txtStartBit
        '
        Me.txtStartBit.Location = New System.Drawing.Point(170, 106)
        Me.txtStartBit.Name = "txtStartBit"
        Me.txtStartBit.Size = New System.Drawing.Size(34, 20)
        Me.txtStartBit.TabIndex = 62
        '
        'txtEngVal2
        '
        Me.txtEngVal2.Location = New System.Drawing.Point(266, 52)
        Me.txtEngVal2.Name = "txtEngVal2"
        Me.txtEngVal2.Size = New System.Drawing.Size(69, 20)
        Me.txtEngVal2.TabIndex = 63
        '
        'txtLastBit
        '
        Me.txtLastBit.Location = New System.Drawing.Point(266, 106)
        Me.txtLastBit.Name = "txtLastBit"
        Me.txtLastBit.Size = New System.Drawing.Size(45, 20)
        Me.txtLastBit.TabIndex = 61
        '
        'txtEngVal1
        '
        Me.txtEngVal1.Location = New System.Drawing.Point(266, 27)
        Me.txtEngVal1.Name = "txtEngVal1"
        Me.txtEngVal1.Size = New System.Drawing.Size(69, 20)
        Me.txtEngVal1.TabIndex = 62
        '
        'txtScaleUnits
        '
        Me.txtScaleUnits.Location = New System.Drawing.Point(76, 77)
        Me.txtScaleUnits.Name = "txtScaleUnits"
        Me.txtScaleUnits.Size = New System.Drawing.Size(69, 20)
        Me.txtScaleUnits.TabIndex = 61
        '
        'txtRawVal2
        '
        Me.txtRawVal2.Location = New System.Drawing.Point(76, 52)
        Me.txtRawVal2.Name = "txtRawVal2"
        Me.txtRawVal2.Size = New System.Drawing.Size(69, 20)
        Me.txtRawVal2.TabIndex = 60
        '
        'txtRawVal1
        '
        Me.txtRawVal1.Location = New System.Drawing.Point(76, 27)
        Me.txtRawVal1.Name = "txtRawVal1"
        Me.txtRawVal1.Size = New System.Drawing.Size(69, 20)
        Me.txtRawVal1.TabIndex = 57
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(161, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 13)
        Me.Label16.TabIndex = 59
        Me.Label16.Text = "Engineering Value2"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(162, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 13)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "Engineering Value1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(219, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 13)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "Last Bit"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(124, 109)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 56
        Me.Label13.Text = "Start Bit"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 109)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 13)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Extract Bits"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Units"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "Raw Value2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Raw Value1"
        '
        'cboModbusAddr
        '
        Me.cboModbusAddr.FormattingEnabled = True
        Me.cboModbusAddr.Location = New System.Drawing.Point(136, 159)
        Me.cboModbusAddr.Name = "cboModbusAddr"
        Me.cboModbusAddr.Size = New System.Drawing.Size(55, 21)
        Me.cboModbusAddr.TabIndex = 1
        '
        'cboIOType
        '
        Me.cboIOType.FormattingEnabled = True
        Me.cboIOType.Location = New System.Drawing.Point(136, 184)
        Me.cboIOType.Name = "cboIOType"
        Me.cboIOType.Size = New System.Drawing.Size(222, 21)
        Me.cboIOType.TabIndex = 44
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Tag Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Tag Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Description"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 162)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Modbus Address"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "I/O Type"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "I/O Address"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(29, 237)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Log To Disk"
        '
        'txtTagNum
        '
        Me.txtTagNum.Location = New System.Drawing.Point(136, 84)
        Me.txtTagNum.Name = "txtTagNum"
        Me.txtTagNum.Size = New System.Drawing.Size(55, 20)
        Me.txtTagNum.TabIndex = 53
        '
        'txtTagName
        '
        Me.txtTagName.Location = New System.Drawing.Point(136, 109)
        Me.txtTagName.Name = "txtTagName"
        Me.txtTagName.Size = New System.Drawing.Size(120, 20)
        Me.txtTagName.TabIndex = 54
        '
        'txtTagDescr
        '
        Me.txtTagDescr.Location = New System.Drawing.Point(136, 134)
        Me.txtTagDescr.Name = "txtTagDescr"
        Me.txtTagDescr.Size = New System.Drawing.Size(222, 20)
        Me.txtTagDescr.TabIndex = 55
        '
        'txtIOAddress
        '
        Me.txtIOAddress.Location = New System.Drawing.Point(136, 209)
        Me.txtIOAddress.Name = "txtIOAddress"
        Me.txtIOAddress.Size = New System.Drawing.Size(86, 20)
        Me.txtIOAddress.TabIndex = 56
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Location = New System.Drawing.Point(136, 236)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(15, 14)
        Me.chkLog.TabIndex = 57
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(404, 249)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(107, 30)
        Me.CmdExport.TabIndex = 58
        Me.CmdExport.Text = "&Export Block Tags"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'CmdImport
        '
        Me.CmdImport.Location = New System.Drawing.Point(405, 295)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(107, 30)
        Me.CmdImport.TabIndex = 59
        Me.CmdImport.Text = "&Import Block Tags"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'TagsSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 414)
        Me.Controls.Add(Me.CmdImport)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.chkLog)
        Me.Controls.Add(Me.txtIOAddress)
        Me.Controls.Add(Me.txtTagDescr)
        Me.Controls.Add(Me.txtTagName)
        Me.Controls.Add(Me.txtTagNum)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboIOType)
        Me.Controls.Add(Me.cboModbusAddr)
        Me.Controls.Add(Me.gpScaling)
        Me.Controls.Add(Me.gpSearch)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Name = "TagsSetupFrm"
        Me.Text = "TAG CONFIGURATION"
        Me.gpSearch.ResumeLayout(False)
        Me.gpSearch.PerformLayout()
        Me.gpScaling.ResumeLayout(False)
        Me.gpScaling.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents gpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents gpScaling As System.Windows.Forms.GroupBox
    Friend WithEvents cboModbusAddr As System.Windows.Forms.ComboBox
    Friend WithEvents cboIOType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtStartBit As System.Windows.Forms.TextBox
    Friend WithEvents txtEngVal2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLastBit As System.Windows.Forms.TextBox
    Friend WithEvents txtEngVal1 As System.Windows.Forms.TextBox
    Friend WithEvents txtScaleUnits As System.Windows.Forms.TextBox
    Friend WithEvents txtRawVal2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRawVal1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagNum As System.Windows.Forms.TextBox
    Friend WithEvents txtTagName As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtIOAddress As System.Windows.Forms.TextBox
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtractBits As System.Windows.Forms.CheckBox
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents CmdImport As System.Windows.Forms.Button
End Class
