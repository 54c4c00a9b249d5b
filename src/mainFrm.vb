' Declares the main window's form-level state, its fixed size limits and its controls, along with
' how the form is built and disposed. The constructor builds the form through InitializeComponent,
' and Dispose releases the components container before handing off to the base form. Controls are
' held in WithEvents fields, so a method with a matching Handles clause is bound to a control's
' events whenever its field is assigned.
Imports System
Imports System.IO.Directory
Imports System.IO.File
Imports System.IO.Path
Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Diagnostics.FileVersionInfo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mainFrm
    Inherits System.Windows.Forms.Form

#Region "Form Specific Declarations"
'Form Declarations & Common Code
    Dim Poll As PollType
    Dim ComStage As Integer
    ''' <summary>
    ''' In VB the declared bound is the highest index, so this array holds TOT_NUM_IOV + 1 integers,
    ''' indexed 0 to TOT_NUM_IOV.
    ''' </summary>
    Dim IOVs(TOT_NUM_IOV) As Integer
    Dim FileVersion As String
    Dim mComPtr As Integer
    ''' <summary>
    ''' Because it is typed as Object, any member access on it is resolved late, at run time.
    ''' </summary>
    Dim mOldTime As Object
    ''' <summary>
    ''' Holds three integers, indexed 0 through 2.
    ''' </summary>
    Dim iCh(2) As Integer
    Dim Total_IOmSecs As Long

    ''' <summary>
    ''' Each constant's name ends in its own value, for example NUM_FIELDS_34 is 34, so a value and
    ''' its name have to change together.
    ''' </summary>
    Private Const NUM_TRENDS_10 As Integer = 10
    Private Const NUM_IOV_256 As Integer = 256
    Private Const NUM_SCREENS_10 As Integer = 10
    Private Const NUM_ALARMS_20 As Integer = 20
    Private Const NUM_CONTROLS_30 As Integer = 30
    Private Const NUM_FIELDS_34 As Integer = 34
    Private Const NUM_FIELDS_10 As Integer = 10
    Private Const NUM_TRENDS_4 As Integer = 4
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True,
            ' and a Nothing container is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one moves its Handles
    ''' bindings to that instance and unhooks the old one.
    ''' </summary>
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetComm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetCommPort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetModem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetTags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetPeriod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetScreens As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetTrends As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogFileParams As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogStartCond As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetAlarms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetControlLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewReadings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewMinMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewTrends As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewAlarms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewComms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAlarms As System.Windows.Forms.Button
    Friend WithEvents cmdPoll As System.Windows.Forms.Button
    Friend WithEvents cmdLog As System.Windows.Forms.Button
    Friend WithEvents cmdControl As System.Windows.Forms.Button
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommPort As System.IO.Ports.SerialPort
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can update controls
    ''' without marshalling across threads.
    ''' </summary>
    Friend WithEvents PollTimer As System.Windows.Forms.Timer
    Friend WithEvents IOPeriodTimer As System.Windows.Forms.Timer
    Friend WithEvents LblLog As System.Windows.Forms.Label
    Friend WithEvents LblAlarm As System.Windows.Forms.Label
    Friend WithEvents LblPoll As System.Windows.Forms.Label
    Friend WithEvents LblControl As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtTx As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtRx As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtReopens As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblAlarmDesc As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

End Class
