' Stand-in for ClickOnce deployment (System.Deployment), which Mono's Visual Basic runtime lacks:
' Tablero.Version names My.Application.Deployment, so without these types the property cannot be
' compiled at run time. The program is never network deployed here (IsNetworkDeployed is False).
Namespace Global.System.Deployment.Application
    Public Class ApplicationDeployment
        Public ReadOnly Property CurrentVersion As Version
    End Class
End Namespace

Namespace My
    Partial Friend Class MyApplication
        Friend Shadows ReadOnly Property Deployment As Global.System.Deployment.Application.ApplicationDeployment
            Get
                Throw New InvalidOperationException("The application is not network deployed.")
            End Get
        End Property
    End Class
End Namespace
