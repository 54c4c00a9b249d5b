<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScreenSetupFrm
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
        Me.lblScreenNum = New System.Windows.Forms.Label
        Me.txtScreenNum = New System.Windows.Forms.TextBox
        Me.lblScreenTitle = New System.Windows.Forms.Label
        Me.txtScreenTitle = New System.Windows.Forms.TextBox
        Me.lblJump = New System.Windows.Forms.Label
        Me.cboJump = New System.Windows.Forms.ComboBox
        Me.lblGoTo = New System.Windows.Forms.Label
        Me.cboGoTo = New System.Windows.Forms.ComboBox
        Me.lblAnalogs = New System.Windows.Forms.Label
        Me.lblDigitals = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblScreenNum
        '
        Me.lblScreenNum.AutoSize = True
        Me.lblScreenNum.Location = New System.Drawing.Point(12, 15)
        Me.lblScreenNum.Name = "lblScreenNum"
        Me.lblScreenNum.Text = "Screen Number"
        '
        'txtScreenNum
        '
        Me.txtScreenNum.Location = New System.Drawing.Point(110, 12)
        Me.txtScreenNum.Name = "txtScreenNum"
        Me.txtScreenNum.ReadOnly = True
        Me.txtScreenNum.Size = New System.Drawing.Size(40, 20)
        Me.txtScreenNum.TabStop = False
        '
        'lblScreenTitle
        '
        Me.lblScreenTitle.AutoSize = True
        Me.lblScreenTitle.Location = New System.Drawing.Point(12, 45)
        Me.lblScreenTitle.Name = "lblScreenTitle"
        Me.lblScreenTitle.Text = "Screen Title"
        '
        'txtScreenTitle
        '
        Me.txtScreenTitle.Location = New System.Drawing.Point(110, 42)
        Me.txtScreenTitle.Name = "txtScreenTitle"
        Me.txtScreenTitle.Size = New System.Drawing.Size(250, 20)
        Me.txtScreenTitle.TabIndex = 0
        '
        'lblJump
        '
        Me.lblJump.AutoSize = True
        Me.lblJump.Location = New System.Drawing.Point(380, 45)
        Me.lblJump.Name = "lblJump"
        Me.lblJump.Text = "Jump To Screen (0 = none)"
        '
        'cboJump
        '
        Me.cboJump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJump.Location = New System.Drawing.Point(530, 42)
        Me.cboJump.Name = "cboJump"
        Me.cboJump.Size = New System.Drawing.Size(60, 21)
        Me.cboJump.TabIndex = 1
        '
        'lblGoTo
        '
        Me.lblGoTo.AutoSize = True
        Me.lblGoTo.Location = New System.Drawing.Point(380, 15)
        Me.lblGoTo.Name = "lblGoTo"
        Me.lblGoTo.Text = "Go To Screen"
        '
        'cboGoTo
        '
        Me.cboGoTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGoTo.Location = New System.Drawing.Point(470, 12)
        Me.cboGoTo.Name = "cboGoTo"
        Me.cboGoTo.Size = New System.Drawing.Size(150, 21)
        Me.cboGoTo.TabIndex = 2
        '
        'lblAnalogs
        '
        Me.lblAnalogs.AutoSize = True
        Me.lblAnalogs.Location = New System.Drawing.Point(12, 85)
        Me.lblAnalogs.Name = "lblAnalogs"
        Me.lblAnalogs.Text = "Analog Tag Names"
        '
        'lblDigitals
        '
        Me.lblDigitals.AutoSize = True
        Me.lblDigitals.Location = New System.Drawing.Point(312, 85)
        Me.lblDigitals.Name = "lblDigitals"
        Me.lblDigitals.Text = "Digital Tag Names"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(620, 105)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(620, 150)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 4
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(620, 580)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 5
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'ScreenSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 620)
        Me.Controls.Add(Me.lblScreenNum)
        Me.Controls.Add(Me.txtScreenNum)
        Me.Controls.Add(Me.lblScreenTitle)
        Me.Controls.Add(Me.txtScreenTitle)
        Me.Controls.Add(Me.lblJump)
        Me.Controls.Add(Me.cboJump)
        Me.Controls.Add(Me.lblGoTo)
        Me.Controls.Add(Me.cboGoTo)
        Me.Controls.Add(Me.lblAnalogs)
        Me.Controls.Add(Me.lblDigitals)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdExit)
        Me.Name = "ScreenSetupFrm"
        Me.Text = "SCREEN SETUP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblScreenNum As System.Windows.Forms.Label
    Friend WithEvents txtScreenNum As System.Windows.Forms.TextBox
    Friend WithEvents lblScreenTitle As System.Windows.Forms.Label
    Friend WithEvents txtScreenTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblJump As System.Windows.Forms.Label
    Friend WithEvents cboJump As System.Windows.Forms.ComboBox
    Friend WithEvents lblGoTo As System.Windows.Forms.Label
    Friend WithEvents cboGoTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnalogs As System.Windows.Forms.Label
    Friend WithEvents lblDigitals As System.Windows.Forms.Label
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
