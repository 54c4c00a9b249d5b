<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewHistoryFrm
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
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdBackward = New System.Windows.Forms.Button()
        Me.cmdForward = New System.Windows.Forms.Button()
        Me.cmdSelectFile = New System.Windows.Forms.Button()
        Me.lblfile = New System.Windows.Forms.Label()
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog()
        Me.lstbxVariables = New System.Windows.Forms.ListBox()
        Me.lblPlotVars = New System.Windows.Forms.Label()
        Me.gpbxXAxis = New System.Windows.Forms.GroupBox()
        Me.rbTime = New System.Windows.Forms.RadioButton()
        Me.rbPeriod = New System.Windows.Forms.RadioButton()
        Me.ZGraph1 = New ZedGraph.ZedGraphControl()
        Me.lblFileName = New System.Windows.Forms.TextBox()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.gpbxXAxis.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(684, 431)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 45
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(571, 431)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrint.TabIndex = 44
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdBackward
        '
        Me.cmdBackward.Location = New System.Drawing.Point(571, 8)
        Me.cmdBackward.Name = "cmdBackward"
        Me.cmdBackward.Size = New System.Drawing.Size(107, 30)
        Me.cmdBackward.TabIndex = 43
        Me.cmdBackward.Text = "&Backward"
        Me.cmdBackward.UseVisualStyleBackColor = True
        '
        'cmdForward
        '
        Me.cmdForward.Location = New System.Drawing.Point(684, 8)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(107, 30)
        Me.cmdForward.TabIndex = 42
        Me.cmdForward.Text = "&Forward"
        Me.cmdForward.UseVisualStyleBackColor = True
        '
        'cmdSelectFile
        '
        Me.cmdSelectFile.Location = New System.Drawing.Point(11, 8)
        Me.cmdSelectFile.Name = "cmdSelectFile"
        Me.cmdSelectFile.Size = New System.Drawing.Size(107, 30)
        Me.cmdSelectFile.TabIndex = 46
        Me.cmdSelectFile.Text = "&Select File"
        Me.cmdSelectFile.UseVisualStyleBackColor = True
        '
        'lblfile
        '
        Me.lblfile.AutoSize = True
        Me.lblfile.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblfile.Location = New System.Drawing.Point(124, 17)
        Me.lblfile.Name = "lblfile"
        Me.lblfile.Size = New System.Drawing.Size(63, 13)
        Me.lblfile.TabIndex = 49
        Me.lblfile.Text = "Current File:"
        '
        'OpenFD
        '
        Me.OpenFD.FileName = "OpenFileDialog1"
        '
        'lstbxVariables
        '
        Me.lstbxVariables.FormattingEnabled = True
        Me.lstbxVariables.Location = New System.Drawing.Point(127, 418)
        Me.lstbxVariables.Name = "lstbxVariables"
        Me.lstbxVariables.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstbxVariables.Size = New System.Drawing.Size(164, 56)
        Me.lstbxVariables.TabIndex = 51
        '
        'lblPlotVars
        '
        Me.lblPlotVars.AutoSize = True
        Me.lblPlotVars.Location = New System.Drawing.Point(16, 418)
        Me.lblPlotVars.Name = "lblPlotVars"
        Me.lblPlotVars.Size = New System.Drawing.Size(110, 13)
        Me.lblPlotVars.TabIndex = 52
        Me.lblPlotVars.Text = "Select Plot Variables: "
        '
        'gpbxXAxis
        '
        Me.gpbxXAxis.Controls.Add(Me.rbTime)
        Me.gpbxXAxis.Controls.Add(Me.rbPeriod)
        Me.gpbxXAxis.Location = New System.Drawing.Point(341, 418)
        Me.gpbxXAxis.Name = "gpbxXAxis"
        Me.gpbxXAxis.Size = New System.Drawing.Size(150, 43)
        Me.gpbxXAxis.TabIndex = 53
        Me.gpbxXAxis.TabStop = False
        Me.gpbxXAxis.Text = "X-Axis"
        '
        'rbTime
        '
        Me.rbTime.AutoSize = True
        Me.rbTime.Location = New System.Drawing.Point(96, 17)
        Me.rbTime.Name = "rbTime"
        Me.rbTime.Size = New System.Drawing.Size(48, 17)
        Me.rbTime.TabIndex = 1
        Me.rbTime.TabStop = True
        Me.rbTime.Text = "Time"
        Me.rbTime.UseVisualStyleBackColor = True
        '
        'rbPeriod
        '
        Me.rbPeriod.AutoSize = True
        Me.rbPeriod.Location = New System.Drawing.Point(17, 17)
        Me.rbPeriod.Name = "rbPeriod"
        Me.rbPeriod.Size = New System.Drawing.Size(55, 17)
        Me.rbPeriod.TabIndex = 0
        Me.rbPeriod.TabStop = True
        Me.rbPeriod.Text = "Period"
        Me.rbPeriod.UseVisualStyleBackColor = True
        '
        'ZGraph1
        '
        Me.ZGraph1.BackColor = System.Drawing.SystemColors.Control
        Me.ZGraph1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ZGraph1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZGraph1.IsPrintFillPage = False
        Me.ZGraph1.Location = New System.Drawing.Point(12, 44)
        Me.ZGraph1.Name = "ZGraph1"
        Me.ZGraph1.ScrollGrace = 0.0R
        Me.ZGraph1.ScrollMaxX = 0.0R
        Me.ZGraph1.ScrollMaxY = 0.0R
        Me.ZGraph1.ScrollMaxY2 = 0.0R
        Me.ZGraph1.ScrollMinX = 0.0R
        Me.ZGraph1.ScrollMinY = 0.0R
        Me.ZGraph1.ScrollMinY2 = 0.0R
        Me.ZGraph1.Size = New System.Drawing.Size(779, 363)
        Me.ZGraph1.TabIndex = 93
        '
        'lblFileName
        '
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFileName.Location = New System.Drawing.Point(187, 17)
        Me.lblFileName.MaximumSize = New System.Drawing.Size(330, 15)
        Me.lblFileName.MinimumSize = New System.Drawing.Size(330, 15)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.ReadOnly = True
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblFileName.Size = New System.Drawing.Size(330, 15)
        Me.lblFileName.TabIndex = 94
        Me.lblFileName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ViewHistoryFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(805, 479)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.ZGraph1)
        Me.Controls.Add(Me.gpbxXAxis)
        Me.Controls.Add(Me.lblPlotVars)
        Me.Controls.Add(Me.lstbxVariables)
        Me.Controls.Add(Me.lblfile)
        Me.Controls.Add(Me.cmdSelectFile)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdBackward)
        Me.Controls.Add(Me.cmdForward)
        Me.Name = "ViewHistoryFrm"
        Me.Text = "ViewHistoryFrm"
        Me.gpbxXAxis.ResumeLayout(False)
        Me.gpbxXAxis.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdBackward As System.Windows.Forms.Button
    Friend WithEvents cmdForward As System.Windows.Forms.Button
    Friend WithEvents cmdSelectFile As System.Windows.Forms.Button
    Friend WithEvents lblfile As System.Windows.Forms.Label
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lstbxVariables As System.Windows.Forms.ListBox
    Friend WithEvents lblPlotVars As System.Windows.Forms.Label
    Friend WithEvents gpbxXAxis As System.Windows.Forms.GroupBox
    Friend WithEvents rbTime As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents ZGraph1 As ZedGraph.ZedGraphControl
    Friend WithEvents lblFileName As System.Windows.Forms.TextBox
    Friend WithEvents PageSetupDialog1 As PageSetupDialog
    Friend WithEvents PrintDialog1 As PrintDialog
End Class
