<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModemSetupFrm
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
    Me.components = New System.ComponentModel.Container
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.lblStatus = New System.Windows.Forms.Label
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.cmdSave = New System.Windows.Forms.Button
    Me.cmdExit = New System.Windows.Forms.Button
    Me.cmdPrevious = New System.Windows.Forms.Button
    Me.cmdNext = New System.Windows.Forms.Button
    Me.cmdDisconnect = New System.Windows.Forms.Button
    Me.cmdConnect = New System.Windows.Forms.Button
    Me.lblPhoneNo = New System.Windows.Forms.Label
    Me.lblName = New System.Windows.Forms.Label
    Me.lblHangupString = New System.Windows.Forms.Label
    Me.lblDial = New System.Windows.Forms.Label
    Me.lblInitString = New System.Windows.Forms.Label
    Me.txtPhone = New System.Windows.Forms.TextBox
    Me.txtName = New System.Windows.Forms.TextBox
    Me.txtHangupString = New System.Windows.Forms.TextBox
    Me.txtDialString = New System.Windows.Forms.TextBox
    Me.txtInitString = New System.Windows.Forms.TextBox
    Me.TimerDial = New System.Windows.Forms.Timer(Me.components)
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.lblStatus)
    Me.GroupBox1.Controls.Add(Me.TextBox1)
    Me.GroupBox1.Controls.Add(Me.cmdSave)
    Me.GroupBox1.Controls.Add(Me.cmdExit)
    Me.GroupBox1.Controls.Add(Me.cmdPrevious)
    Me.GroupBox1.Controls.Add(Me.cmdNext)
    Me.GroupBox1.Controls.Add(Me.cmdDisconnect)
    Me.GroupBox1.Controls.Add(Me.cmdConnect)
    Me.GroupBox1.Controls.Add(Me.lblPhoneNo)
    Me.GroupBox1.Controls.Add(Me.lblName)
    Me.GroupBox1.Controls.Add(Me.lblHangupString)
    Me.GroupBox1.Controls.Add(Me.lblDial)
    Me.GroupBox1.Controls.Add(Me.lblInitString)
    Me.GroupBox1.Controls.Add(Me.txtPhone)
    Me.GroupBox1.Controls.Add(Me.txtName)
    Me.GroupBox1.Controls.Add(Me.txtHangupString)
    Me.GroupBox1.Controls.Add(Me.txtDialString)
    Me.GroupBox1.Controls.Add(Me.txtInitString)
    Me.GroupBox1.Location = New System.Drawing.Point(40, 31)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(428, 263)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Modem Parameters"
    '
    'lblStatus
    '
    Me.lblStatus.AutoSize = True
    Me.lblStatus.Location = New System.Drawing.Point(13, 192)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(37, 13)
    Me.lblStatus.TabIndex = 38
    Me.lblStatus.Text = "Status"
    '
    'TextBox1
    '
    Me.TextBox1.BackColor = System.Drawing.Color.Yellow
    Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox1.Location = New System.Drawing.Point(111, 190)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(176, 20)
    Me.TextBox1.TabIndex = 37
    '
    'cmdSave
    '
    Me.cmdSave.Location = New System.Drawing.Point(207, 222)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(80, 30)
    Me.cmdSave.TabIndex = 36
    Me.cmdSave.Text = "&Save"
    Me.cmdSave.UseVisualStyleBackColor = True
    '
    'cmdExit
    '
    Me.cmdExit.Location = New System.Drawing.Point(301, 141)
    Me.cmdExit.Name = "cmdExit"
    Me.cmdExit.Size = New System.Drawing.Size(107, 30)
    Me.cmdExit.TabIndex = 33
    Me.cmdExit.Text = "E&xit"
    Me.cmdExit.UseVisualStyleBackColor = True
    '
    'cmdPrevious
    '
    Me.cmdPrevious.Location = New System.Drawing.Point(111, 222)
    Me.cmdPrevious.Name = "cmdPrevious"
    Me.cmdPrevious.Size = New System.Drawing.Size(80, 30)
    Me.cmdPrevious.TabIndex = 35
    Me.cmdPrevious.Text = "&Previous"
    Me.cmdPrevious.UseVisualStyleBackColor = True
    '
    'cmdNext
    '
    Me.cmdNext.Location = New System.Drawing.Point(15, 222)
    Me.cmdNext.Name = "cmdNext"
    Me.cmdNext.Size = New System.Drawing.Size(80, 30)
    Me.cmdNext.TabIndex = 34
    Me.cmdNext.Text = "&Next"
    Me.cmdNext.UseVisualStyleBackColor = True
    '
    'cmdDisconnect
    '
    Me.cmdDisconnect.Location = New System.Drawing.Point(301, 76)
    Me.cmdDisconnect.Name = "cmdDisconnect"
    Me.cmdDisconnect.Size = New System.Drawing.Size(107, 30)
    Me.cmdDisconnect.TabIndex = 32
    Me.cmdDisconnect.Text = "&Disconnect"
    Me.cmdDisconnect.UseVisualStyleBackColor = True
    '
    'cmdConnect
    '
    Me.cmdConnect.Location = New System.Drawing.Point(301, 31)
    Me.cmdConnect.Name = "cmdConnect"
    Me.cmdConnect.Size = New System.Drawing.Size(107, 30)
    Me.cmdConnect.TabIndex = 31
    Me.cmdConnect.Text = "&Connect"
    Me.cmdConnect.UseVisualStyleBackColor = True
    '
    'lblPhoneNo
    '
    Me.lblPhoneNo.AutoSize = True
    Me.lblPhoneNo.Location = New System.Drawing.Point(14, 158)
    Me.lblPhoneNo.Name = "lblPhoneNo"
    Me.lblPhoneNo.Size = New System.Drawing.Size(58, 13)
    Me.lblPhoneNo.TabIndex = 30
    Me.lblPhoneNo.Text = "Phone No."
    '
    'lblName
    '
    Me.lblName.AutoSize = True
    Me.lblName.Location = New System.Drawing.Point(14, 128)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(35, 13)
    Me.lblName.TabIndex = 29
    Me.lblName.Text = "Name"
    '
    'lblHangupString
    '
    Me.lblHangupString.AutoSize = True
    Me.lblHangupString.Location = New System.Drawing.Point(14, 98)
    Me.lblHangupString.Name = "lblHangupString"
    Me.lblHangupString.Size = New System.Drawing.Size(75, 13)
    Me.lblHangupString.TabIndex = 28
    Me.lblHangupString.Text = "Hangup String"
    '
    'lblDial
    '
    Me.lblDial.AutoSize = True
    Me.lblDial.Location = New System.Drawing.Point(14, 67)
    Me.lblDial.Name = "lblDial"
    Me.lblDial.Size = New System.Drawing.Size(55, 13)
    Me.lblDial.TabIndex = 27
    Me.lblDial.Text = "Dial String"
    '
    'lblInitString
    '
    Me.lblInitString.AutoSize = True
    Me.lblInitString.Location = New System.Drawing.Point(14, 37)
    Me.lblInitString.Name = "lblInitString"
    Me.lblInitString.Size = New System.Drawing.Size(91, 13)
    Me.lblInitString.TabIndex = 26
    Me.lblInitString.Text = "Initialisation String"
    '
    'txtPhone
    '
    Me.txtPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPhone.Location = New System.Drawing.Point(112, 156)
    Me.txtPhone.Name = "txtPhone"
    Me.txtPhone.Size = New System.Drawing.Size(176, 22)
    Me.txtPhone.TabIndex = 25
    '
    'txtName
    '
    Me.txtName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtName.Location = New System.Drawing.Point(112, 125)
    Me.txtName.Name = "txtName"
    Me.txtName.Size = New System.Drawing.Size(176, 22)
    Me.txtName.TabIndex = 24
    '
    'txtHangupString
    '
    Me.txtHangupString.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtHangupString.Location = New System.Drawing.Point(112, 94)
    Me.txtHangupString.Name = "txtHangupString"
    Me.txtHangupString.Size = New System.Drawing.Size(176, 22)
    Me.txtHangupString.TabIndex = 23
    '
    'txtDialString
    '
    Me.txtDialString.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDialString.Location = New System.Drawing.Point(112, 62)
    Me.txtDialString.Name = "txtDialString"
    Me.txtDialString.Size = New System.Drawing.Size(176, 22)
    Me.txtDialString.TabIndex = 22
    Me.txtDialString.Text = "ATDT"
    '
    'txtInitString
    '
    Me.txtInitString.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtInitString.Location = New System.Drawing.Point(112, 31)
    Me.txtInitString.Name = "txtInitString"
    Me.txtInitString.Size = New System.Drawing.Size(176, 22)
    Me.txtInitString.TabIndex = 21
    '
    'TimerDial
    '
    Me.TimerDial.Enabled = True
    Me.TimerDial.Interval = 1000
    '
    'ModemSetupFrm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(507, 324)
    Me.Controls.Add(Me.GroupBox1)
    Me.Name = "ModemSetupFrm"
    Me.Text = "MODEM DIALUP"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPhoneNo As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblHangupString As System.Windows.Forms.Label
    Friend WithEvents lblDial As System.Windows.Forms.Label
    Friend WithEvents lblInitString As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHangupString As System.Windows.Forms.TextBox
    Friend WithEvents txtDialString As System.Windows.Forms.TextBox
    Friend WithEvents txtInitString As System.Windows.Forms.TextBox
    Friend WithEvents cmdDisconnect As System.Windows.Forms.Button
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TimerDial As System.Windows.Forms.Timer
End Class
