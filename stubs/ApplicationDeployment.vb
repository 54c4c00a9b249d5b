' Stand-in for ClickOnce's System.Deployment.Application.ApplicationDeployment, which Mono lacks and
' which is not to be had here. The program is never network-deployed, so the title screen shows the
' version from My.Application.Info.
Namespace Global.System.Deployment.Application

    Public Class ApplicationDeployment

        Public Shared ReadOnly Property IsNetworkDeployed() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment() As ApplicationDeployment
            Get
                Throw New InvalidOperationException("Application is not network deployed.")
            End Get
        End Property

        Public ReadOnly Property CurrentVersion() As Version
            Get
                Return Nothing
            End Get
        End Property

    End Class

End Namespace
