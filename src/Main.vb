''' <summary>
''' Entry point that runs the tray application context on an STA thread until it exits.
''' </summary>
Public Class Main

    <STAThread()> Public Shared Sub Main()
        Dim appContext As New WebtimerApplication.WebtimerAppContext()
        Application.Run(appContext)
    End Sub


End Class
