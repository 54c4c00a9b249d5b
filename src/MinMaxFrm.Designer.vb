<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MinMaxFrm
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
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLabel1 = New System.Windows.Forms.TextBox()
        Me.txtLabel2 = New System.Windows.Forms.TextBox()
        Me.txtLabel3 = New System.Windows.Forms.TextBox()
        Me.txtLabel4 = New System.Windows.Forms.TextBox()
        Me.txtLabel5 = New System.Windows.Forms.TextBox()
        Me.txtLabel6 = New System.Windows.Forms.TextBox()
        Me.txtLabel7 = New System.Windows.Forms.TextBox()
        Me.txtLabel8 = New System.Windows.Forms.TextBox()
        Me.txtLabel9 = New System.Windows.Forms.TextBox()
        Me.txtLabel10 = New System.Windows.Forms.TextBox()
        Me.txtLabel11 = New System.Windows.Forms.TextBox()
        Me.txtLabel12 = New System.Windows.Forms.TextBox()
        Me.txtLabel13 = New System.Windows.Forms.TextBox()
        Me.txtLabel14 = New System.Windows.Forms.TextBox()
        Me.txtLabel15 = New System.Windows.Forms.TextBox()
        Me.txtLabel16 = New System.Windows.Forms.TextBox()
        Me.txtReading16 = New System.Windows.Forms.TextBox()
        Me.txtReading15 = New System.Windows.Forms.TextBox()
        Me.txtReading14 = New System.Windows.Forms.TextBox()
        Me.txtReading13 = New System.Windows.Forms.TextBox()
        Me.txtReading12 = New System.Windows.Forms.TextBox()
        Me.txtReading11 = New System.Windows.Forms.TextBox()
        Me.txtReading10 = New System.Windows.Forms.TextBox()
        Me.txtReading9 = New System.Windows.Forms.TextBox()
        Me.txtReading8 = New System.Windows.Forms.TextBox()
        Me.txtReading7 = New System.Windows.Forms.TextBox()
        Me.txtReading6 = New System.Windows.Forms.TextBox()
        Me.txtReading5 = New System.Windows.Forms.TextBox()
        Me.txtReading4 = New System.Windows.Forms.TextBox()
        Me.txtReading3 = New System.Windows.Forms.TextBox()
        Me.txtReading2 = New System.Windows.Forms.TextBox()
        Me.txtReading1 = New System.Windows.Forms.TextBox()
        Me.txtMax16 = New System.Windows.Forms.TextBox()
        Me.txtMax15 = New System.Windows.Forms.TextBox()
        Me.txtMax14 = New System.Windows.Forms.TextBox()
        Me.txtMax13 = New System.Windows.Forms.TextBox()
        Me.txtMax12 = New System.Windows.Forms.TextBox()
        Me.txtMax11 = New System.Windows.Forms.TextBox()
        Me.txtMax10 = New System.Windows.Forms.TextBox()
        Me.txtMax9 = New System.Windows.Forms.TextBox()
        Me.txtMax8 = New System.Windows.Forms.TextBox()
        Me.txtMax7 = New System.Windows.Forms.TextBox()
        Me.txtMax6 = New System.Windows.Forms.TextBox()
        Me.txtMax5 = New System.Windows.Forms.TextBox()
        Me.txtMax4 = New System.Windows.Forms.TextBox()
        Me.txtMax3 = New System.Windows.Forms.TextBox()
        Me.txtMax2 = New System.Windows.Forms.TextBox()
        Me.txtMax1 = New System.Windows.Forms.TextBox()
        Me.txtMin16 = New System.Windows.Forms.TextBox()
        Me.txtMin15 = New System.Windows.Forms.TextBox()
        Me.txtMin14 = New System.Windows.Forms.TextBox()
        Me.txtMin13 = New System.Windows.Forms.TextBox()
        Me.txtMin12 = New System.Windows.Forms.TextBox()
        Me.txtMin11 = New System.Windows.Forms.TextBox()
        Me.txtMin10 = New System.Windows.Forms.TextBox()
        Me.txtMin9 = New System.Windows.Forms.TextBox()
        Me.txtMin8 = New System.Windows.Forms.TextBox()
        Me.txtMin7 = New System.Windows.Forms.TextBox()
        Me.txtMin6 = New System.Windows.Forms.TextBox()
        Me.txtMin5 = New System.Windows.Forms.TextBox()
        Me.txtMin4 = New System.Windows.Forms.TextBox()
        Me.txtMin3 = New System.Windows.Forms.TextBox()
        Me.txtMin2 = New System.Windows.Forms.TextBox()
        Me.txtMin1 = New System.Windows.Forms.TextBox()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(508, 426)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(107, 30)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(508, 44)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(107, 30)
        Me.cmdReset.TabIndex = 6
        Me.cmdReset.Text = "&Reset Max/Min"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(508, 133)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(107, 30)
        Me.cmdPrevious.TabIndex = 5
        Me.cmdPrevious.Text = "&Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(508, 88)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(107, 30)
        Me.cmdNext.TabIndex = 4
        Me.cmdNext.Text = "&Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Reading"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(331, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Maximum"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(422, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Minimum"
        '
        'txtLabel1
        '
        Me.txtLabel1.AccessibleName = ""
        Me.txtLabel1.Location = New System.Drawing.Point(21, 44)
        Me.txtLabel1.Name = "txtLabel1"
        Me.txtLabel1.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel1.TabIndex = 12
        '
        'txtLabel2
        '
        Me.txtLabel2.AccessibleName = ""
        Me.txtLabel2.Location = New System.Drawing.Point(21, 70)
        Me.txtLabel2.Name = "txtLabel2"
        Me.txtLabel2.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel2.TabIndex = 13
        '
        'txtLabel3
        '
        Me.txtLabel3.AccessibleName = ""
        Me.txtLabel3.Location = New System.Drawing.Point(21, 98)
        Me.txtLabel3.Name = "txtLabel3"
        Me.txtLabel3.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel3.TabIndex = 14
        '
        'txtLabel4
        '
        Me.txtLabel4.AccessibleName = ""
        Me.txtLabel4.Location = New System.Drawing.Point(21, 124)
        Me.txtLabel4.Name = "txtLabel4"
        Me.txtLabel4.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel4.TabIndex = 15
        '
        'txtLabel5
        '
        Me.txtLabel5.AccessibleName = ""
        Me.txtLabel5.Location = New System.Drawing.Point(21, 150)
        Me.txtLabel5.Name = "txtLabel5"
        Me.txtLabel5.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel5.TabIndex = 16
        '
        'txtLabel6
        '
        Me.txtLabel6.AccessibleName = ""
        Me.txtLabel6.Location = New System.Drawing.Point(21, 176)
        Me.txtLabel6.Name = "txtLabel6"
        Me.txtLabel6.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel6.TabIndex = 17
        '
        'txtLabel7
        '
        Me.txtLabel7.AccessibleName = ""
        Me.txtLabel7.Location = New System.Drawing.Point(21, 202)
        Me.txtLabel7.Name = "txtLabel7"
        Me.txtLabel7.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel7.TabIndex = 18
        '
        'txtLabel8
        '
        Me.txtLabel8.AccessibleName = ""
        Me.txtLabel8.Location = New System.Drawing.Point(21, 228)
        Me.txtLabel8.Name = "txtLabel8"
        Me.txtLabel8.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel8.TabIndex = 19
        '
        'txtLabel9
        '
        Me.txtLabel9.AccessibleName = ""
        Me.txtLabel9.Location = New System.Drawing.Point(21, 254)
        Me.txtLabel9.Name = "txtLabel9"
        Me.txtLabel9.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel9.TabIndex = 20
        '
        'txtLabel10
        '
        Me.txtLabel10.AccessibleName = ""
        Me.txtLabel10.Location = New System.Drawing.Point(21, 280)
        Me.txtLabel10.Name = "txtLabel10"
        Me.txtLabel10.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel10.TabIndex = 21
        '
        'txtLabel11
        '
        Me.txtLabel11.AccessibleName = ""
        Me.txtLabel11.Location = New System.Drawing.Point(21, 306)
        Me.txtLabel11.Name = "txtLabel11"
        Me.txtLabel11.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel11.TabIndex = 22
        '
        'txtLabel12
        '
        Me.txtLabel12.AccessibleName = ""
        Me.txtLabel12.Location = New System.Drawing.Point(21, 332)
        Me.txtLabel12.Name = "txtLabel12"
        Me.txtLabel12.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel12.TabIndex = 23
        '
        'txtLabel13
        '
        Me.txtLabel13.AccessibleName = ""
        Me.txtLabel13.Location = New System.Drawing.Point(21, 358)
        Me.txtLabel13.Name = "txtLabel13"
        Me.txtLabel13.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel13.TabIndex = 24
        '
        'txtLabel14
        '
        Me.txtLabel14.AccessibleName = ""
        Me.txtLabel14.Location = New System.Drawing.Point(21, 384)
        Me.txtLabel14.Name = "txtLabel14"
        Me.txtLabel14.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel14.TabIndex = 25
        '
        'txtLabel15
        '
        Me.txtLabel15.AccessibleName = ""
        Me.txtLabel15.Location = New System.Drawing.Point(21, 410)
        Me.txtLabel15.Name = "txtLabel15"
        Me.txtLabel15.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel15.TabIndex = 26
        '
        'txtLabel16
        '
        Me.txtLabel16.AccessibleName = ""
        Me.txtLabel16.Location = New System.Drawing.Point(21, 436)
        Me.txtLabel16.Name = "txtLabel16"
        Me.txtLabel16.Size = New System.Drawing.Size(193, 20)
        Me.txtLabel16.TabIndex = 27
        '
        'txtReading16
        '
        Me.txtReading16.AccessibleName = ""
        Me.txtReading16.Location = New System.Drawing.Point(220, 436)
        Me.txtReading16.Name = "txtReading16"
        Me.txtReading16.Size = New System.Drawing.Size(87, 20)
        Me.txtReading16.TabIndex = 43
        '
        'txtReading15
        '
        Me.txtReading15.AccessibleName = ""
        Me.txtReading15.Location = New System.Drawing.Point(220, 410)
        Me.txtReading15.Name = "txtReading15"
        Me.txtReading15.Size = New System.Drawing.Size(87, 20)
        Me.txtReading15.TabIndex = 42
        '
        'txtReading14
        '
        Me.txtReading14.AccessibleName = ""
        Me.txtReading14.Location = New System.Drawing.Point(220, 384)
        Me.txtReading14.Name = "txtReading14"
        Me.txtReading14.Size = New System.Drawing.Size(87, 20)
        Me.txtReading14.TabIndex = 41
        '
        'txtReading13
        '
        Me.txtReading13.AccessibleName = ""
        Me.txtReading13.Location = New System.Drawing.Point(220, 358)
        Me.txtReading13.Name = "txtReading13"
        Me.txtReading13.Size = New System.Drawing.Size(87, 20)
        Me.txtReading13.TabIndex = 40
        '
        'txtReading12
        '
        Me.txtReading12.AccessibleName = ""
        Me.txtReading12.Location = New System.Drawing.Point(220, 332)
        Me.txtReading12.Name = "txtReading12"
        Me.txtReading12.Size = New System.Drawing.Size(87, 20)
        Me.txtReading12.TabIndex = 39
        '
        'txtReading11
        '
        Me.txtReading11.AccessibleName = ""
        Me.txtReading11.Location = New System.Drawing.Point(220, 306)
        Me.txtReading11.Name = "txtReading11"
        Me.txtReading11.Size = New System.Drawing.Size(87, 20)
        Me.txtReading11.TabIndex = 38
        '
        'txtReading10
        '
        Me.txtReading10.AccessibleName = ""
        Me.txtReading10.Location = New System.Drawing.Point(220, 280)
        Me.txtReading10.Name = "txtReading10"
        Me.txtReading10.Size = New System.Drawing.Size(87, 20)
        Me.txtReading10.TabIndex = 37
        '
        'txtReading9
        '
        Me.txtReading9.AccessibleName = ""
        Me.txtReading9.Location = New System.Drawing.Point(220, 254)
        Me.txtReading9.Name = "txtReading9"
        Me.txtReading9.Size = New System.Drawing.Size(87, 20)
        Me.txtReading9.TabIndex = 36
        '
        'txtReading8
        '
        Me.txtReading8.AccessibleName = ""
        Me.txtReading8.Location = New System.Drawing.Point(220, 228)
        Me.txtReading8.Name = "txtReading8"
        Me.txtReading8.Size = New System.Drawing.Size(87, 20)
        Me.txtReading8.TabIndex = 35
        '
        'txtReading7
        '
        Me.txtReading7.AccessibleName = ""
        Me.txtReading7.Location = New System.Drawing.Point(220, 202)
        Me.txtReading7.Name = "txtReading7"
        Me.txtReading7.Size = New System.Drawing.Size(87, 20)
        Me.txtReading7.TabIndex = 34
        '
        'txtReading6
        '
        Me.txtReading6.AccessibleName = ""
        Me.txtReading6.Location = New System.Drawing.Point(220, 176)
        Me.txtReading6.Name = "txtReading6"
        Me.txtReading6.Size = New System.Drawing.Size(87, 20)
        Me.txtReading6.TabIndex = 33
        '
        'txtReading5
        '
        Me.txtReading5.AccessibleName = ""
        Me.txtReading5.Location = New System.Drawing.Point(220, 150)
        Me.txtReading5.Name = "txtReading5"
        Me.txtReading5.Size = New System.Drawing.Size(87, 20)
        Me.txtReading5.TabIndex = 32
        '
        'txtReading4
        '
        Me.txtReading4.AccessibleName = ""
        Me.txtReading4.Location = New System.Drawing.Point(220, 124)
        Me.txtReading4.Name = "txtReading4"
        Me.txtReading4.Size = New System.Drawing.Size(87, 20)
        Me.txtReading4.TabIndex = 31
        '
        'txtReading3
        '
        Me.txtReading3.AccessibleName = ""
        Me.txtReading3.Location = New System.Drawing.Point(220, 98)
        Me.txtReading3.Name = "txtReading3"
        Me.txtReading3.Size = New System.Drawing.Size(87, 20)
        Me.txtReading3.TabIndex = 30
        '
        'txtReading2
        '
        Me.txtReading2.AccessibleName = ""
        Me.txtReading2.Location = New System.Drawing.Point(220, 70)
        Me.txtReading2.Name = "txtReading2"
        Me.txtReading2.Size = New System.Drawing.Size(87, 20)
        Me.txtReading2.TabIndex = 29
        '
        'txtReading1
        '
        Me.txtReading1.AccessibleName = ""
        Me.txtReading1.Location = New System.Drawing.Point(220, 44)
        Me.txtReading1.Name = "txtReading1"
        Me.txtReading1.Size = New System.Drawing.Size(87, 20)
        Me.txtReading1.TabIndex = 28
        '
        'txtMax16
        '
        Me.txtMax16.AccessibleName = ""
        Me.txtMax16.Location = New System.Drawing.Point(313, 436)
        Me.txtMax16.Name = "txtMax16"
        Me.txtMax16.Size = New System.Drawing.Size(87, 20)
        Me.txtMax16.TabIndex = 59
        '
        'txtMax15
        '
        Me.txtMax15.AccessibleName = ""
        Me.txtMax15.Location = New System.Drawing.Point(313, 410)
        Me.txtMax15.Name = "txtMax15"
        Me.txtMax15.Size = New System.Drawing.Size(87, 20)
        Me.txtMax15.TabIndex = 58
        '
        'txtMax14
        '
        Me.txtMax14.AccessibleName = ""
        Me.txtMax14.Location = New System.Drawing.Point(313, 384)
        Me.txtMax14.Name = "txtMax14"
        Me.txtMax14.Size = New System.Drawing.Size(87, 20)
        Me.txtMax14.TabIndex = 57
        '
        'txtMax13
        '
        Me.txtMax13.AccessibleName = ""
        Me.txtMax13.Location = New System.Drawing.Point(313, 358)
        Me.txtMax13.Name = "txtMax13"
        Me.txtMax13.Size = New System.Drawing.Size(87, 20)
        Me.txtMax13.TabIndex = 56
        '
        'txtMax12
        '
        Me.txtMax12.AccessibleName = ""
        Me.txtMax12.Location = New System.Drawing.Point(313, 332)
        Me.txtMax12.Name = "txtMax12"
        Me.txtMax12.Size = New System.Drawing.Size(87, 20)
        Me.txtMax12.TabIndex = 55
        '
        'txtMax11
        '
        Me.txtMax11.AccessibleName = ""
        Me.txtMax11.Location = New System.Drawing.Point(313, 306)
        Me.txtMax11.Name = "txtMax11"
        Me.txtMax11.Size = New System.Drawing.Size(87, 20)
        Me.txtMax11.TabIndex = 54
        '
        'txtMax10
        '
        Me.txtMax10.AccessibleName = ""
        Me.txtMax10.Location = New System.Drawing.Point(313, 280)
        Me.txtMax10.Name = "txtMax10"
        Me.txtMax10.Size = New System.Drawing.Size(87, 20)
        Me.txtMax10.TabIndex = 53
        '
        'txtMax9
        '
        Me.txtMax9.AccessibleName = ""
        Me.txtMax9.Location = New System.Drawing.Point(313, 254)
        Me.txtMax9.Name = "txtMax9"
        Me.txtMax9.Size = New System.Drawing.Size(87, 20)
        Me.txtMax9.TabIndex = 52
        '
        'txtMax8
        '
        Me.txtMax8.AccessibleName = ""
        Me.txtMax8.Location = New System.Drawing.Point(313, 228)
        Me.txtMax8.Name = "txtMax8"
        Me.txtMax8.Size = New System.Drawing.Size(87, 20)
        Me.txtMax8.TabIndex = 51
        '
        'txtMax7
        '
        Me.txtMax7.AccessibleName = ""
        Me.txtMax7.Location = New System.Drawing.Point(313, 202)
        Me.txtMax7.Name = "txtMax7"
        Me.txtMax7.Size = New System.Drawing.Size(87, 20)
        Me.txtMax7.TabIndex = 50
        '
        'txtMax6
        '
        Me.txtMax6.AccessibleName = ""
        Me.txtMax6.Location = New System.Drawing.Point(313, 176)
        Me.txtMax6.Name = "txtMax6"
        Me.txtMax6.Size = New System.Drawing.Size(87, 20)
        Me.txtMax6.TabIndex = 49
        '
        'txtMax5
        '
        Me.txtMax5.AccessibleName = ""
        Me.txtMax5.Location = New System.Drawing.Point(313, 150)
        Me.txtMax5.Name = "txtMax5"
        Me.txtMax5.Size = New System.Drawing.Size(87, 20)
        Me.txtMax5.TabIndex = 48
        '
        'txtMax4
        '
        Me.txtMax4.AccessibleName = ""
        Me.txtMax4.Location = New System.Drawing.Point(313, 124)
        Me.txtMax4.Name = "txtMax4"
        Me.txtMax4.Size = New System.Drawing.Size(87, 20)
        Me.txtMax4.TabIndex = 47
        '
        'txtMax3
        '
        Me.txtMax3.AccessibleName = ""
        Me.txtMax3.Location = New System.Drawing.Point(313, 98)
        Me.txtMax3.Name = "txtMax3"
        Me.txtMax3.Size = New System.Drawing.Size(87, 20)
        Me.txtMax3.TabIndex = 46
        '
        'txtMax2
        '
        Me.txtMax2.AccessibleName = ""
        Me.txtMax2.Location = New System.Drawing.Point(313, 70)
        Me.txtMax2.Name = "txtMax2"
        Me.txtMax2.Size = New System.Drawing.Size(87, 20)
        Me.txtMax2.TabIndex = 45
        '
        'txtMax1
        '
        Me.txtMax1.AccessibleName = ""
        Me.txtMax1.Location = New System.Drawing.Point(313, 44)
        Me.txtMax1.Name = "txtMax1"
        Me.txtMax1.Size = New System.Drawing.Size(87, 20)
        Me.txtMax1.TabIndex = 44
        '
        'txtMin16
        '
        Me.txtMin16.AccessibleName = ""
        Me.txtMin16.Location = New System.Drawing.Point(406, 436)
        Me.txtMin16.Name = "txtMin16"
        Me.txtMin16.Size = New System.Drawing.Size(87, 20)
        Me.txtMin16.TabIndex = 75
        '
        'txtMin15
        '
        Me.txtMin15.AccessibleName = ""
        Me.txtMin15.Location = New System.Drawing.Point(406, 410)
        Me.txtMin15.Name = "txtMin15"
        Me.txtMin15.Size = New System.Drawing.Size(87, 20)
        Me.txtMin15.TabIndex = 74
        '
        'txtMin14
        '
        Me.txtMin14.AccessibleName = ""
        Me.txtMin14.Location = New System.Drawing.Point(406, 384)
        Me.txtMin14.Name = "txtMin14"
        Me.txtMin14.Size = New System.Drawing.Size(87, 20)
        Me.txtMin14.TabIndex = 73
        '
        'txtMin13
        '
        Me.txtMin13.AccessibleName = ""
        Me.txtMin13.Location = New System.Drawing.Point(406, 358)
        Me.txtMin13.Name = "txtMin13"
        Me.txtMin13.Size = New System.Drawing.Size(87, 20)
        Me.txtMin13.TabIndex = 72
        '
        'txtMin12
        '
        Me.txtMin12.AccessibleName = ""
        Me.txtMin12.Location = New System.Drawing.Point(406, 332)
        Me.txtMin12.Name = "txtMin12"
        Me.txtMin12.Size = New System.Drawing.Size(87, 20)
        Me.txtMin12.TabIndex = 71
        '
        'txtMin11
        '
        Me.txtMin11.AccessibleName = ""
        Me.txtMin11.Location = New System.Drawing.Point(406, 306)
        Me.txtMin11.Name = "txtMin11"
        Me.txtMin11.Size = New System.Drawing.Size(87, 20)
        Me.txtMin11.TabIndex = 70
        '
        'txtMin10
        '
        Me.txtMin10.AccessibleName = ""
        Me.txtMin10.Location = New System.Drawing.Point(406, 280)
        Me.txtMin10.Name = "txtMin10"
        Me.txtMin10.Size = New System.Drawing.Size(87, 20)
        Me.txtMin10.TabIndex = 69
        '
        'txtMin9
        '
        Me.txtMin9.AccessibleName = ""
        Me.txtMin9.Location = New System.Drawing.Point(406, 254)
        Me.txtMin9.Name = "txtMin9"
        Me.txtMin9.Size = New System.Drawing.Size(87, 20)
        Me.txtMin9.TabIndex = 68
        '
        'txtMin8
        '
        Me.txtMin8.AccessibleName = ""
        Me.txtMin8.Location = New System.Drawing.Point(406, 228)
        Me.txtMin8.Name = "txtMin8"
        Me.txtMin8.Size = New System.Drawing.Size(87, 20)
        Me.txtMin8.TabIndex = 67
        '
        'txtMin7
        '
        Me.txtMin7.AccessibleName = ""
        Me.txtMin7.Location = New System.Drawing.Point(406, 202)
        Me.txtMin7.Name = "txtMin7"
        Me.txtMin7.Size = New System.Drawing.Size(87, 20)
        Me.txtMin7.TabIndex = 66
        '
        'txtMin6
        '
        Me.txtMin6.AccessibleName = ""
        Me.txtMin6.Location = New System.Drawing.Point(406, 176)
        Me.txtMin6.Name = "txtMin6"
        Me.txtMin6.Size = New System.Drawing.Size(87, 20)
        Me.txtMin6.TabIndex = 65
        '
        'txtMin5
        '
        Me.txtMin5.AccessibleName = ""
        Me.txtMin5.Location = New System.Drawing.Point(406, 150)
        Me.txtMin5.Name = "txtMin5"
        Me.txtMin5.Size = New System.Drawing.Size(87, 20)
        Me.txtMin5.TabIndex = 64
        '
        'txtMin4
        '
        Me.txtMin4.AccessibleName = ""
        Me.txtMin4.Location = New System.Drawing.Point(406, 124)
        Me.txtMin4.Name = "txtMin4"
        Me.txtMin4.Size = New System.Drawing.Size(87, 20)
        Me.txtMin4.TabIndex = 63
        '
        'txtMin3
        '
        Me.txtMin3.AccessibleName = ""
        Me.txtMin3.Location = New System.Drawing.Point(406, 98)
        Me.txtMin3.Name = "txtMin3"
        Me.txtMin3.Size = New System.Drawing.Size(87, 20)
        Me.txtMin3.TabIndex = 62
        '
        'txtMin2
        '
        Me.txtMin2.AccessibleName = ""
        Me.txtMin2.Location = New System.Drawing.Point(406, 70)
        Me.txtMin2.Name = "txtMin2"
        Me.txtMin2.Size = New System.Drawing.Size(87, 20)
        Me.txtMin2.TabIndex = 61
        '
        'txtMin1
        '
        Me.txtMin1.AccessibleName = ""
        Me.txtMin1.Location = New System.Drawing.Point(406, 44)
        Me.txtMin1.Name = "txtMin1"
        Me.txtMin1.Size = New System.Drawing.Size(87, 20)
        Me.txtMin1.TabIndex = 60
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Enabled = True
        Me.TimerRefresh.Interval = 1000
        '
        'MinMaxFrm
        '
        Me.AccessibleName = ""
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 468)
        Me.Controls.Add(Me.txtMin16)
        Me.Controls.Add(Me.txtMin15)
        Me.Controls.Add(Me.txtMin14)
        Me.Controls.Add(Me.txtMin13)
        Me.Controls.Add(Me.txtMin12)
        Me.Controls.Add(Me.txtMin11)
        Me.Controls.Add(Me.txtMin10)
        Me.Controls.Add(Me.txtMin9)
        Me.Controls.Add(Me.txtMin8)
        Me.Controls.Add(Me.txtMin7)
        Me.Controls.Add(Me.txtMin6)
        Me.Controls.Add(Me.txtMin5)
        Me.Controls.Add(Me.txtMin4)
        Me.Controls.Add(Me.txtMin3)
        Me.Controls.Add(Me.txtMin2)
        Me.Controls.Add(Me.txtMin1)
        Me.Controls.Add(Me.txtMax16)
        Me.Controls.Add(Me.txtMax15)
        Me.Controls.Add(Me.txtMax14)
        Me.Controls.Add(Me.txtMax13)
        Me.Controls.Add(Me.txtMax12)
        Me.Controls.Add(Me.txtMax11)
        Me.Controls.Add(Me.txtMax10)
        Me.Controls.Add(Me.txtMax9)
        Me.Controls.Add(Me.txtMax8)
        Me.Controls.Add(Me.txtMax7)
        Me.Controls.Add(Me.txtMax6)
        Me.Controls.Add(Me.txtMax5)
        Me.Controls.Add(Me.txtMax4)
        Me.Controls.Add(Me.txtMax3)
        Me.Controls.Add(Me.txtMax2)
        Me.Controls.Add(Me.txtMax1)
        Me.Controls.Add(Me.txtReading16)
        Me.Controls.Add(Me.txtReading15)
        Me.Controls.Add(Me.txtReading14)
        Me.Controls.Add(Me.txtReading13)
        Me.Controls.Add(Me.txtReading12)
        Me.Controls.Add(Me.txtReading11)
        Me.Controls.Add(Me.txtReading10)
        Me.Controls.Add(Me.txtReading9)
        Me.Controls.Add(Me.txtReading8)
        Me.Controls.Add(Me.txtReading7)
        Me.Controls.Add(Me.txtReading6)
        Me.Controls.Add(Me.txtReading5)
        Me.Controls.Add(Me.txtReading4)
        Me.Controls.Add(Me.txtReading3)
        Me.Controls.Add(Me.txtReading2)
        Me.Controls.Add(Me.txtReading1)
        Me.Controls.Add(Me.txtLabel16)
        Me.Controls.Add(Me.txtLabel15)
        Me.Controls.Add(Me.txtLabel14)
        Me.Controls.Add(Me.txtLabel13)
        Me.Controls.Add(Me.txtLabel12)
        Me.Controls.Add(Me.txtLabel11)
        Me.Controls.Add(Me.txtLabel10)
        Me.Controls.Add(Me.txtLabel9)
        Me.Controls.Add(Me.txtLabel8)
        Me.Controls.Add(Me.txtLabel7)
        Me.Controls.Add(Me.txtLabel6)
        Me.Controls.Add(Me.txtLabel5)
        Me.Controls.Add(Me.txtLabel4)
        Me.Controls.Add(Me.txtLabel3)
        Me.Controls.Add(Me.txtLabel2)
        Me.Controls.Add(Me.txtLabel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Name = "MinMaxFrm"
        Me.Text = "Maximum/Minimum Recordings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLabel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel10 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel11 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel12 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel13 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel14 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel15 As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel16 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading16 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading15 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading14 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading13 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading12 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading11 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading10 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading9 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading8 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading7 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading6 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading5 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading4 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading3 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading2 As System.Windows.Forms.TextBox
    Friend WithEvents txtReading1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax16 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax15 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax14 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax13 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax12 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax11 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax10 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax9 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax8 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax7 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMax1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin16 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin15 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin14 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin13 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin12 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin11 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin10 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin9 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin8 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin7 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMin1 As System.Windows.Forms.TextBox
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
End Class
