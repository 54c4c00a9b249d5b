<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrendsSetupFrm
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
        Me.cboGoTo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboTagPen1 = New System.Windows.Forms.ComboBox()
        Me.cboTagPen2 = New System.Windows.Forms.ComboBox()
        Me.cboTagPen3 = New System.Windows.Forms.ComboBox()
        Me.cboTagPen4 = New System.Windows.Forms.ComboBox()
        Me.txtTrendLabel = New System.Windows.Forms.TextBox()
        Me.txtTrendNum = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboGoTo
        '
        Me.cboGoTo.FormattingEnabled = True
        Me.cboGoTo.Location = New System.Drawing.Point(301, 12)
        Me.cboGoTo.Name = "cboGoTo"
        Me.cboGoTo.Size = New System.Drawing.Size(164, 21)
        Me.cboGoTo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(261, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Go To"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(358, 185)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 40
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(358, 115)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 39
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(358, 70)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 38
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Trend No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Trend Label"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Tag Name - Pen 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Tag Name - Pen 2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Tag Name - Pen 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 194)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Tag Name - Pen 4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        '
        'cboTagPen1
        '
        Me.cboTagPen1.BackColor = System.Drawing.Color.Lime
        Me.cboTagPen1.FormattingEnabled = True
        Me.cboTagPen1.Location = New System.Drawing.Point(134, 98)
        Me.cboTagPen1.Name = "cboTagPen1"
        Me.cboTagPen1.Size = New System.Drawing.Size(191, 21)
        Me.cboTagPen1.TabIndex = 47
        '
        'cboTagPen2
        '
        Me.cboTagPen2.BackColor = System.Drawing.Color.DodgerBlue
        Me.cboTagPen2.FormattingEnabled = True
        Me.cboTagPen2.Location = New System.Drawing.Point(134, 129)
        Me.cboTagPen2.Name = "cboTagPen2"
        Me.cboTagPen2.Size = New System.Drawing.Size(191, 21)
        Me.cboTagPen2.TabIndex = 48
        '
        'cboTagPen3
        '
        Me.cboTagPen3.BackColor = System.Drawing.Color.Yellow
        Me.cboTagPen3.FormattingEnabled = True
        Me.cboTagPen3.Location = New System.Drawing.Point(134, 160)
        Me.cboTagPen3.Name = "cboTagPen3"
        Me.cboTagPen3.Size = New System.Drawing.Size(191, 21)
        Me.cboTagPen3.TabIndex = 49
        '
        'cboTagPen4
        '
        Me.cboTagPen4.BackColor = System.Drawing.Color.Red
        Me.cboTagPen4.FormattingEnabled = True
        Me.cboTagPen4.Location = New System.Drawing.Point(134, 191)
        Me.cboTagPen4.Name = "cboTagPen4"
        Me.cboTagPen4.Size = New System.Drawing.Size(191, 21)
        Me.cboTagPen4.TabIndex = 50
        '
        'txtTrendLabel
        '
        Me.txtTrendLabel.Location = New System.Drawing.Point(134, 69)
        Me.txtTrendLabel.Name = "txtTrendLabel"
        Me.txtTrendLabel.Size = New System.Drawing.Size(191, 20)
        Me.txtTrendLabel.TabIndex = 51
        '
        'txtTrendNum
        '
        Me.txtTrendNum.Location = New System.Drawing.Point(134, 40)
        Me.txtTrendNum.Name = "txtTrendNum"
        Me.txtTrendNum.Size = New System.Drawing.Size(40, 20)
        Me.txtTrendNum.TabIndex = 52
        '
        'TrendsSetupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 228)
        Me.Controls.Add(Me.txtTrendNum)
        Me.Controls.Add(Me.txtTrendLabel)
        Me.Controls.Add(Me.cboTagPen4)
        Me.Controls.Add(Me.cboTagPen3)
        Me.Controls.Add(Me.cboTagPen2)
        Me.Controls.Add(Me.cboTagPen1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboGoTo)
        Me.Name = "TrendsSetupFrm"
        Me.Text = "SETUP TRENDS "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboGoTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboTagPen1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTagPen2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTagPen3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTagPen4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtTrendLabel As System.Windows.Forms.TextBox
    Friend WithEvents txtTrendNum As System.Windows.Forms.TextBox
End Class
