' Shows the global logging settings held in LOGFUNCS on this form, lets the user pick or create a
' CSV log file, and writes the choices back when the exit button is pressed. Load copies the
' globals into the controls, the dialog handlers update gLogFile and gLogDir straight away, and
' cmdExit_Click stores the rest. The startup flag stops the daily-files handler from opening a
' save dialog while Load is setting the radio buttons.
Imports System.IO
Public Class LogFileSetupFrm
    ''' <summary>
    ''' True only while Load runs, so that checking rbDailyLogFiles there does not open a dialog.
    ''' </summary>
    Dim startup As Boolean
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Load treats 0 as day first and any other value as month first.
        LOGFUNCS.gLogDateFormat = rbMonthFirst.Checked
        LOGFUNCS.gLogTime = chkTimeStamp.Checked
        LOGFUNCS.gLogDate = chkDateStamp.Checked
        ' Mode codes are 0 single, 1 daily, 2 weekly and 3 monthly, matching Load; if no mode
        ' button is checked, gLogDaily keeps its old value.
        If rbSingleFile.Checked Then LOGFUNCS.gLogDaily = 0
        If rbDailyLogFiles.Checked Then LOGFUNCS.gLogDaily = 1
        If rbWeeklyLogFiles.Checked Then LOGFUNCS.gLogDaily = 2
        If rbMonthlyLogFiles.Checked Then LOGFUNCS.gLogDaily = 3
        LOGFUNCS.gNewLogFile = rbNewFile.Checked
        ' Only this button writes the form's choices back to LOGFUNCS; file names chosen in the
        ' dialogs are already stored.
        Me.Close()
    End Sub
    Private Sub LogFileSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' if make a change that generates a file name when this form is initially loaded, make the first process cause startup to go true and disable popup window
        startup = True
        If LOGFUNCS.gLogDateFormat = 0 Then
            rbDayFirst.Checked = True
        Else
            rbMonthFirst.Checked = True
        End If
        chkTimeStamp.Checked = False
        If LOGFUNCS.gLogTime Then chkTimeStamp.Checked = True
        chkDateStamp.Checked = False
        If LOGFUNCS.gLogDate Then chkDateStamp.Checked = True

        ' A value outside 0 to 3 leaves every mode button unchecked.
        If LOGFUNCS.gLogDaily = 0 Then
            rbSingleFile.Checked = True
        End If
        If LOGFUNCS.gLogDaily = 1 Then
            rbDailyLogFiles.Checked = True
        End If
        If LOGFUNCS.gLogDaily = 2 Then
            rbWeeklyLogFiles.Checked = True
        End If
        If LOGFUNCS.gLogDaily = 3 Then
            rbMonthlyLogFiles.Checked = True
        End If

        If LOGFUNCS.gNewLogFile Then
            rbNewFile.Checked = True
            btnOpenLogFile.Enabled = False
        Else
            rbNewFile.Checked = False
            rbAppendToFile.Checked = True
            pnlNewFile.Enabled = False
        End If
        lblFileName.Text = LOGFUNCS.gLogFile
        startup = False
    End Sub

    Private Sub btnOpenLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLogFile.Click
        Dim fd As DialogResult
        Dim j, k As Integer
        OpenFDLogging.Title = "Open Logging File"
        OpenFDLogging.Filter = "All Files (*.CSV)| *.CSV"
        OpenFDLogging.FileName = "*.CSV"

        fd = OpenFDLogging.ShowDialog()
        ' On cancel, gLogFile and gLogDir keep their old values.
        If fd = DialogResult.Cancel Then Exit Sub

        LOGFUNCS.gLogFile = OpenFDLogging.FileName
        lblFileName.Text = LOGFUNCS.gLogFile
        ' extract the file directory and store for future use 
        j = 1
        ' Finds the last backslash: InStr returns each next position from j, k remembers it, and
        ' when none is left InStr returns 0, so j becomes 1 and the loop ends. For
        ' "C:\logs\a.csv", k goes 3 then 8.
        Do
            j = InStr(j, LOGFUNCS.gLogFile, "\", CompareMethod.Text)
            If j > 0 Then
                k = j
            End If
            j = j + 1
        Loop Until j < k Or j = 1
        ' With k = 8 the directory is "C:\logs\", keeping the trailing backslash; a name with no
        ' backslash leaves k at 0 and an empty directory.
        If k > 1 Then
            LOGFUNCS.gLogDir = Mid(LOGFUNCS.gLogFile, 1, k)
        Else
            LOGFUNCS.gLogDir = ""
        End If

        ' Only the single-file option selected on the form keeps the chosen name as it is. Other
        ' modes rebuild the name through MakeLogFileName with today's date.
        If rbSingleFile.Checked Then
            lblFileName.Text = LOGFUNCS.gLogFile
        Else
            ' DateValue drops the time part, so the rebuilt name uses today's date and replaces
            ' the file the user picked.
            LOGFUNCS.LogD = DateValue(Now)
            LOGFUNCS.MakeLogFileName()
            lblFileName.Text = LOGFUNCS.gLogFile
        End If
    End Sub

    Private Sub rbNewFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNewFile.CheckedChanged
        If rbNewFile.Checked Then
            pnlNewFile.Enabled = True
        Else
            pnlNewFile.Enabled = False
        End If
    End Sub

    Private Sub rbAppendToFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAppendToFile.CheckedChanged
        If rbAppendToFile.Checked Then
            btnOpenLogFile.Enabled = True
        Else
            btnOpenLogFile.Enabled = False
        End If
    End Sub

    Private Sub btnNewLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLogFile.Click
        Dim fd As Integer

        SaveFDLogging.Title = "Save Logging File As.."
        SaveFDLogging.Filter = "All Files (*.CSV)| *.CSV"
        ' Starts the dialog with no name; OverwritePrompt asks before an existing file is chosen.
        SaveFDLogging.FileName = ""
        SaveFDLogging.OverwritePrompt = True
        fd = SaveFDLogging.ShowDialog()

        If fd = DialogResult.Cancel Then Exit Sub

        LOGFUNCS.gLogFile = SaveFDLogging.FileName
        lblFileName.Text = LOGFUNCS.gLogFile
        ' extract the file directory and store for future use 
        ExtractDir()
    End Sub

    Private Sub rbDailyLogFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDailyLogFiles.CheckedChanged
        Dim fd As Integer

        ' The Checked test skips the event raised when the button is being unchecked.
        If rbDailyLogFiles.Checked And Not startup Then
            SaveFDLogging.Title = "Save Logging File As.."
            SaveFDLogging.Filter = "All Files (*.CSV)| *.CSV"
            SaveFDLogging.OverwritePrompt = True

            LOGFUNCS.LogD = DateValue(Now)
            LOGFUNCS.MakeLogFileName()
            ' Offers the generated dated name, which the user may change before saving.
            SaveFDLogging.FileName = LOGFUNCS.gLogFile
            fd = SaveFDLogging.ShowDialog()

            If fd = DialogResult.Cancel Then Exit Sub
            LOGFUNCS.gLogFile = SaveFDLogging.FileName
            lblFileName.Text = LOGFUNCS.gLogFile
            ' extract the file directory and store for future use 
            ExtractDir()
        End If
    End Sub

    ''' <summary>
    ''' Same last-backslash search as in btnOpenLogFile_Click, giving gLogDir the path up to and
    ''' including the last backslash.
    ''' </summary>
    Private Sub ExtractDir()
        Dim j, k As Integer
        j = 1
        Do
            j = InStr(j, LOGFUNCS.gLogFile, "\", CompareMethod.Text)
            If j > 0 Then
                k = j
            End If
            j = j + 1
        Loop Until j < k Or j = 1
        If k > 1 Then
            LOGFUNCS.gLogDir = Mid(LOGFUNCS.gLogFile, 1, k)
        Else
            LOGFUNCS.gLogDir = ""
        End If
    End Sub

    Private Sub gpLogFile_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gpLogFile.Enter

    End Sub
End Class
