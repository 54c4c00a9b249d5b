' Runs the main form's startup and its File-menu commands. At load it makes sure an empty
' directory.suf exists beside the executable and takes the configuration path from FindConfigFile.
' LoadAFile runs first, and if it leaves a recognised FileVersion string, the matching versioned
' loader runs next and its result decides what happens. A zero result resets the settings to
' defaults; a nonzero result opens the loaded connection, serial when TCP_On is 0 and TCP
' otherwise. Load, New and Open all work on shared globals for periods, alarms, controls and
' trends, and each of them calls ClearTrend.
Option Strict Off
Option Explicit On
Partial Public Class mainFrm
	Inherits System.Windows.Forms.Form
	
	' Loads the file
    Private Sub mainFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'First make sure Ethernet connection is closed
        Call CloseTCP()
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim k As Integer
        Dim ExitVal As Integer
        'check to see if directory.suf exists, and if not create it
        If Not System.IO.File.Exists(System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\directory.suf") Then
            ' Dispose releases the stream that Create returns, so the new empty file is not left
            ' open and locked.
            System.IO.File.Create(System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\directory.suf").Dispose()
        End If
        gSourceFile = FindConfigFile()

        InitDaq_Modbus()

        ' Cleared so that only a version string set during this load can pick a versioned loader.
        FileVersion = ""

        ' For example, if LoadAFile leaves FileVersion as "FVxMD_0104", only LoadAFile104 runs and
        ' its return value replaces ExitVal. An unmatched version keeps the result from LoadAFile.
        ExitVal = LoadAFile()
        If FileVersion = "FVxMD_0101" Then ExitVal = LoadAFile101()
        If FileVersion = "FVxMD_0102" Then ExitVal = LoadAFile102()
        If FileVersion = "FVxMD_0103" Then ExitVal = LoadAFile103()
        If FileVersion = "FVxMD_0104" Then ExitVal = LoadAFile104()
        If FileVersion = "FVxMD_0105" Then ExitVal = LoadAFile105()
        If FileVersion = "FVxMD_0106" Then ExitVal = LoadAFile106()

        ' Zero leads to the default settings below, and any other value keeps what was loaded.
        If ExitVal = 0 Then

            DefaultAnalogs()
            Call ClearAlarms()
            Call ClearControls()

            gSerialPortNo = 1
            sParity = "None"
            lngBaudRate = 9600
            gStopBits = 1

            IOPeriod = 1
            gIOPeriodUnit = 1000

            LogPeriod = 1
            gLogPeriodUnit = 1000

            gIOLogTrend = 0
            gLogMode = 0
            gLogSampleNo = 0

            gTimeOut = 0.5
            bConsecutive = False

            ' Each trend j gets slots 0 to 4 set to their own index, so gTrendInfo(3, 2) becomes
            ' 2.
            For j = 1 To NUM_TRENDS
                For i = 0 To 4
                    gTrendInfo(j, i) = i
                Next i
            Next j
            gTrendNo = 1

            For n = 1 To NUM_ALARMS
                gAlarms(n).Tag = ""
                gAlarms(n).TagNumber = 0
                gAlarms(n).HiVal = 0
                gAlarms(n).HiAlmMsg = ""
                gAlarms(n).LoVal = 0
                gAlarms(n).LoAlmMsg = ""
                gAlarms(n).NormMsg = ""
                gAlarms(n).Msg = ""
            Next n
            gAlarmEnable = 0

            For k = 1 To NUM_CONTROLS
                gControlArray(k).Ifa = ""
                gControlArray(k).Thena = ""
                gControlArray(k).Elsea = ""
            Next k
            gEnableControl = 0

            gLogDaily = 0
            ' DateValue keeps only today's date and drops the time of day.
            gLogOldDate = DateValue(Now)
            DAQTYPE = DAQ_MODBUS
        Else
            ' A port is opened at startup only in this branch; the default branch leaves no
            ' connection open.
            If TCP_On = 0 Then
                Call OpenComPort(gSerialPortNo, lngBaudRate, gDataBits, sParity, gStopBits)
            Else
                Call OpenTCP(sMBTCPAddr, sMBTCPPort)
            End If

            Call ClearTrend()
        End If

        gLastTagNo = 1025
        ' An unset packet size of 0 falls back to 50, and a nonzero loaded value is kept; this
        ' happens on both branches before InitDAQ.
        If gSizeOfPacket = 0 Then gSizeOfPacket = 50
        Call InitDAQ()
        Call SetUpReservedTags()

        ' On the loaded branch ClearTrend has already run once, so here it runs a second time.
        Call ClearTrend()

        LblAlarm.Text = ""

    End Sub

    ''' <summary>
    ''' Resets analogs, alarms, controls, periods and trend mode, but leaves the connection, the
    ''' serial settings and gSourceFile alone, so a later Save writes to the file already named in
    ''' gSourceFile.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click
        DefaultAnalogs()
        Call ClearAlarms()
        Call ClearControls()

        IOPeriod = 1
        gIOPeriodUnit = 1000

        LogPeriod = 1
        gLogPeriodUnit = 1000

        gIOLogTrend = 0

        Call ClearTrend()
        MessageBox.Show("Configuration Set to Default", "Default Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mnuLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoad.Click
        Dim ans As Integer
        Dim ExitVal As Integer
        OpenFD.Title = "Open Configuration File"
        OpenFD.Filter = "Configuration Files (*.SUF)|*.SUF|Show all|*.*"
        OpenFD.FileName = ""
        ans = OpenFD.ShowDialog()
        ' Cancel leaves the current file and settings untouched.
        If ans = DialogResult.Cancel Then Exit Sub

        gSourceFile = OpenFD.FileName
        FileVersion = ""

        ExitVal = LoadAFile()
        If FileVersion = "FVxMD_0101" Then ExitVal = LoadAFile101()
        If FileVersion = "FVxMD_0102" Then ExitVal = LoadAFile102()
        If FileVersion = "FVxMD_0103" Then ExitVal = LoadAFile103()
        If FileVersion = "FVxMD_0104" Then ExitVal = LoadAFile104()
        If FileVersion = "FVxMD_0105" Then ExitVal = LoadAFile105()
        If FileVersion = "FVxMD_0106" Then ExitVal = LoadAFile106()

        ' Unlike startup, this reopens the connection whatever ExitVal is.
        If TCP_On = 0 Then
            Call OpenComPort(gSerialPortNo, lngBaudRate, gDataBits, sParity, gStopBits)
        Else
            Call OpenTCP(sMBTCPAddr, sMBTCPPort)
        End If

        Call ClearTrend()
    End Sub

    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        Dim Ans As Integer
        ' The dialog appears only when no file is known yet. The chosen path is stored in
        ' gSourceFile and passed to WriteConfigFile before SaveAFile runs.
        If gSourceFile = "" Then
            'Open Save As FileDialog
            SaveFD.Title = "Save SetUp File As.."
            SaveFD.Filter = "Configuration Files (*.SUF)|*.SUF|Show all|*.*"
            SaveFD.FileName = ""
            Ans = SaveFD.ShowDialog()
            If Ans = DialogResult.Cancel Then Exit Sub
            gSourceFile = SaveFD.FileName
            Call WriteConfigFile(SaveFD.FileName)
        End If

        Call SaveAFile()

    End Sub

	''' <summary>
	''' Show opens these setup windows without blocking, so the main form stays usable while they
	''' are open.
	''' </summary>
	Private Sub mnuSetAlarms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetAlarms.Click
		AlarmSetupFrm.Show()
	End Sub

	Private Sub mnuViewAlarms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAlarms.Click
		AlarmViewFrm.Show()
	End Sub

	Private Sub mnuSetControlLanguage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetControlLanguage.Click
		ControlsFrm.Show()
	End Sub
End Class
