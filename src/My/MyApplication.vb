' Startup hook that keeps the splash screen up for a minimum time before normal initialization
' runs.
Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend Class MyApplication

        Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

            ' Value is in milliseconds: 3500 means at least 3.5 seconds.
            MyBase.MinimumSplashScreenDisplayTime = 3500

            Return MyBase.OnInitialize(commandLineArgs)


        End Function
    End Class


End Namespace
