''' <summary>
''' When the session is ending, cancels it, restores the original wallpaper, removes the tray icon
''' and exits.
''' </summary>
Public Class ShutDown
    Public Shared Sub OnShuttingdown(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)

        e.Cancel = True
        RestoreDesktop()
        NotifyIcon1.Dispose()
        Application.Exit()
    End Sub
End Class
