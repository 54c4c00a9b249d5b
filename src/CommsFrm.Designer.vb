<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommsFrm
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
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.PollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.txtStatus10 = New System.Windows.Forms.TextBox
        Me.txtStatus9 = New System.Windows.Forms.TextBox
        Me.txtStatus8 = New System.Windows.Forms.TextBox
        Me.txtStatus7 = New System.Windows.Forms.TextBox
        Me.txtStatus6 = New System.Windows.Forms.TextBox
        Me.txtStatus5 = New System.Windows.Forms.TextBox
        Me.txtStatus4 = New System.Windows.Forms.TextBox
        Me.txtStatus3 = New System.Windows.Forms.TextBox
        Me.txtStatus2 = New System.Windows.Forms.TextBox
        Me.txtStatus1 = New System.Windows.Forms.TextBox
        Me.lblAddressNum1 = New System.Windows.Forms.Label
        Me.lblAddressTitle = New System.Windows.Forms.Label
        Me.lblStatusTitle = New System.Windows.Forms.Label
        Me.lblAddressNum2 = New System.Windows.Forms.Label
        Me.lblAddressNum3 = New System.Windows.Forms.Label
        Me.lblAddressNum4 = New System.Windows.Forms.Label
        Me.lblAddressNum5 = New System.Windows.Forms.Label
        Me.lblAddressNum6 = New System.Windows.Forms.Label
        Me.lblAddressNum7 = New System.Windows.Forms.Label
        Me.lblAddressNum8 = New System.Windows.Forms.Label
        Me.lblAddressNum9 = New System.Windows.Forms.Label
        Me.lblAddressNum10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(327, 298)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 6
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(327, 98)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 5
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(327, 53)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 29)
        Me.cmdNext.TabIndex = 4
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'PollTimer
        '
        Me.PollTimer.Enabled = True
        Me.PollTimer.Interval = 500
        '
        'txtStatus10
        '
        Me.txtStatus10.Location = New System.Drawing.Point(135, 295)
        Me.txtStatus10.Name = "txtStatus10"
        Me.txtStatus10.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus10.TabIndex = 142
        '
        'txtStatus9
        '
        Me.txtStatus9.Location = New System.Drawing.Point(135, 268)
        Me.txtStatus9.Name = "txtStatus9"
        Me.txtStatus9.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus9.TabIndex = 141
        '
        'txtStatus8
        '
        Me.txtStatus8.Location = New System.Drawing.Point(135, 241)
        Me.txtStatus8.Name = "txtStatus8"
        Me.txtStatus8.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus8.TabIndex = 140
        '
        'txtStatus7
        '
        Me.txtStatus7.Location = New System.Drawing.Point(135, 214)
        Me.txtStatus7.Name = "txtStatus7"
        Me.txtStatus7.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus7.TabIndex = 139
        '
        'txtStatus6
        '
        Me.txtStatus6.Location = New System.Drawing.Point(135, 187)
        Me.txtStatus6.Name = "txtStatus6"
        Me.txtStatus6.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus6.TabIndex = 138
        '
        'txtStatus5
        '
        Me.txtStatus5.Location = New System.Drawing.Point(135, 161)
        Me.txtStatus5.Name = "txtStatus5"
        Me.txtStatus5.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus5.TabIndex = 137
        '
        'txtStatus4
        '
        Me.txtStatus4.Location = New System.Drawing.Point(135, 134)
        Me.txtStatus4.Name = "txtStatus4"
        Me.txtStatus4.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus4.TabIndex = 136
        '
        'txtStatus3
        '
        Me.txtStatus3.Location = New System.Drawing.Point(135, 107)
        Me.txtStatus3.Name = "txtStatus3"
        Me.txtStatus3.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus3.TabIndex = 135
        '
        'txtStatus2
        '
        Me.txtStatus2.Location = New System.Drawing.Point(135, 80)
        Me.txtStatus2.Name = "txtStatus2"
        Me.txtStatus2.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus2.TabIndex = 134
        '
        'txtStatus1
        '
        Me.txtStatus1.Location = New System.Drawing.Point(135, 53)
        Me.txtStatus1.Name = "txtStatus1"
        Me.txtStatus1.Size = New System.Drawing.Size(165, 20)
        Me.txtStatus1.TabIndex = 133
        '
        'lblAddressNum1
        '
        Me.lblAddressNum1.AutoSize = True
        Me.lblAddressNum1.Location = New System.Drawing.Point(49, 56)
        Me.lblAddressNum1.Name = "lblAddressNum1"
        Me.lblAddressNum1.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum1.TabIndex = 143
        Me.lblAddressNum1.Text = "------"
        '
        'lblAddressTitle
        '
        Me.lblAddressTitle.AutoSize = True
        Me.lblAddressTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressTitle.Location = New System.Drawing.Point(14, 21)
        Me.lblAddressTitle.Name = "lblAddressTitle"
        Me.lblAddressTitle.Size = New System.Drawing.Size(94, 14)
        Me.lblAddressTitle.TabIndex = 144
        Me.lblAddressTitle.Text = "Device Address"
        '
        'lblStatusTitle
        '
        Me.lblStatusTitle.AutoSize = True
        Me.lblStatusTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusTitle.Location = New System.Drawing.Point(153, 21)
        Me.lblStatusTitle.Name = "lblStatusTitle"
        Me.lblStatusTitle.Size = New System.Drawing.Size(132, 14)
        Me.lblStatusTitle.TabIndex = 145
        Me.lblStatusTitle.Text = "Communication Status"
        '
        'lblAddressNum2
        '
        Me.lblAddressNum2.AutoSize = True
        Me.lblAddressNum2.Location = New System.Drawing.Point(49, 83)
        Me.lblAddressNum2.Name = "lblAddressNum2"
        Me.lblAddressNum2.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum2.TabIndex = 146
        Me.lblAddressNum2.Text = "------"
        '
        'lblAddressNum3
        '
        Me.lblAddressNum3.AutoSize = True
        Me.lblAddressNum3.Location = New System.Drawing.Point(49, 110)
        Me.lblAddressNum3.Name = "lblAddressNum3"
        Me.lblAddressNum3.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum3.TabIndex = 147
        Me.lblAddressNum3.Text = "------"
        '
        'lblAddressNum4
        '
        Me.lblAddressNum4.AutoSize = True
        Me.lblAddressNum4.Location = New System.Drawing.Point(49, 137)
        Me.lblAddressNum4.Name = "lblAddressNum4"
        Me.lblAddressNum4.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum4.TabIndex = 148
        Me.lblAddressNum4.Text = "------"
        '
        'lblAddressNum5
        '
        Me.lblAddressNum5.AutoSize = True
        Me.lblAddressNum5.Location = New System.Drawing.Point(49, 164)
        Me.lblAddressNum5.Name = "lblAddressNum5"
        Me.lblAddressNum5.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum5.TabIndex = 149
        Me.lblAddressNum5.Text = "------"
        '
        'lblAddressNum6
        '
        Me.lblAddressNum6.AutoSize = True
        Me.lblAddressNum6.Location = New System.Drawing.Point(49, 190)
        Me.lblAddressNum6.Name = "lblAddressNum6"
        Me.lblAddressNum6.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum6.TabIndex = 150
        Me.lblAddressNum6.Text = "------"
        '
        'lblAddressNum7
        '
        Me.lblAddressNum7.AutoSize = True
        Me.lblAddressNum7.Location = New System.Drawing.Point(49, 217)
        Me.lblAddressNum7.Name = "lblAddressNum7"
        Me.lblAddressNum7.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum7.TabIndex = 151
        Me.lblAddressNum7.Text = "------"
        '
        'lblAddressNum8
        '
        Me.lblAddressNum8.AutoSize = True
        Me.lblAddressNum8.Location = New System.Drawing.Point(49, 244)
        Me.lblAddressNum8.Name = "lblAddressNum8"
        Me.lblAddressNum8.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum8.TabIndex = 152
        Me.lblAddressNum8.Text = "------"
        '
        'lblAddressNum9
        '
        Me.lblAddressNum9.AutoSize = True
        Me.lblAddressNum9.Location = New System.Drawing.Point(49, 271)
        Me.lblAddressNum9.Name = "lblAddressNum9"
        Me.lblAddressNum9.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum9.TabIndex = 153
        Me.lblAddressNum9.Text = "------"
        '
        'lblAddressNum10
        '
        Me.lblAddressNum10.AutoSize = True
        Me.lblAddressNum10.Location = New System.Drawing.Point(49, 298)
        Me.lblAddressNum10.Name = "lblAddressNum10"
        Me.lblAddressNum10.Size = New System.Drawing.Size(25, 13)
        Me.lblAddressNum10.TabIndex = 154
        Me.lblAddressNum10.Text = "------"
        '
        'CommsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 340)
        Me.Controls.Add(Me.lblAddressNum10)
        Me.Controls.Add(Me.lblAddressNum9)
        Me.Controls.Add(Me.lblAddressNum8)
        Me.Controls.Add(Me.lblAddressNum7)
        Me.Controls.Add(Me.lblAddressNum6)
        Me.Controls.Add(Me.lblAddressNum5)
        Me.Controls.Add(Me.lblAddressNum4)
        Me.Controls.Add(Me.lblAddressNum3)
        Me.Controls.Add(Me.lblAddressNum2)
        Me.Controls.Add(Me.lblStatusTitle)
        Me.Controls.Add(Me.lblAddressTitle)
        Me.Controls.Add(Me.lblAddressNum1)
        Me.Controls.Add(Me.txtStatus10)
        Me.Controls.Add(Me.txtStatus9)
        Me.Controls.Add(Me.txtStatus8)
        Me.Controls.Add(Me.txtStatus7)
        Me.Controls.Add(Me.txtStatus6)
        Me.Controls.Add(Me.txtStatus5)
        Me.Controls.Add(Me.txtStatus4)
        Me.Controls.Add(Me.txtStatus3)
        Me.Controls.Add(Me.txtStatus2)
        Me.Controls.Add(Me.txtStatus1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Name = "CommsFrm"
        Me.Text = "COMMUNICATIONS STATUS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents PollTimer As System.Windows.Forms.Timer
    Friend WithEvents txtStatus10 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus9 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus8 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus7 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus6 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus5 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus4 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus3 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus2 As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressNum1 As System.Windows.Forms.Label
    Friend WithEvents lblAddressTitle As System.Windows.Forms.Label
    Friend WithEvents lblStatusTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum2 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum3 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum4 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum5 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum6 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum7 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum8 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum9 As System.Windows.Forms.Label
    Friend WithEvents lblAddressNum10 As System.Windows.Forms.Label
End Class
