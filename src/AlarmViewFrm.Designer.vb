<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmViewFrm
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
        Me.lstAlarmMsgs = New System.Windows.Forms.ListBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.AlarmTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lstAlarmMsgs
        '
        Me.lstAlarmMsgs.FormattingEnabled = True
        Me.lstAlarmMsgs.HorizontalScrollbar = True
        Me.lstAlarmMsgs.Location = New System.Drawing.Point(12, 12)
        Me.lstAlarmMsgs.Name = "lstAlarmMsgs"
        Me.lstAlarmMsgs.Size = New System.Drawing.Size(540, 277)
        Me.lstAlarmMsgs.TabIndex = 0
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(445, 298)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'AlarmTimer
        '
        Me.AlarmTimer.Enabled = True
        Me.AlarmTimer.Interval = 1000
        '
        'AlarmViewFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 340)
        Me.Controls.Add(Me.lstAlarmMsgs)
        Me.Controls.Add(Me.cmdExit)
        Me.Name = "AlarmViewFrm"
        Me.Text = "ALARMS"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstAlarmMsgs As System.Windows.Forms.ListBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents AlarmTimer As System.Windows.Forms.Timer
End Class
