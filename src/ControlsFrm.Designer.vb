<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlsFrm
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
        Me.lblControlStatus = New System.Windows.Forms.Label
        Me.lblCL = New System.Windows.Forms.Label
        Me.lblLineSelect = New System.Windows.Forms.Label
        Me.cmdEnableControl = New System.Windows.Forms.Button
        Me.lblElse = New System.Windows.Forms.Label
        Me.lblThen = New System.Windows.Forms.Label
        Me.lblIf = New System.Windows.Forms.Label
        Me.txtElse = New System.Windows.Forms.TextBox
        Me.txtThen = New System.Windows.Forms.TextBox
        Me.txtIf = New System.Windows.Forms.TextBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.lblLineNo = New System.Windows.Forms.Label
        Me.txtLineNo = New System.Windows.Forms.TextBox
        Me.chkIf = New System.Windows.Forms.CheckBox
        Me.grpTags = New System.Windows.Forms.GroupBox
        Me.cboTag = New System.Windows.Forms.ComboBox
        Me.lblTagSelect = New System.Windows.Forms.Label
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.cboLine = New System.Windows.Forms.ComboBox
        Me.grpTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblControlStatus
        '
        Me.lblControlStatus.AutoSize = True
        Me.lblControlStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControlStatus.ForeColor = System.Drawing.Color.Red
        Me.lblControlStatus.Location = New System.Drawing.Point(159, 29)
        Me.lblControlStatus.Name = "lblControlStatus"
        Me.lblControlStatus.Size = New System.Drawing.Size(71, 16)
        Me.lblControlStatus.TabIndex = 27
        Me.lblControlStatus.Text = "Disabled"
        '
        'lblCL
        '
        Me.lblCL.AutoSize = True
        Me.lblCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCL.Location = New System.Drawing.Point(23, 29)
        Me.lblCL.Name = "lblCL"
        Me.lblCL.Size = New System.Drawing.Size(134, 16)
        Me.lblCL.TabIndex = 26
        Me.lblCL.Text = "Control Language:"
        '
        'lblLineSelect
        '
        Me.lblLineSelect.AutoSize = True
        Me.lblLineSelect.Location = New System.Drawing.Point(447, 30)
        Me.lblLineSelect.Name = "lblLineSelect"
        Me.lblLineSelect.Size = New System.Drawing.Size(80, 13)
        Me.lblLineSelect.TabIndex = 25
        Me.lblLineSelect.Text = "Go To Line No."
        '
        'cmdEnableControl
        '
        Me.cmdEnableControl.Location = New System.Drawing.Point(242, 20)
        Me.cmdEnableControl.Name = "cmdEnableControl"
        Me.cmdEnableControl.Size = New System.Drawing.Size(107, 32)
        Me.cmdEnableControl.TabIndex = 23
        Me.cmdEnableControl.Text = "&Enable"
        Me.cmdEnableControl.UseVisualStyleBackColor = True
        '
        'lblElse
        '
        Me.lblElse.AutoSize = True
        Me.lblElse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElse.Location = New System.Drawing.Point(23, 260)
        Me.lblElse.Name = "lblElse"
        Me.lblElse.Size = New System.Drawing.Size(27, 13)
        Me.lblElse.TabIndex = 33
        Me.lblElse.Text = "Else"
        '
        'lblThen
        '
        Me.lblThen.AutoSize = True
        Me.lblThen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThen.Location = New System.Drawing.Point(23, 190)
        Me.lblThen.Name = "lblThen"
        Me.lblThen.Size = New System.Drawing.Size(32, 13)
        Me.lblThen.TabIndex = 32
        Me.lblThen.Text = "Then"
        '
        'lblIf
        '
        Me.lblIf.AutoSize = True
        Me.lblIf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIf.Location = New System.Drawing.Point(23, 157)
        Me.lblIf.Name = "lblIf"
        Me.lblIf.Size = New System.Drawing.Size(13, 13)
        Me.lblIf.TabIndex = 31
        Me.lblIf.Text = "If"
        '
        'txtElse
        '
        Me.txtElse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElse.Location = New System.Drawing.Point(66, 260)
        Me.txtElse.Multiline = True
        Me.txtElse.Name = "txtElse"
        Me.txtElse.Size = New System.Drawing.Size(405, 61)
        Me.txtElse.TabIndex = 30
        '
        'txtThen
        '
        Me.txtThen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThen.Location = New System.Drawing.Point(66, 190)
        Me.txtThen.Multiline = True
        Me.txtThen.Name = "txtThen"
        Me.txtThen.Size = New System.Drawing.Size(405, 61)
        Me.txtThen.TabIndex = 29
        '
        'txtIf
        '
        Me.txtIf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIf.Location = New System.Drawing.Point(66, 157)
        Me.txtIf.Name = "txtIf"
        Me.txtIf.Size = New System.Drawing.Size(405, 22)
        Me.txtIf.TabIndex = 28
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(495, 289)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 37
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(495, 215)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(107, 30)
        Me.cmdDelete.TabIndex = 36
        Me.cmdDelete.Text = "&Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(495, 128)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 35
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(495, 83)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 34
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'lblLineNo
        '
        Me.lblLineNo.AutoSize = True
        Me.lblLineNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineNo.Location = New System.Drawing.Point(23, 84)
        Me.lblLineNo.Name = "lblLineNo"
        Me.lblLineNo.Size = New System.Drawing.Size(47, 13)
        Me.lblLineNo.TabIndex = 39
        Me.lblLineNo.Text = "Line No."
        '
        'txtLineNo
        '
        Me.txtLineNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLineNo.Location = New System.Drawing.Point(78, 79)
        Me.txtLineNo.Name = "txtLineNo"
        Me.txtLineNo.Size = New System.Drawing.Size(67, 22)
        Me.txtLineNo.TabIndex = 38
        '
        'chkIf
        '
        Me.chkIf.AutoSize = True
        Me.chkIf.Location = New System.Drawing.Point(51, 125)
        Me.chkIf.Name = "chkIf"
        Me.chkIf.Size = New System.Drawing.Size(296, 17)
        Me.chkIf.TabIndex = 40
        Me.chkIf.Text = "Carry out Then statement only when If goes False to True"
        Me.chkIf.UseVisualStyleBackColor = True
        '
        'grpTags
        '
        Me.grpTags.Controls.Add(Me.cboTag)
        Me.grpTags.Controls.Add(Me.lblTagSelect)
        Me.grpTags.Location = New System.Drawing.Point(271, 58)
        Me.grpTags.Name = "grpTags"
        Me.grpTags.Size = New System.Drawing.Size(199, 57)
        Me.grpTags.TabIndex = 41
        Me.grpTags.TabStop = False
        '
        'cboTag
        '
        Me.cboTag.FormattingEnabled = True
        Me.cboTag.Location = New System.Drawing.Point(80, 22)
        Me.cboTag.Name = "cboTag"
        Me.cboTag.Size = New System.Drawing.Size(109, 21)
        Me.cboTag.TabIndex = 43
        '
        'lblTagSelect
        '
        Me.lblTagSelect.AutoSize = True
        Me.lblTagSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagSelect.Location = New System.Drawing.Point(12, 25)
        Me.lblTagSelect.Name = "lblTagSelect"
        Me.lblTagSelect.Size = New System.Drawing.Size(62, 13)
        Me.lblTagSelect.TabIndex = 42
        Me.lblTagSelect.Text = "Select Tag:"
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(495, 172)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(107, 30)
        Me.cmdInsert.TabIndex = 42
        Me.cmdInsert.Text = "&Insert"
        Me.cmdInsert.UseVisualStyleBackColor = True
        '
        'cboLine
        '
        Me.cboLine.FormattingEnabled = True
        Me.cboLine.Location = New System.Drawing.Point(533, 27)
        Me.cboLine.Name = "cboLine"
        Me.cboLine.Size = New System.Drawing.Size(69, 21)
        Me.cboLine.TabIndex = 43
        '
        'ControlsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(628, 342)
        Me.Controls.Add(Me.cboLine)
        Me.Controls.Add(Me.cmdInsert)
        Me.Controls.Add(Me.grpTags)
        Me.Controls.Add(Me.chkIf)
        Me.Controls.Add(Me.lblLineNo)
        Me.Controls.Add(Me.txtLineNo)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.lblElse)
        Me.Controls.Add(Me.lblThen)
        Me.Controls.Add(Me.lblIf)
        Me.Controls.Add(Me.txtElse)
        Me.Controls.Add(Me.txtThen)
        Me.Controls.Add(Me.txtIf)
        Me.Controls.Add(Me.lblControlStatus)
        Me.Controls.Add(Me.lblCL)
        Me.Controls.Add(Me.lblLineSelect)
        Me.Controls.Add(Me.cmdEnableControl)
        Me.Name = "ControlsFrm"
        Me.Text = "CONTROL LANGUAGE"
        Me.grpTags.ResumeLayout(False)
        Me.grpTags.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblControlStatus As System.Windows.Forms.Label
    Friend WithEvents lblCL As System.Windows.Forms.Label
    Friend WithEvents lblLineSelect As System.Windows.Forms.Label
    Friend WithEvents cmdEnableControl As System.Windows.Forms.Button
    Friend WithEvents lblElse As System.Windows.Forms.Label
    Friend WithEvents lblThen As System.Windows.Forms.Label
    Friend WithEvents lblIf As System.Windows.Forms.Label
    Friend WithEvents txtElse As System.Windows.Forms.TextBox
    Friend WithEvents txtThen As System.Windows.Forms.TextBox
    Friend WithEvents txtIf As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents lblLineNo As System.Windows.Forms.Label
    Friend WithEvents txtLineNo As System.Windows.Forms.TextBox
    Friend WithEvents chkIf As System.Windows.Forms.CheckBox
    Friend WithEvents grpTags As System.Windows.Forms.GroupBox
    Friend WithEvents lblTagSelect As System.Windows.Forms.Label
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents cboTag As System.Windows.Forms.ComboBox
    Friend WithEvents cboLine As System.Windows.Forms.ComboBox
End Class
