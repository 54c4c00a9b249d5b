Public Class TitleScreenFrm
    Dim iTimerLoop As Integer

#Region " Start Up Details "
    Private Sub StartTelririx()

        InitArrays()
        ' Any nonzero result from CheckReg counts as registered; only zero shows the unregistered
        ' notice.
        bRegistered = (CheckReg() <> 0)

        If bRegistered = False Then
            TxtRegd.Visible = True
        Else : TxtRegd.Visible = False
        End If

    End Sub

#End Region

    Private Sub tmrIntro_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIntro.Tick

        iTimerLoop += 1

        ' The first tick runs StartTelririx again, after Load has already run it once.
        If iTimerLoop = 1 Then StartTelririx()
        ' After the 30th tick the timer stops and the main window takes the title's place.
        If iTimerLoop > 30 Then
            tmrIntro.Stop()
            mainFrm.Show()
            Me.Hide()
        End If

    End Sub
    Private Sub TitleScreenFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strDetails As String

        'need to use application deployment to determine current version & display
        If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            lblProgramName.Text = "RENRATEC V" & _
                System.Deployment.Application.ApplicationDeployment.CurrentDeployment.CurrentVersion.ToString
        Else : lblProgramName.Text = "RENRATEC V" & _
            My.Application.Info.Version.ToString & " Debug"
        End If

        strDetails = "EXAMPLE AUTOMATION" & vbCrLf
        strDetails &= " Unit 1, 10 Sample Street, Exampletown, Australia" & vbCrLf
        strDetails &= " Ph. 00 0 00000000  Fax. 00 0 00000001" & vbCrLf
        strDetails &= " www.example-automation.example" & vbCrLf
        strDetails &= " Email: info@example-automation.example"

        lblDetails.Text = strDetails

        StartTelririx()

    End Sub

    Private Sub TxtRegd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRegd.Click

    End Sub

End Class
