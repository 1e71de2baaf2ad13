Imports System.IO
Imports System.Threading

''' <summary>
''' Starts the launcher: looks for the update service, downloads and installs what it lists into
''' Current, then starts the client from there.
''' </summary>
Module Launcher
    Private WithEvents myEngine As New LaunchEngine
    Private myDownloadEnded As New ManualResetEvent(False)
    Private myDownloadedOK As Boolean

    Sub Main()
        Dim lConfig As New LauncherConfig(0)
        If LaunchEngine.UpdateServiceLocated(lConfig) Then
            lConfig.Phase = UpdatePhase.LookingForUpdate
            myEngine.StartDownloader(lConfig)
            myDownloadEnded.WaitOne()
            If myDownloadedOK Then
                lConfig.Phase = UpdatePhase.UpdateCompleted
                LaunchEngine.SyncUpdates(lConfig)
            End If
        End If
        ' The configured paths are joined with backslashes; Mono takes the program's folder
        ' from the path it is started with, so that one is given with the system's separator.
        Dim client As String = lConfig.AppFullPath.Replace("\"c, Path.DirectorySeparatorChar)
        If File.Exists(client) Then Process.Start(New ProcessStartInfo(client) With {.WorkingDirectory = Path.GetDirectoryName(client)})
    End Sub

    Private Sub myEngine_OnDownloadComplete(ByVal sender As Object, ByVal e As EventArgs) Handles myEngine.OnDownloadComplete
        myDownloadedOK = True
        myDownloadEnded.Set()
    End Sub

    Private Sub myEngine_OnDownloadFailed(ByVal sender As Object, ByVal e As EventArgs) Handles myEngine.OnDownloadFailed
        myDownloadEnded.Set()
    End Sub
End Module
