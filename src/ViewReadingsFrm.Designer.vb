<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewReadingsFrm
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
        Me.txtValDig10 = New System.Windows.Forms.TextBox()
        Me.txtValDig9 = New System.Windows.Forms.TextBox()
        Me.txtValDig8 = New System.Windows.Forms.TextBox()
        Me.txtValDig7 = New System.Windows.Forms.TextBox()
        Me.txtValDig6 = New System.Windows.Forms.TextBox()
        Me.chkDig5 = New System.Windows.Forms.CheckBox()
        Me.chkDig4 = New System.Windows.Forms.CheckBox()
        Me.chkDig3 = New System.Windows.Forms.CheckBox()
        Me.chkDig2 = New System.Windows.Forms.CheckBox()
        Me.chkDig1 = New System.Windows.Forms.CheckBox()
        Me.txtValDig5 = New System.Windows.Forms.TextBox()
        Me.txtValDig4 = New System.Windows.Forms.TextBox()
        Me.txtValDig3 = New System.Windows.Forms.TextBox()
        Me.txtValDig2 = New System.Windows.Forms.TextBox()
        Me.txtValDig1 = New System.Windows.Forms.TextBox()
        Me.txtValAn10 = New System.Windows.Forms.TextBox()
        Me.txtValAn9 = New System.Windows.Forms.TextBox()
        Me.txtValAn8 = New System.Windows.Forms.TextBox()
        Me.txtValAn7 = New System.Windows.Forms.TextBox()
        Me.txtValAn6 = New System.Windows.Forms.TextBox()
        Me.txtValAn5 = New System.Windows.Forms.TextBox()
        Me.txtValAn4 = New System.Windows.Forms.TextBox()
        Me.txtValAn3 = New System.Windows.Forms.TextBox()
        Me.txtValAn2 = New System.Windows.Forms.TextBox()
        Me.txtValAn1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtScreenTitle = New System.Windows.Forms.TextBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.chkDig10 = New System.Windows.Forms.CheckBox()
        Me.chkDig9 = New System.Windows.Forms.CheckBox()
        Me.chkDig8 = New System.Windows.Forms.CheckBox()
        Me.chkDig7 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboGoToScreen = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkDig6 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAnUnits5 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits4 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits3 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits2 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits1 = New System.Windows.Forms.TextBox()
        Me.txtTagAn5 = New System.Windows.Forms.TextBox()
        Me.txtTagAn4 = New System.Windows.Forms.TextBox()
        Me.txtTagAn3 = New System.Windows.Forms.TextBox()
        Me.txtTagAn2 = New System.Windows.Forms.TextBox()
        Me.txtTagAn1 = New System.Windows.Forms.TextBox()
        Me.txtTagAn10 = New System.Windows.Forms.TextBox()
        Me.txtTagAn9 = New System.Windows.Forms.TextBox()
        Me.txtTagAn8 = New System.Windows.Forms.TextBox()
        Me.txtTagAn7 = New System.Windows.Forms.TextBox()
        Me.txtTagAn6 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits10 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits9 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits8 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits7 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits6 = New System.Windows.Forms.TextBox()
        Me.txtTagDig5 = New System.Windows.Forms.TextBox()
        Me.txtTagDig4 = New System.Windows.Forms.TextBox()
        Me.txtTagDig3 = New System.Windows.Forms.TextBox()
        Me.txtTagDig2 = New System.Windows.Forms.TextBox()
        Me.txtTagDig1 = New System.Windows.Forms.TextBox()
        Me.txtTagDig10 = New System.Windows.Forms.TextBox()
        Me.txtTagDig9 = New System.Windows.Forms.TextBox()
        Me.txtTagDig8 = New System.Windows.Forms.TextBox()
        Me.txtTagDig7 = New System.Windows.Forms.TextBox()
        Me.txtTagDig6 = New System.Windows.Forms.TextBox()
        Me.cmdJump = New System.Windows.Forms.Button()
        Me.lblTagRW = New System.Windows.Forms.Label()
        Me.ReadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblLogging = New System.Windows.Forms.Label()
        Me.lblLogState = New System.Windows.Forms.Label()
        Me.txtTagAn11 = New System.Windows.Forms.TextBox()
        Me.txtTagAn12 = New System.Windows.Forms.TextBox()
        Me.txtTagAn13 = New System.Windows.Forms.TextBox()
        Me.txtTagAn14 = New System.Windows.Forms.TextBox()
        Me.txtTagAn15 = New System.Windows.Forms.TextBox()
        Me.txtTagAn16 = New System.Windows.Forms.TextBox()
        Me.txtTagAn17 = New System.Windows.Forms.TextBox()
        Me.txtTagAn18 = New System.Windows.Forms.TextBox()
        Me.txtTagAn19 = New System.Windows.Forms.TextBox()
        Me.txtTagAn20 = New System.Windows.Forms.TextBox()
        Me.txtValAn11 = New System.Windows.Forms.TextBox()
        Me.txtValAn12 = New System.Windows.Forms.TextBox()
        Me.txtValAn13 = New System.Windows.Forms.TextBox()
        Me.txtValAn14 = New System.Windows.Forms.TextBox()
        Me.txtValAn15 = New System.Windows.Forms.TextBox()
        Me.txtValAn16 = New System.Windows.Forms.TextBox()
        Me.txtValAn17 = New System.Windows.Forms.TextBox()
        Me.txtValAn18 = New System.Windows.Forms.TextBox()
        Me.txtValAn19 = New System.Windows.Forms.TextBox()
        Me.txtValAn20 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits11 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits12 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits13 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits14 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits15 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits16 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits17 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits18 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits19 = New System.Windows.Forms.TextBox()
        Me.txtAnUnits20 = New System.Windows.Forms.TextBox()
        Me.txtTagDig11 = New System.Windows.Forms.TextBox()
        Me.txtTagDig12 = New System.Windows.Forms.TextBox()
        Me.txtTagDig13 = New System.Windows.Forms.TextBox()
        Me.txtTagDig14 = New System.Windows.Forms.TextBox()
        Me.txtValDig11 = New System.Windows.Forms.TextBox()
        Me.txtValDig12 = New System.Windows.Forms.TextBox()
        Me.txtValDig13 = New System.Windows.Forms.TextBox()
        Me.txtValDig14 = New System.Windows.Forms.TextBox()
        Me.chkDig11 = New System.Windows.Forms.CheckBox()
        Me.chkDig12 = New System.Windows.Forms.CheckBox()
        Me.chkDig13 = New System.Windows.Forms.CheckBox()
        Me.chkDig14 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtValDig10
        '
        Me.txtValDig10.Location = New System.Drawing.Point(570, 474)
        Me.txtValDig10.Name = "txtValDig10"
        Me.txtValDig10.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig10.TabIndex = 157
        '
        'txtValDig9
        '
        Me.txtValDig9.Location = New System.Drawing.Point(570, 447)
        Me.txtValDig9.Name = "txtValDig9"
        Me.txtValDig9.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig9.TabIndex = 156
        '
        'txtValDig8
        '
        Me.txtValDig8.Location = New System.Drawing.Point(570, 420)
        Me.txtValDig8.Name = "txtValDig8"
        Me.txtValDig8.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig8.TabIndex = 155
        '
        'txtValDig7
        '
        Me.txtValDig7.Location = New System.Drawing.Point(203, 580)
        Me.txtValDig7.Name = "txtValDig7"
        Me.txtValDig7.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig7.TabIndex = 154
        '
        'txtValDig6
        '
        Me.txtValDig6.Location = New System.Drawing.Point(203, 554)
        Me.txtValDig6.Name = "txtValDig6"
        Me.txtValDig6.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig6.TabIndex = 153
        '
        'chkDig5
        '
        Me.chkDig5.AutoSize = True
        Me.chkDig5.Location = New System.Drawing.Point(315, 531)
        Me.chkDig5.Name = "chkDig5"
        Me.chkDig5.Size = New System.Drawing.Size(15, 14)
        Me.chkDig5.TabIndex = 152
        Me.chkDig5.UseVisualStyleBackColor = True
        '
        'chkDig4
        '
        Me.chkDig4.AutoSize = True
        Me.chkDig4.Location = New System.Drawing.Point(315, 504)
        Me.chkDig4.Name = "chkDig4"
        Me.chkDig4.Size = New System.Drawing.Size(15, 14)
        Me.chkDig4.TabIndex = 151
        Me.chkDig4.UseVisualStyleBackColor = True
        '
        'chkDig3
        '
        Me.chkDig3.AutoSize = True
        Me.chkDig3.Location = New System.Drawing.Point(315, 477)
        Me.chkDig3.Name = "chkDig3"
        Me.chkDig3.Size = New System.Drawing.Size(15, 14)
        Me.chkDig3.TabIndex = 150
        Me.chkDig3.UseVisualStyleBackColor = True
        '
        'chkDig2
        '
        Me.chkDig2.AutoSize = True
        Me.chkDig2.Location = New System.Drawing.Point(315, 450)
        Me.chkDig2.Name = "chkDig2"
        Me.chkDig2.Size = New System.Drawing.Size(15, 14)
        Me.chkDig2.TabIndex = 149
        Me.chkDig2.UseVisualStyleBackColor = True
        '
        'chkDig1
        '
        Me.chkDig1.AutoSize = True
        Me.chkDig1.Location = New System.Drawing.Point(315, 423)
        Me.chkDig1.Name = "chkDig1"
        Me.chkDig1.Size = New System.Drawing.Size(15, 14)
        Me.chkDig1.TabIndex = 148
        Me.chkDig1.UseVisualStyleBackColor = True
        '
        'txtValDig5
        '
        Me.txtValDig5.Location = New System.Drawing.Point(203, 529)
        Me.txtValDig5.Name = "txtValDig5"
        Me.txtValDig5.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig5.TabIndex = 147
        '
        'txtValDig4
        '
        Me.txtValDig4.Location = New System.Drawing.Point(203, 502)
        Me.txtValDig4.Name = "txtValDig4"
        Me.txtValDig4.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig4.TabIndex = 146
        '
        'txtValDig3
        '
        Me.txtValDig3.Location = New System.Drawing.Point(203, 475)
        Me.txtValDig3.Name = "txtValDig3"
        Me.txtValDig3.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig3.TabIndex = 145
        '
        'txtValDig2
        '
        Me.txtValDig2.Location = New System.Drawing.Point(203, 448)
        Me.txtValDig2.Name = "txtValDig2"
        Me.txtValDig2.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig2.TabIndex = 144
        '
        'txtValDig1
        '
        Me.txtValDig1.Location = New System.Drawing.Point(203, 421)
        Me.txtValDig1.Name = "txtValDig1"
        Me.txtValDig1.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig1.TabIndex = 143
        '
        'txtValAn10
        '
        Me.txtValAn10.Location = New System.Drawing.Point(203, 340)
        Me.txtValAn10.Name = "txtValAn10"
        Me.txtValAn10.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn10.TabIndex = 142
        '
        'txtValAn9
        '
        Me.txtValAn9.Location = New System.Drawing.Point(203, 313)
        Me.txtValAn9.Name = "txtValAn9"
        Me.txtValAn9.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn9.TabIndex = 141
        '
        'txtValAn8
        '
        Me.txtValAn8.Location = New System.Drawing.Point(203, 286)
        Me.txtValAn8.Name = "txtValAn8"
        Me.txtValAn8.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn8.TabIndex = 140
        '
        'txtValAn7
        '
        Me.txtValAn7.Location = New System.Drawing.Point(203, 259)
        Me.txtValAn7.Name = "txtValAn7"
        Me.txtValAn7.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn7.TabIndex = 139
        '
        'txtValAn6
        '
        Me.txtValAn6.Location = New System.Drawing.Point(203, 232)
        Me.txtValAn6.Name = "txtValAn6"
        Me.txtValAn6.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn6.TabIndex = 138
        '
        'txtValAn5
        '
        Me.txtValAn5.Location = New System.Drawing.Point(203, 206)
        Me.txtValAn5.Name = "txtValAn5"
        Me.txtValAn5.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn5.TabIndex = 132
        '
        'txtValAn4
        '
        Me.txtValAn4.Location = New System.Drawing.Point(203, 179)
        Me.txtValAn4.Name = "txtValAn4"
        Me.txtValAn4.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn4.TabIndex = 131
        '
        'txtValAn3
        '
        Me.txtValAn3.Location = New System.Drawing.Point(203, 152)
        Me.txtValAn3.Name = "txtValAn3"
        Me.txtValAn3.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn3.TabIndex = 130
        '
        'txtValAn2
        '
        Me.txtValAn2.Location = New System.Drawing.Point(203, 125)
        Me.txtValAn2.Name = "txtValAn2"
        Me.txtValAn2.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn2.TabIndex = 129
        '
        'txtValAn1
        '
        Me.txtValAn1.Location = New System.Drawing.Point(203, 98)
        Me.txtValAn1.Name = "txtValAn1"
        Me.txtValAn1.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn1.TabIndex = 128
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(307, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 24)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "ANALOGS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(311, 374)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 24)
        Me.Label17.TabIndex = 106
        Me.Label17.Text = "DIGITALS"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(465, 404)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 105
        Me.Label13.Text = "Tag"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(235, 404)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 103
        Me.Label15.Text = "Value"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(94, 404)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 13)
        Me.Label16.TabIndex = 102
        Me.Label16.Text = "Tag"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(463, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Tag"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(235, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Value"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(94, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 98
        Me.Label5.Text = "Tag"
        '
        'txtScreenTitle
        '
        Me.txtScreenTitle.Location = New System.Drawing.Point(12, 9)
        Me.txtScreenTitle.Name = "txtScreenTitle"
        Me.txtScreenTitle.Size = New System.Drawing.Size(226, 20)
        Me.txtScreenTitle.TabIndex = 93
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(733, 410)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 161
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(733, 192)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 160
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(733, 147)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 29)
        Me.cmdNext.TabIndex = 159
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'chkDig10
        '
        Me.chkDig10.AutoSize = True
        Me.chkDig10.Location = New System.Drawing.Point(683, 477)
        Me.chkDig10.Name = "chkDig10"
        Me.chkDig10.Size = New System.Drawing.Size(15, 14)
        Me.chkDig10.TabIndex = 175
        Me.chkDig10.UseVisualStyleBackColor = True
        '
        'chkDig9
        '
        Me.chkDig9.AutoSize = True
        Me.chkDig9.Location = New System.Drawing.Point(683, 450)
        Me.chkDig9.Name = "chkDig9"
        Me.chkDig9.Size = New System.Drawing.Size(15, 14)
        Me.chkDig9.TabIndex = 174
        Me.chkDig9.UseVisualStyleBackColor = True
        '
        'chkDig8
        '
        Me.chkDig8.AutoSize = True
        Me.chkDig8.Location = New System.Drawing.Point(683, 423)
        Me.chkDig8.Name = "chkDig8"
        Me.chkDig8.Size = New System.Drawing.Size(15, 14)
        Me.chkDig8.TabIndex = 173
        Me.chkDig8.UseVisualStyleBackColor = True
        '
        'chkDig7
        '
        Me.chkDig7.AutoSize = True
        Me.chkDig7.Location = New System.Drawing.Point(316, 583)
        Me.chkDig7.Name = "chkDig7"
        Me.chkDig7.Size = New System.Drawing.Size(15, 14)
        Me.chkDig7.TabIndex = 172
        Me.chkDig7.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(604, 404)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 164
        Me.Label12.Text = "Value"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(602, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 162
        Me.Label9.Text = "Value"
        '
        'cboGoToScreen
        '
        Me.cboGoToScreen.FormattingEnabled = True
        Me.cboGoToScreen.Location = New System.Drawing.Point(519, 9)
        Me.cboGoToScreen.Name = "cboGoToScreen"
        Me.cboGoToScreen.Size = New System.Drawing.Size(204, 21)
        Me.cboGoToScreen.TabIndex = 177
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(475, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 176
        Me.Label4.Text = "Go To"
        '
        'chkDig6
        '
        Me.chkDig6.AutoSize = True
        Me.chkDig6.Location = New System.Drawing.Point(316, 557)
        Me.chkDig6.Name = "chkDig6"
        Me.chkDig6.Size = New System.Drawing.Size(15, 14)
        Me.chkDig6.TabIndex = 171
        Me.chkDig6.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(673, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 163
        Me.Label10.Text = "Units"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(310, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Units"
        '
        'txtAnUnits5
        '
        Me.txtAnUnits5.Location = New System.Drawing.Point(304, 206)
        Me.txtAnUnits5.Name = "txtAnUnits5"
        Me.txtAnUnits5.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits5.TabIndex = 182
        '
        'txtAnUnits4
        '
        Me.txtAnUnits4.Location = New System.Drawing.Point(304, 179)
        Me.txtAnUnits4.Name = "txtAnUnits4"
        Me.txtAnUnits4.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits4.TabIndex = 181
        '
        'txtAnUnits3
        '
        Me.txtAnUnits3.Location = New System.Drawing.Point(304, 152)
        Me.txtAnUnits3.Name = "txtAnUnits3"
        Me.txtAnUnits3.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits3.TabIndex = 180
        '
        'txtAnUnits2
        '
        Me.txtAnUnits2.Location = New System.Drawing.Point(304, 125)
        Me.txtAnUnits2.Name = "txtAnUnits2"
        Me.txtAnUnits2.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits2.TabIndex = 179
        '
        'txtAnUnits1
        '
        Me.txtAnUnits1.Location = New System.Drawing.Point(304, 98)
        Me.txtAnUnits1.Name = "txtAnUnits1"
        Me.txtAnUnits1.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits1.TabIndex = 178
        '
        'txtTagAn5
        '
        Me.txtTagAn5.Location = New System.Drawing.Point(12, 206)
        Me.txtTagAn5.Name = "txtTagAn5"
        Me.txtTagAn5.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn5.TabIndex = 187
        '
        'txtTagAn4
        '
        Me.txtTagAn4.Location = New System.Drawing.Point(12, 179)
        Me.txtTagAn4.Name = "txtTagAn4"
        Me.txtTagAn4.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn4.TabIndex = 186
        '
        'txtTagAn3
        '
        Me.txtTagAn3.Location = New System.Drawing.Point(12, 152)
        Me.txtTagAn3.Name = "txtTagAn3"
        Me.txtTagAn3.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn3.TabIndex = 185
        '
        'txtTagAn2
        '
        Me.txtTagAn2.Location = New System.Drawing.Point(12, 125)
        Me.txtTagAn2.Name = "txtTagAn2"
        Me.txtTagAn2.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn2.TabIndex = 184
        '
        'txtTagAn1
        '
        Me.txtTagAn1.Location = New System.Drawing.Point(12, 98)
        Me.txtTagAn1.Name = "txtTagAn1"
        Me.txtTagAn1.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn1.TabIndex = 183
        '
        'txtTagAn10
        '
        Me.txtTagAn10.Location = New System.Drawing.Point(12, 340)
        Me.txtTagAn10.Name = "txtTagAn10"
        Me.txtTagAn10.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn10.TabIndex = 192
        '
        'txtTagAn9
        '
        Me.txtTagAn9.Location = New System.Drawing.Point(12, 313)
        Me.txtTagAn9.Name = "txtTagAn9"
        Me.txtTagAn9.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn9.TabIndex = 191
        '
        'txtTagAn8
        '
        Me.txtTagAn8.Location = New System.Drawing.Point(12, 286)
        Me.txtTagAn8.Name = "txtTagAn8"
        Me.txtTagAn8.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn8.TabIndex = 190
        '
        'txtTagAn7
        '
        Me.txtTagAn7.Location = New System.Drawing.Point(12, 259)
        Me.txtTagAn7.Name = "txtTagAn7"
        Me.txtTagAn7.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn7.TabIndex = 189
        '
        'txtTagAn6
        '
        Me.txtTagAn6.Location = New System.Drawing.Point(12, 232)
        Me.txtTagAn6.Name = "txtTagAn6"
        Me.txtTagAn6.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn6.TabIndex = 188
        '
        'txtAnUnits10
        '
        Me.txtAnUnits10.Location = New System.Drawing.Point(303, 340)
        Me.txtAnUnits10.Name = "txtAnUnits10"
        Me.txtAnUnits10.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits10.TabIndex = 197
        '
        'txtAnUnits9
        '
        Me.txtAnUnits9.Location = New System.Drawing.Point(303, 313)
        Me.txtAnUnits9.Name = "txtAnUnits9"
        Me.txtAnUnits9.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits9.TabIndex = 196
        '
        'txtAnUnits8
        '
        Me.txtAnUnits8.Location = New System.Drawing.Point(303, 286)
        Me.txtAnUnits8.Name = "txtAnUnits8"
        Me.txtAnUnits8.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits8.TabIndex = 195
        '
        'txtAnUnits7
        '
        Me.txtAnUnits7.Location = New System.Drawing.Point(303, 259)
        Me.txtAnUnits7.Name = "txtAnUnits7"
        Me.txtAnUnits7.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits7.TabIndex = 194
        '
        'txtAnUnits6
        '
        Me.txtAnUnits6.Location = New System.Drawing.Point(303, 232)
        Me.txtAnUnits6.Name = "txtAnUnits6"
        Me.txtAnUnits6.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits6.TabIndex = 193
        '
        'txtTagDig5
        '
        Me.txtTagDig5.Location = New System.Drawing.Point(12, 529)
        Me.txtTagDig5.Name = "txtTagDig5"
        Me.txtTagDig5.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig5.TabIndex = 202
        '
        'txtTagDig4
        '
        Me.txtTagDig4.Location = New System.Drawing.Point(12, 502)
        Me.txtTagDig4.Name = "txtTagDig4"
        Me.txtTagDig4.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig4.TabIndex = 201
        '
        'txtTagDig3
        '
        Me.txtTagDig3.Location = New System.Drawing.Point(12, 475)
        Me.txtTagDig3.Name = "txtTagDig3"
        Me.txtTagDig3.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig3.TabIndex = 200
        '
        'txtTagDig2
        '
        Me.txtTagDig2.Location = New System.Drawing.Point(12, 448)
        Me.txtTagDig2.Name = "txtTagDig2"
        Me.txtTagDig2.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig2.TabIndex = 199
        '
        'txtTagDig1
        '
        Me.txtTagDig1.Location = New System.Drawing.Point(12, 421)
        Me.txtTagDig1.Name = "txtTagDig1"
        Me.txtTagDig1.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig1.TabIndex = 198
        '
        'txtTagDig10
        '
        Me.txtTagDig10.Location = New System.Drawing.Point(379, 475)
        Me.txtTagDig10.Name = "txtTagDig10"
        Me.txtTagDig10.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig10.TabIndex = 207
        '
        'txtTagDig9
        '
        Me.txtTagDig9.Location = New System.Drawing.Point(379, 448)
        Me.txtTagDig9.Name = "txtTagDig9"
        Me.txtTagDig9.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig9.TabIndex = 206
        '
        'txtTagDig8
        '
        Me.txtTagDig8.Location = New System.Drawing.Point(379, 421)
        Me.txtTagDig8.Name = "txtTagDig8"
        Me.txtTagDig8.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig8.TabIndex = 205
        '
        'txtTagDig7
        '
        Me.txtTagDig7.Location = New System.Drawing.Point(12, 581)
        Me.txtTagDig7.Name = "txtTagDig7"
        Me.txtTagDig7.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig7.TabIndex = 204
        '
        'txtTagDig6
        '
        Me.txtTagDig6.Location = New System.Drawing.Point(12, 555)
        Me.txtTagDig6.Name = "txtTagDig6"
        Me.txtTagDig6.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig6.TabIndex = 203
        '
        'cmdJump
        '
        Me.cmdJump.Location = New System.Drawing.Point(733, 101)
        Me.cmdJump.Name = "cmdJump"
        Me.cmdJump.Size = New System.Drawing.Size(107, 29)
        Me.cmdJump.TabIndex = 208
        Me.cmdJump.Text = "&Jump"
        Me.cmdJump.UseVisualStyleBackColor = True
        '
        'lblTagRW
        '
        Me.lblTagRW.AutoSize = True
        Me.lblTagRW.BackColor = System.Drawing.Color.Black
        Me.lblTagRW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTagRW.ForeColor = System.Drawing.Color.Yellow
        Me.lblTagRW.Location = New System.Drawing.Point(264, 12)
        Me.lblTagRW.Name = "lblTagRW"
        Me.lblTagRW.Size = New System.Drawing.Size(192, 15)
        Me.lblTagRW.TabIndex = 209
        Me.lblTagRW.Text = "Tags Marked in Yellow are Read-Write"
        '
        'ReadTimer
        '
        Me.ReadTimer.Enabled = True
        '
        'lblLogging
        '
        Me.lblLogging.AutoSize = True
        Me.lblLogging.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogging.Location = New System.Drawing.Point(697, 55)
        Me.lblLogging.Name = "lblLogging"
        Me.lblLogging.Size = New System.Drawing.Size(97, 16)
        Me.lblLogging.TabIndex = 210
        Me.lblLogging.Text = "Logging Data:"
        '
        'lblLogState
        '
        Me.lblLogState.AutoSize = True
        Me.lblLogState.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLogState.Location = New System.Drawing.Point(794, 55)
        Me.lblLogState.Name = "lblLogState"
        Me.lblLogState.Size = New System.Drawing.Size(0, 16)
        Me.lblLogState.TabIndex = 211
        '
        'txtTagAn11
        '
        Me.txtTagAn11.Location = New System.Drawing.Point(379, 98)
        Me.txtTagAn11.Name = "txtTagAn11"
        Me.txtTagAn11.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn11.TabIndex = 212
        '
        'txtTagAn12
        '
        Me.txtTagAn12.Location = New System.Drawing.Point(379, 125)
        Me.txtTagAn12.Name = "txtTagAn12"
        Me.txtTagAn12.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn12.TabIndex = 213
        '
        'txtTagAn13
        '
        Me.txtTagAn13.Location = New System.Drawing.Point(379, 152)
        Me.txtTagAn13.Name = "txtTagAn13"
        Me.txtTagAn13.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn13.TabIndex = 214
        '
        'txtTagAn14
        '
        Me.txtTagAn14.Location = New System.Drawing.Point(379, 179)
        Me.txtTagAn14.Name = "txtTagAn14"
        Me.txtTagAn14.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn14.TabIndex = 215
        '
        'txtTagAn15
        '
        Me.txtTagAn15.Location = New System.Drawing.Point(379, 206)
        Me.txtTagAn15.Name = "txtTagAn15"
        Me.txtTagAn15.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn15.TabIndex = 216
        '
        'txtTagAn16
        '
        Me.txtTagAn16.Location = New System.Drawing.Point(379, 232)
        Me.txtTagAn16.Name = "txtTagAn16"
        Me.txtTagAn16.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn16.TabIndex = 217
        '
        'txtTagAn17
        '
        Me.txtTagAn17.Location = New System.Drawing.Point(379, 259)
        Me.txtTagAn17.Name = "txtTagAn17"
        Me.txtTagAn17.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn17.TabIndex = 218
        '
        'txtTagAn18
        '
        Me.txtTagAn18.Location = New System.Drawing.Point(379, 286)
        Me.txtTagAn18.Name = "txtTagAn18"
        Me.txtTagAn18.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn18.TabIndex = 219
        '
        'txtTagAn19
        '
        Me.txtTagAn19.Location = New System.Drawing.Point(379, 313)
        Me.txtTagAn19.Name = "txtTagAn19"
        Me.txtTagAn19.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn19.TabIndex = 220
        '
        'txtTagAn20
        '
        Me.txtTagAn20.Location = New System.Drawing.Point(379, 340)
        Me.txtTagAn20.Name = "txtTagAn20"
        Me.txtTagAn20.Size = New System.Drawing.Size(188, 20)
        Me.txtTagAn20.TabIndex = 221
        '
        'txtValAn11
        '
        Me.txtValAn11.Location = New System.Drawing.Point(570, 98)
        Me.txtValAn11.Name = "txtValAn11"
        Me.txtValAn11.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn11.TabIndex = 222
        '
        'txtValAn12
        '
        Me.txtValAn12.Location = New System.Drawing.Point(570, 125)
        Me.txtValAn12.Name = "txtValAn12"
        Me.txtValAn12.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn12.TabIndex = 223
        '
        'txtValAn13
        '
        Me.txtValAn13.Location = New System.Drawing.Point(570, 152)
        Me.txtValAn13.Name = "txtValAn13"
        Me.txtValAn13.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn13.TabIndex = 224
        '
        'txtValAn14
        '
        Me.txtValAn14.Location = New System.Drawing.Point(570, 179)
        Me.txtValAn14.Name = "txtValAn14"
        Me.txtValAn14.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn14.TabIndex = 225
        '
        'txtValAn15
        '
        Me.txtValAn15.Location = New System.Drawing.Point(570, 206)
        Me.txtValAn15.Name = "txtValAn15"
        Me.txtValAn15.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn15.TabIndex = 226
        '
        'txtValAn16
        '
        Me.txtValAn16.Location = New System.Drawing.Point(570, 232)
        Me.txtValAn16.Name = "txtValAn16"
        Me.txtValAn16.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn16.TabIndex = 227
        '
        'txtValAn17
        '
        Me.txtValAn17.Location = New System.Drawing.Point(570, 259)
        Me.txtValAn17.Name = "txtValAn17"
        Me.txtValAn17.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn17.TabIndex = 228
        '
        'txtValAn18
        '
        Me.txtValAn18.Location = New System.Drawing.Point(570, 286)
        Me.txtValAn18.Name = "txtValAn18"
        Me.txtValAn18.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn18.TabIndex = 229
        '
        'txtValAn19
        '
        Me.txtValAn19.Location = New System.Drawing.Point(570, 313)
        Me.txtValAn19.Name = "txtValAn19"
        Me.txtValAn19.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn19.TabIndex = 230
        '
        'txtValAn20
        '
        Me.txtValAn20.Location = New System.Drawing.Point(570, 340)
        Me.txtValAn20.Name = "txtValAn20"
        Me.txtValAn20.Size = New System.Drawing.Size(97, 20)
        Me.txtValAn20.TabIndex = 231
        '
        'txtAnUnits11
        '
        Me.txtAnUnits11.Location = New System.Drawing.Point(670, 98)
        Me.txtAnUnits11.Name = "txtAnUnits11"
        Me.txtAnUnits11.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits11.TabIndex = 232
        '
        'txtAnUnits12
        '
        Me.txtAnUnits12.Location = New System.Drawing.Point(670, 125)
        Me.txtAnUnits12.Name = "txtAnUnits12"
        Me.txtAnUnits12.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits12.TabIndex = 233
        '
        'txtAnUnits13
        '
        Me.txtAnUnits13.Location = New System.Drawing.Point(670, 152)
        Me.txtAnUnits13.Name = "txtAnUnits13"
        Me.txtAnUnits13.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits13.TabIndex = 234
        '
        'txtAnUnits14
        '
        Me.txtAnUnits14.Location = New System.Drawing.Point(670, 179)
        Me.txtAnUnits14.Name = "txtAnUnits14"
        Me.txtAnUnits14.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits14.TabIndex = 235
        '
        'txtAnUnits15
        '
        Me.txtAnUnits15.Location = New System.Drawing.Point(670, 206)
        Me.txtAnUnits15.Name = "txtAnUnits15"
        Me.txtAnUnits15.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits15.TabIndex = 236
        '
        'txtAnUnits16
        '
        Me.txtAnUnits16.Location = New System.Drawing.Point(670, 232)
        Me.txtAnUnits16.Name = "txtAnUnits16"
        Me.txtAnUnits16.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits16.TabIndex = 237
        '
        'txtAnUnits17
        '
        Me.txtAnUnits17.Location = New System.Drawing.Point(670, 259)
        Me.txtAnUnits17.Name = "txtAnUnits17"
        Me.txtAnUnits17.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits17.TabIndex = 238
        '
        'txtAnUnits18
        '
        Me.txtAnUnits18.Location = New System.Drawing.Point(670, 287)
        Me.txtAnUnits18.Name = "txtAnUnits18"
        Me.txtAnUnits18.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits18.TabIndex = 239
        '
        'txtAnUnits19
        '
        Me.txtAnUnits19.Location = New System.Drawing.Point(670, 313)
        Me.txtAnUnits19.Name = "txtAnUnits19"
        Me.txtAnUnits19.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits19.TabIndex = 240
        '
        'txtAnUnits20
        '
        Me.txtAnUnits20.Location = New System.Drawing.Point(670, 340)
        Me.txtAnUnits20.Name = "txtAnUnits20"
        Me.txtAnUnits20.Size = New System.Drawing.Size(51, 20)
        Me.txtAnUnits20.TabIndex = 241
        '
        'txtTagDig11
        '
        Me.txtTagDig11.Location = New System.Drawing.Point(379, 501)
        Me.txtTagDig11.Name = "txtTagDig11"
        Me.txtTagDig11.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig11.TabIndex = 242
        '
        'txtTagDig12
        '
        Me.txtTagDig12.Location = New System.Drawing.Point(379, 529)
        Me.txtTagDig12.Name = "txtTagDig12"
        Me.txtTagDig12.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig12.TabIndex = 243
        '
        'txtTagDig13
        '
        Me.txtTagDig13.Location = New System.Drawing.Point(379, 554)
        Me.txtTagDig13.Name = "txtTagDig13"
        Me.txtTagDig13.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig13.TabIndex = 244
        '
        'txtTagDig14
        '
        Me.txtTagDig14.Location = New System.Drawing.Point(379, 581)
        Me.txtTagDig14.Name = "txtTagDig14"
        Me.txtTagDig14.Size = New System.Drawing.Size(188, 20)
        Me.txtTagDig14.TabIndex = 245
        '
        'txtValDig11
        '
        Me.txtValDig11.Location = New System.Drawing.Point(570, 501)
        Me.txtValDig11.Name = "txtValDig11"
        Me.txtValDig11.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig11.TabIndex = 246
        '
        'txtValDig12
        '
        Me.txtValDig12.Location = New System.Drawing.Point(570, 528)
        Me.txtValDig12.Name = "txtValDig12"
        Me.txtValDig12.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig12.TabIndex = 247
        '
        'txtValDig13
        '
        Me.txtValDig13.Location = New System.Drawing.Point(570, 554)
        Me.txtValDig13.Name = "txtValDig13"
        Me.txtValDig13.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig13.TabIndex = 248
        '
        'txtValDig14
        '
        Me.txtValDig14.Location = New System.Drawing.Point(570, 581)
        Me.txtValDig14.Name = "txtValDig14"
        Me.txtValDig14.Size = New System.Drawing.Size(97, 20)
        Me.txtValDig14.TabIndex = 249
        '
        'chkDig11
        '
        Me.chkDig11.AutoSize = True
        Me.chkDig11.Location = New System.Drawing.Point(683, 503)
        Me.chkDig11.Name = "chkDig11"
        Me.chkDig11.Size = New System.Drawing.Size(15, 14)
        Me.chkDig11.TabIndex = 250
        Me.chkDig11.UseVisualStyleBackColor = True
        '
        'chkDig12
        '
        Me.chkDig12.AutoSize = True
        Me.chkDig12.Location = New System.Drawing.Point(683, 532)
        Me.chkDig12.Name = "chkDig12"
        Me.chkDig12.Size = New System.Drawing.Size(15, 14)
        Me.chkDig12.TabIndex = 251
        Me.chkDig12.UseVisualStyleBackColor = True
        '
        'chkDig13
        '
        Me.chkDig13.AutoSize = True
        Me.chkDig13.Location = New System.Drawing.Point(683, 557)
        Me.chkDig13.Name = "chkDig13"
        Me.chkDig13.Size = New System.Drawing.Size(15, 14)
        Me.chkDig13.TabIndex = 252
        Me.chkDig13.UseVisualStyleBackColor = True
        '
        'chkDig14
        '
        Me.chkDig14.AutoSize = True
        Me.chkDig14.Location = New System.Drawing.Point(683, 584)
        Me.chkDig14.Name = "chkDig14"
        Me.chkDig14.Size = New System.Drawing.Size(15, 14)
        Me.chkDig14.TabIndex = 253
        Me.chkDig14.UseVisualStyleBackColor = True
        '
        'ViewReadingsFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 613)
        Me.Controls.Add(Me.chkDig14)
        Me.Controls.Add(Me.chkDig13)
        Me.Controls.Add(Me.chkDig12)
        Me.Controls.Add(Me.chkDig11)
        Me.Controls.Add(Me.txtValDig14)
        Me.Controls.Add(Me.txtValDig13)
        Me.Controls.Add(Me.txtValDig12)
        Me.Controls.Add(Me.txtValDig11)
        Me.Controls.Add(Me.txtTagDig14)
        Me.Controls.Add(Me.txtTagDig13)
        Me.Controls.Add(Me.txtTagDig12)
        Me.Controls.Add(Me.txtTagDig11)
        Me.Controls.Add(Me.txtAnUnits20)
        Me.Controls.Add(Me.txtAnUnits19)
        Me.Controls.Add(Me.txtAnUnits18)
        Me.Controls.Add(Me.txtAnUnits17)
        Me.Controls.Add(Me.txtAnUnits16)
        Me.Controls.Add(Me.txtAnUnits15)
        Me.Controls.Add(Me.txtAnUnits14)
        Me.Controls.Add(Me.txtAnUnits13)
        Me.Controls.Add(Me.txtAnUnits12)
        Me.Controls.Add(Me.txtAnUnits11)
        Me.Controls.Add(Me.txtValAn20)
        Me.Controls.Add(Me.txtValAn19)
        Me.Controls.Add(Me.txtValAn18)
        Me.Controls.Add(Me.txtValAn17)
        Me.Controls.Add(Me.txtValAn16)
        Me.Controls.Add(Me.txtValAn15)
        Me.Controls.Add(Me.txtValAn14)
        Me.Controls.Add(Me.txtValAn13)
        Me.Controls.Add(Me.txtValAn12)
        Me.Controls.Add(Me.txtValAn11)
        Me.Controls.Add(Me.txtTagAn20)
        Me.Controls.Add(Me.txtTagAn19)
        Me.Controls.Add(Me.txtTagAn18)
        Me.Controls.Add(Me.txtTagAn17)
        Me.Controls.Add(Me.txtTagAn16)
        Me.Controls.Add(Me.txtTagAn15)
        Me.Controls.Add(Me.txtTagAn14)
        Me.Controls.Add(Me.txtTagAn13)
        Me.Controls.Add(Me.txtTagAn12)
        Me.Controls.Add(Me.txtTagAn11)
        Me.Controls.Add(Me.lblLogState)
        Me.Controls.Add(Me.lblLogging)
        Me.Controls.Add(Me.lblTagRW)
        Me.Controls.Add(Me.cmdJump)
        Me.Controls.Add(Me.txtTagDig10)
        Me.Controls.Add(Me.txtTagDig9)
        Me.Controls.Add(Me.txtTagDig8)
        Me.Controls.Add(Me.txtTagDig7)
        Me.Controls.Add(Me.txtTagDig6)
        Me.Controls.Add(Me.txtTagDig5)
        Me.Controls.Add(Me.txtTagDig4)
        Me.Controls.Add(Me.txtTagDig3)
        Me.Controls.Add(Me.txtTagDig2)
        Me.Controls.Add(Me.txtTagDig1)
        Me.Controls.Add(Me.txtAnUnits10)
        Me.Controls.Add(Me.txtAnUnits9)
        Me.Controls.Add(Me.txtAnUnits8)
        Me.Controls.Add(Me.txtAnUnits7)
        Me.Controls.Add(Me.txtAnUnits6)
        Me.Controls.Add(Me.txtTagAn10)
        Me.Controls.Add(Me.txtTagAn9)
        Me.Controls.Add(Me.txtTagAn8)
        Me.Controls.Add(Me.txtTagAn7)
        Me.Controls.Add(Me.txtTagAn6)
        Me.Controls.Add(Me.txtTagAn5)
        Me.Controls.Add(Me.txtTagAn4)
        Me.Controls.Add(Me.txtTagAn3)
        Me.Controls.Add(Me.txtTagAn2)
        Me.Controls.Add(Me.txtTagAn1)
        Me.Controls.Add(Me.txtAnUnits5)
        Me.Controls.Add(Me.txtAnUnits4)
        Me.Controls.Add(Me.txtAnUnits3)
        Me.Controls.Add(Me.txtAnUnits2)
        Me.Controls.Add(Me.txtAnUnits1)
        Me.Controls.Add(Me.cboGoToScreen)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkDig10)
        Me.Controls.Add(Me.chkDig9)
        Me.Controls.Add(Me.chkDig8)
        Me.Controls.Add(Me.chkDig7)
        Me.Controls.Add(Me.chkDig6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtValDig10)
        Me.Controls.Add(Me.txtValDig9)
        Me.Controls.Add(Me.txtValDig8)
        Me.Controls.Add(Me.txtValDig7)
        Me.Controls.Add(Me.txtValDig6)
        Me.Controls.Add(Me.chkDig5)
        Me.Controls.Add(Me.chkDig4)
        Me.Controls.Add(Me.chkDig3)
        Me.Controls.Add(Me.chkDig2)
        Me.Controls.Add(Me.chkDig1)
        Me.Controls.Add(Me.txtValDig5)
        Me.Controls.Add(Me.txtValDig4)
        Me.Controls.Add(Me.txtValDig3)
        Me.Controls.Add(Me.txtValDig2)
        Me.Controls.Add(Me.txtValDig1)
        Me.Controls.Add(Me.txtValAn10)
        Me.Controls.Add(Me.txtValAn9)
        Me.Controls.Add(Me.txtValAn8)
        Me.Controls.Add(Me.txtValAn7)
        Me.Controls.Add(Me.txtValAn6)
        Me.Controls.Add(Me.txtValAn5)
        Me.Controls.Add(Me.txtValAn4)
        Me.Controls.Add(Me.txtValAn3)
        Me.Controls.Add(Me.txtValAn2)
        Me.Controls.Add(Me.txtValAn1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtScreenTitle)
        Me.Name = "ViewReadingsFrm"
        Me.Text = "CURRENT READINGS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtValDig10 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig9 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig8 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig7 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig6 As System.Windows.Forms.TextBox
    Friend WithEvents chkDig5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtValDig5 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig4 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig3 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig2 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig1 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn10 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn9 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn8 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn7 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn6 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn5 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn4 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn3 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtScreenTitle As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents chkDig10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboGoToScreen As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkDig6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAnUnits5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn10 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits10 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits9 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits8 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits7 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig10 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig6 As System.Windows.Forms.TextBox
    Friend WithEvents cmdJump As System.Windows.Forms.Button
    Friend WithEvents lblTagRW As System.Windows.Forms.Label
    Friend WithEvents ReadTimer As System.Windows.Forms.Timer
    Friend WithEvents lblLogging As System.Windows.Forms.Label
    Friend WithEvents lblLogState As System.Windows.Forms.Label
    Friend WithEvents txtTagAn11 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn12 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn13 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn14 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn15 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn16 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn17 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn18 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn19 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAn20 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn11 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn12 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn13 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn14 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn15 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn16 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn17 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn18 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn19 As System.Windows.Forms.TextBox
    Friend WithEvents txtValAn20 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits11 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits12 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits13 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits14 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits15 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits16 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits17 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits18 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits19 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnUnits20 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig11 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig12 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig13 As System.Windows.Forms.TextBox
    Friend WithEvents txtTagDig14 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig11 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig12 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig13 As System.Windows.Forms.TextBox
    Friend WithEvents txtValDig14 As System.Windows.Forms.TextBox
    Friend WithEvents chkDig11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDig14 As System.Windows.Forms.CheckBox
End Class
