<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommPortSetup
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
        Me.gpModbus = New System.Windows.Forms.GroupBox()
        Me.chkConsecutive = New System.Windows.Forms.CheckBox()
        Me.txtMaxPollRegs = New System.Windows.Forms.TextBox()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rbASCII = New System.Windows.Forms.RadioButton()
        Me.rbRTU = New System.Windows.Forms.RadioButton()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gpSerial = New System.Windows.Forms.GroupBox()
        Me.cboStopBits = New System.Windows.Forms.ComboBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.cboDataBits = New System.Windows.Forms.ComboBox()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.cboCommPort = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.TxtIPAddress = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RBModbusTCP = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.gpModbus.SuspendLayout()
        Me.gpSerial.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpModbus
        '
        Me.gpModbus.Controls.Add(Me.chkConsecutive)
        Me.gpModbus.Controls.Add(Me.txtMaxPollRegs)
        Me.gpModbus.Controls.Add(Me.txtTimeOut)
        Me.gpModbus.Controls.Add(Me.Label8)
        Me.gpModbus.Controls.Add(Me.Label7)
        Me.gpModbus.Controls.Add(Me.Label6)
        Me.gpModbus.Location = New System.Drawing.Point(265, 29)
        Me.gpModbus.Name = "gpModbus"
        Me.gpModbus.Size = New System.Drawing.Size(222, 107)
        Me.gpModbus.TabIndex = 1
        Me.gpModbus.TabStop = False
        Me.gpModbus.Text = "Modbus Comms Parameters"
        '
        'chkConsecutive
        '
        Me.chkConsecutive.AutoSize = True
        Me.chkConsecutive.Location = New System.Drawing.Point(127, 45)
        Me.chkConsecutive.Name = "chkConsecutive"
        Me.chkConsecutive.Size = New System.Drawing.Size(15, 14)
        Me.chkConsecutive.TabIndex = 15
        Me.chkConsecutive.UseVisualStyleBackColor = True
        '
        'txtMaxPollRegs
        '
        Me.txtMaxPollRegs.Location = New System.Drawing.Point(127, 66)
        Me.txtMaxPollRegs.Name = "txtMaxPollRegs"
        Me.txtMaxPollRegs.Size = New System.Drawing.Size(76, 20)
        Me.txtMaxPollRegs.TabIndex = 14
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(127, 19)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(62, 20)
        Me.txtTimeOut.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Max No. Regs To Poll"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Consecutive"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Time Out (secs)"
        '
        'rbASCII
        '
        Me.rbASCII.AutoSize = True
        Me.rbASCII.Location = New System.Drawing.Point(11, 46)
        Me.rbASCII.Name = "rbASCII"
        Me.rbASCII.Size = New System.Drawing.Size(52, 17)
        Me.rbASCII.TabIndex = 1
        Me.rbASCII.TabStop = True
        Me.rbASCII.Text = "ASCII"
        Me.rbASCII.UseVisualStyleBackColor = True
        '
        'rbRTU
        '
        Me.rbRTU.AutoSize = True
        Me.rbRTU.Location = New System.Drawing.Point(11, 22)
        Me.rbRTU.Name = "rbRTU"
        Me.rbRTU.Size = New System.Drawing.Size(92, 17)
        Me.rbRTU.TabIndex = 0
        Me.rbRTU.TabStop = True
        Me.rbRTU.Text = "RTU or Binary"
        Me.rbRTU.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(347, 283)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 34
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Comm Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Baud Rate"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Data Bits"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Parity"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Stop Bits"
        '
        'gpSerial
        '
        Me.gpSerial.Controls.Add(Me.cboStopBits)
        Me.gpSerial.Controls.Add(Me.cboParity)
        Me.gpSerial.Controls.Add(Me.cboDataBits)
        Me.gpSerial.Controls.Add(Me.cboBaudRate)
        Me.gpSerial.Controls.Add(Me.cboCommPort)
        Me.gpSerial.Controls.Add(Me.Label5)
        Me.gpSerial.Controls.Add(Me.Label4)
        Me.gpSerial.Controls.Add(Me.Label3)
        Me.gpSerial.Controls.Add(Me.Label2)
        Me.gpSerial.Controls.Add(Me.Label1)
        Me.gpSerial.Location = New System.Drawing.Point(23, 156)
        Me.gpSerial.Name = "gpSerial"
        Me.gpSerial.Size = New System.Drawing.Size(224, 173)
        Me.gpSerial.TabIndex = 0
        Me.gpSerial.TabStop = False
        Me.gpSerial.Text = "Modbus Serial"
        '
        'cboStopBits
        '
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Location = New System.Drawing.Point(78, 136)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(111, 21)
        Me.cboStopBits.TabIndex = 35
        '
        'cboParity
        '
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Location = New System.Drawing.Point(78, 109)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(111, 21)
        Me.cboParity.TabIndex = 35
        '
        'cboDataBits
        '
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Location = New System.Drawing.Point(78, 82)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(111, 21)
        Me.cboDataBits.TabIndex = 35
        '
        'cboBaudRate
        '
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Location = New System.Drawing.Point(78, 55)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(111, 21)
        Me.cboBaudRate.TabIndex = 11
        '
        'cboCommPort
        '
        Me.cboCommPort.FormattingEnabled = True
        Me.cboCommPort.Location = New System.Drawing.Point(78, 28)
        Me.cboCommPort.Name = "cboCommPort"
        Me.cboCommPort.Size = New System.Drawing.Size(111, 21)
        Me.cboCommPort.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtPort)
        Me.GroupBox1.Controls.Add(Me.TxtIPAddress)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(265, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 98)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ModbusTCP"
        '
        'TxtPort
        '
        Me.TxtPort.Location = New System.Drawing.Point(83, 60)
        Me.TxtPort.Name = "TxtPort"
        Me.TxtPort.Size = New System.Drawing.Size(120, 20)
        Me.TxtPort.TabIndex = 3
        Me.TxtPort.Text = "502"
        '
        'TxtIPAddress
        '
        Me.TxtIPAddress.Location = New System.Drawing.Point(82, 30)
        Me.TxtIPAddress.Name = "TxtIPAddress"
        Me.TxtIPAddress.Size = New System.Drawing.Size(121, 20)
        Me.TxtIPAddress.TabIndex = 2
        Me.TxtIPAddress.Text = "192.168.1.3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Port"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "IP Address"
        '
        'RBModbusTCP
        '
        Me.RBModbusTCP.AutoSize = True
        Me.RBModbusTCP.Location = New System.Drawing.Point(11, 69)
        Me.RBModbusTCP.Name = "RBModbusTCP"
        Me.RBModbusTCP.Size = New System.Drawing.Size(87, 17)
        Me.RBModbusTCP.TabIndex = 4
        Me.RBModbusTCP.TabStop = True
        Me.RBModbusTCP.Text = "Modbus TCP"
        Me.RBModbusTCP.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RBModbusTCP)
        Me.GroupBox2.Controls.Add(Me.rbRTU)
        Me.GroupBox2.Controls.Add(Me.rbASCII)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 107)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modbus Type"
        '
        'CommPortSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 355)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.gpModbus)
        Me.Controls.Add(Me.gpSerial)
        Me.Name = "CommPortSetup"
        Me.Text = "SETUP COMM PORT"
        Me.gpModbus.ResumeLayout(False)
        Me.gpModbus.PerformLayout()
        Me.gpSerial.ResumeLayout(False)
        Me.gpSerial.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpModbus As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents rbASCII As System.Windows.Forms.RadioButton
    Friend WithEvents rbRTU As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gpSerial As System.Windows.Forms.GroupBox
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cboCommPort As System.Windows.Forms.ComboBox
    Friend WithEvents txtMaxPollRegs As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkConsecutive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPort As System.Windows.Forms.TextBox
    Friend WithEvents TxtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RBModbusTCP As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
