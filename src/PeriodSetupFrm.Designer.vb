<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PeriodSetupFrm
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
        Me.gpTrendsPeriod = New System.Windows.Forms.GroupBox()
        Me.rbLogPeriod = New System.Windows.Forms.RadioButton()
        Me.rbIOPeriod = New System.Windows.Forms.RadioButton()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.gpIOPeriod = New System.Windows.Forms.GroupBox()
        Me.lblTagSelect = New System.Windows.Forms.Label()
        Me.gpLogPeriod = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIOPeriod = New System.Windows.Forms.TextBox()
        Me.txtLogPeriod = New System.Windows.Forms.TextBox()
        Me.gpTrendsPeriod.SuspendLayout()
        Me.gpIOPeriod.SuspendLayout()
        Me.gpLogPeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpTrendsPeriod
        '
        Me.gpTrendsPeriod.Controls.Add(Me.rbLogPeriod)
        Me.gpTrendsPeriod.Controls.Add(Me.rbIOPeriod)
        Me.gpTrendsPeriod.Location = New System.Drawing.Point(22, 228)
        Me.gpTrendsPeriod.Name = "gpTrendsPeriod"
        Me.gpTrendsPeriod.Size = New System.Drawing.Size(199, 84)
        Me.gpTrendsPeriod.TabIndex = 2
        Me.gpTrendsPeriod.TabStop = False
        Me.gpTrendsPeriod.Text = "Period For Trends"
        '
        'rbLogPeriod
        '
        Me.rbLogPeriod.AutoSize = True
        Me.rbLogPeriod.Location = New System.Drawing.Point(27, 49)
        Me.rbLogPeriod.Name = "rbLogPeriod"
        Me.rbLogPeriod.Size = New System.Drawing.Size(85, 17)
        Me.rbLogPeriod.TabIndex = 1
        Me.rbLogPeriod.TabStop = True
        Me.rbLogPeriod.Text = "= Log Period"
        Me.rbLogPeriod.UseVisualStyleBackColor = True
        '
        'rbIOPeriod
        '
        Me.rbIOPeriod.AutoSize = True
        Me.rbIOPeriod.Location = New System.Drawing.Point(27, 26)
        Me.rbIOPeriod.Name = "rbIOPeriod"
        Me.rbIOPeriod.Size = New System.Drawing.Size(126, 17)
        Me.rbIOPeriod.TabIndex = 0
        Me.rbIOPeriod.TabStop = True
        Me.rbIOPeriod.Text = "= I/O Reading Period"
        Me.rbIOPeriod.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(240, 291)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 35
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'gpIOPeriod
        '
        Me.gpIOPeriod.Controls.Add(Me.txtIOPeriod)
        Me.gpIOPeriod.Controls.Add(Me.lblTagSelect)
        Me.gpIOPeriod.Location = New System.Drawing.Point(22, 33)
        Me.gpIOPeriod.Name = "gpIOPeriod"
        Me.gpIOPeriod.Size = New System.Drawing.Size(199, 83)
        Me.gpIOPeriod.TabIndex = 42
        Me.gpIOPeriod.TabStop = False
        Me.gpIOPeriod.Text = "Period Between I/O Readings"
        '
        'lblTagSelect
        '
        Me.lblTagSelect.AutoSize = True
        Me.lblTagSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagSelect.Location = New System.Drawing.Point(118, 42)
        Me.lblTagSelect.Name = "lblTagSelect"
        Me.lblTagSelect.Size = New System.Drawing.Size(49, 13)
        Me.lblTagSelect.TabIndex = 42
        Me.lblTagSelect.Text = "Seconds"
        '
        'gpLogPeriod
        '
        Me.gpLogPeriod.Controls.Add(Me.txtLogPeriod)
        Me.gpLogPeriod.Controls.Add(Me.Label1)
        Me.gpLogPeriod.Location = New System.Drawing.Point(22, 135)
        Me.gpLogPeriod.Name = "gpLogPeriod"
        Me.gpLogPeriod.Size = New System.Drawing.Size(199, 74)
        Me.gpLogPeriod.TabIndex = 43
        Me.gpLogPeriod.TabStop = False
        Me.gpLogPeriod.Text = "Period Between Logged Readings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(118, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Seconds"
        '
        'txtIOPeriod
        '
        Me.txtIOPeriod.Location = New System.Drawing.Point(12, 39)
        Me.txtIOPeriod.Name = "txtIOPeriod"
        Me.txtIOPeriod.Size = New System.Drawing.Size(100, 20)
        Me.txtIOPeriod.TabIndex = 43
        '
        'txtLogPeriod
        '
        Me.txtLogPeriod.Location = New System.Drawing.Point(12, 35)
        Me.txtLogPeriod.Name = "txtLogPeriod"
        Me.txtLogPeriod.Size = New System.Drawing.Size(100, 20)
        Me.txtLogPeriod.TabIndex = 44
        '
        'PeriodSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 342)
        Me.Controls.Add(Me.gpLogPeriod)
        Me.Controls.Add(Me.gpIOPeriod)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.gpTrendsPeriod)
        Me.Name = "PeriodsFrm"
        Me.Text = "I/O And Logging Periods"
        Me.gpTrendsPeriod.ResumeLayout(False)
        Me.gpTrendsPeriod.PerformLayout()
        Me.gpIOPeriod.ResumeLayout(False)
        Me.gpIOPeriod.PerformLayout()
        Me.gpLogPeriod.ResumeLayout(False)
        Me.gpLogPeriod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpTrendsPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents rbLogPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents rbIOPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents gpIOPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents lblTagSelect As System.Windows.Forms.Label
    Friend WithEvents gpLogPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIOPeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtLogPeriod As System.Windows.Forms.TextBox
End Class
