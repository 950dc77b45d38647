' Attaches handlers to the Visual Basic application framework's lifecycle events; every handler
' body is empty, so each event keeps the framework's default behaviour.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As Global.System.EventArgs) Handles Me.Shutdown
        End Sub

        ''' <summary>
        ''' Runs before the startup form is created; setting e.Cancel to True here would stop the
        ''' application from starting.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        End Sub

        ''' <summary>
        ''' Raised only when the application is single-instance; e.CommandLine holds the later
        ''' launch's arguments.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        End Sub

        ''' <summary>
        ''' Because e.ExitApplication is left at its default of True, the application still exits
        ''' after this handler returns.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        End Sub

    End Class

End Namespace
