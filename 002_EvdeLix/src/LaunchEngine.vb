' Runs an application update on a background thread: it asks the update web service for this
' launcher's file list, empties the download folder, fetches and saves each file with retries,
' then raises either a completion or a failure event. LaunchEngine and LauncherConfig share one
' config object, and both the worker thread and callers read and change its Phase and version
' fields. SyncUpdates is a separate later step that moves the downloaded files into the
' application folder, and it acts only after Phase has been set to UpdateCompleted.
Imports System.Threading
Imports System.Configuration
Imports System.IO

Public Class LaunchEngine

    ''' <summary>
    ''' Both events are raised on the downloader thread, not on the thread that called
    ''' StartDownloader.
    ''' </summary>
    Public Event OnDownloadComplete(ByVal sender As Object, ByVal e As EventArgs)
    Public Event OnDownloadFailed(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Reset to Nothing at the start of each run; DownloadFile sets each entry's DownloadedOK flag
    ''' as that file is saved.
    ''' </summary>
    Private filesToUpdate As EvdeLix.garletra.updater.FileUpdateInfo()
    Private myWebServiceURL As String
    Private myDownThread As Thread
    ''' <summary>
    ''' Read repeatedly by the worker thread, so a StartDownloader call during a run swaps the
    ''' config that the running thread uses from then on.
    ''' </summary>
    Private myLaunchConfig As LauncherConfig


    ReadOnly Property Config() As LauncherConfig
        Get
            Return myLaunchConfig
        End Get
    End Property
    ''' <summary>
    ''' A finished Thread cannot be started again, so a new one is created whenever the old one is
    ''' missing or dead; a call while a download is live only replaces the config.
    ''' </summary>
    Public Sub StartDownloader(ByVal launchConfig As LauncherConfig)
        myLaunchConfig = launchConfig
        If myDownThread Is Nothing Then
            myDownThread = New Thread(AddressOf DownloadUpdate)
        Else
            If Not myDownThread.IsAlive Then
                myDownThread = New Thread(AddressOf DownloadUpdate)
            End If
        End If
        ' At this point the thread is either new or still running, so this test only skips Start
        ' for a live thread.
        If Not myDownThread.IsAlive Then
            myDownThread.Name = "Update Downloader Thread"
            myDownThread.Start()
        End If
    End Sub
    ''' <summary>
    ''' A thread that has already finished keeps its reference here, and StartDownloader replaces it
    ''' on the next call.
    ''' </summary>
    Public Sub StopDownloader()
        If Not myDownThread Is Nothing Then
            If myDownThread.IsAlive Then
                myDownThread.Abort()
                myDownThread = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any exception from Hello, such as no connection or a SOAP fault, becomes False, so callers
    ''' get a plain yes/no.
    ''' </summary>
    Public Shared Function UpdateServiceLocated(ByVal lConfig As LauncherConfig) As Boolean
        Dim us As New garletra.updater.Updater
        us.Url = lConfig.UpdateServiceUrl
        Try
            Return us.Hello
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Raises failure if the list cannot be fetched, the folder cannot be emptied or any file lacks
    ''' DownloadedOK, and raises completion when every listed file is marked.
    ''' </summary>
    Private Sub DownloadUpdate()
        Dim us As New garletra.updater.Updater
        us.Url = myLaunchConfig.UpdateServiceUrl
        filesToUpdate = Nothing
        Try
            ' A service error leaves filesToUpdate as Nothing, and the Else branch below then
            ' reports it as a failure.
            filesToUpdate = us.GetUpdateFileInfo(myLaunchConfig.LauncherName)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        Try
            If Not filesToUpdate Is Nothing Then
                Dim fx As Integer
                Try
                    ' Emptying first keeps files from an earlier run out of this update, because
                    ' SyncUpdates moves everything it finds in the folder.
                    If Not DownloadDirCleaned() Then
                        myLaunchConfig.Phase = UpdatePhase.UpdateFailed
                        RaiseEvent OnDownloadFailed(Me, New EventArgs)
                        Exit Sub
                    End If
                    ' GetUpperBound(0) is -1 for an empty array, so a list with zero files skips
                    ' both loops and raises completion.
                    For fx = 0 To filesToUpdate.GetUpperBound(0)
                        ' FileUpdateInfo is a class, so DownloadedOK set inside DownloadFile lands
                        ' on this same array element, which is checked below.
                        DownloadFile(filesToUpdate(fx))
                    Next
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                    Exit Sub
                End Try
                ' DownloadFile does not throw on a failed file; the failure shows only as
                ' DownloadedOK still being False here.
                For fx = 0 To filesToUpdate.GetUpperBound(0)
                    If Not filesToUpdate(fx).DownloadedOK Then
                        myLaunchConfig.Phase = UpdatePhase.UpdateFailed
                        RaiseEvent OnDownloadFailed(Me, New EventArgs)
                        Exit Sub
                    End If
                Next
                RaiseEvent OnDownloadComplete(Me, New EventArgs)
            Else
                RaiseEvent OnDownloadFailed(Me, New EventArgs)
            End If
            MyLib.DebugThreadID("DownloadUpdate complete, raising event")
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches one file by its AppName\FileName key and saves the returned bytes under the returned
    ''' FileName. DownloadedOK is set only after a write fully succeeds.
    ''' </summary>
    Private Sub DownloadFile(ByRef file As EvdeLix.garletra.updater.FileUpdateInfo)
        Dim us As New garletra.updater.Updater
        us.Url = myLaunchConfig.UpdateServiceUrl
        Dim retry As Integer
        Dim FileData As New EvdeLix.garletra.updater.FileUpdateInfo
        Dim fo As IO.FileStream
        Try
            ' Up to five fetch attempts, 100 ms apart. For example, tries 1 to 3 fail, retry
            ' reaches 4, try 4 succeeds and retry becomes 0. If all five fail, retry ends at 6 and
            ' the check below exits without marking the file.
            retry = 1
            While retry < 6
                Try
                    Debug.WriteLine("Downolad of " & file.AppName & "\" & file.FileName & " starded, try# " & retry)
                    FileData = us.DownloadUpdate(file.AppName & "\" & file.FileName)

                    retry = 0
                    Exit While
                Catch ex As Exception
                    Debug.WriteLine("Downolad of " & file.AppName & "\" & file.FileName & " FAILURE, try# " & retry)
                    retry = retry + 1
                    System.Threading.Thread.Sleep(100)
                End Try
            End While
            If retry > 0 Then
                Exit Sub
            End If
            Debug.WriteLine(file.AppName & "\" & file.FileName & " Recieved")
            ' The saved name comes from the service reply, not the request, so it must resolve
            ' inside the download folder before anything is written.
            If Not IsInsideDownloadDir(myLaunchConfig.DownloadDir & "\" & FileData.FileName) Then
                Debug.WriteLine("Unable to save " & file.AppName, file.FileName & " err: target outside download folder")
                Exit Sub
            End If
            ' Up to two write attempts, with retry at 1 and then 2; if both fail the file stays
            ' unmarked.
            retry = 1
            While retry < 3
                Try
                    fo = New IO.FileStream(myLaunchConfig.DownloadDir & "\" & FileData.FileName, FileMode.Create, FileAccess.Write)
                    fo.Position = 0
                    Dim fx As Integer
                    ' FileSize, not FileBytes.Length, sets how many bytes are written.
                    For fx = 0 To FileData.FileSize - 1
                        fo.WriteByte(FileData.FileBytes(fx))
                    Next
                    fo.Flush()
                    fo.Close()
                    file.DownloadedOK = True
                    Exit While
                Catch ex As Exception
                    Debug.WriteLine("Unable to save " & file.AppName, file.FileName & " err: " & ex.Message)
                    If Not fo Is Nothing Then fo.Close()
                    retry = retry + 1
                    System.Threading.Thread.Sleep(100)
                End Try
            End While
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Both paths are normalised with GetFullPath and compared without case. The trailing separator
    ''' stops a sibling folder that merely shares the prefix: with a base of C:\App\Updates\,
    ''' C:\App\Updates\a.dll passes, but C:\App\Updates2\a.dll and Updates\..\a.dll fail.
    ''' </summary>
    Private Function IsInsideDownloadDir(ByVal target As String) As Boolean
        Dim baseDir As String = Path.GetFullPath(myLaunchConfig.DownloadDir & "\")
        Return Path.GetFullPath(target).ToLower().StartsWith(baseDir.ToLower())
    End Function
    ''' <summary>
    ''' Deletes only the files directly in the folder. Any error, such as a locked file, returns
    ''' False, and the caller then raises the failure event.
    ''' </summary>
    Function DownloadDirCleaned() As Boolean
        Try
            Dim downloadDir As New DirectoryInfo(myLaunchConfig.DownloadDir)
            For Each downloadedFile As FileInfo In downloadDir.GetFiles
                downloadedFile.Delete()
            Next
            Return True
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Moves every downloaded file into AppPath and only then copies UpdateVersion into
    ''' CurrentVersion. An error part way leaves some files moved and CurrentVersion unchanged, and
    ''' the error is shown in a message box.
    ''' </summary>
    Public Shared Sub SyncUpdates(ByVal lConfig As LauncherConfig)
        Dim updateFile As FileInfo
        Try
            If lConfig.Phase = UpdatePhase.UpdateCompleted Then
                Dim filesToMove As FileInfo()
                filesToMove = New DirectoryInfo(lConfig.DownloadDir).GetFiles
                For Each updateFile In filesToMove
                    Dim dFileName As String
                    dFileName = lConfig.AppPath & "\" & updateFile.Name
                    ' FileInfo.MoveTo throws if the target already exists, so the old copy is
                    ' deleted first.
                    If File.Exists(dFileName) Then
                        File.Delete(dFileName)
                    End If
                    updateFile.MoveTo(lConfig.AppPath & "\" & updateFile.Name)
                Next
                lConfig.CurrentVersion = lConfig.UpdateVersion
            Else
                Debug.WriteLine("Invalid UpdatrePhase: " & lConfig.Phase)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
<Serializable()> _
Public Class LauncherConfig
    Private myPhase As UpdatePhase = UpdatePhase.Idle
    Public CurrentVersion As String = New Version(0, 0, 0, 1).ToString
    Public UpdateVersion As String = New Version(0, 0, 0, 1).ToString
    Public RequiredVersion As String = New Version(0, 0, 0, 1).ToString
    Public AppExeName As String = ""


    Public AppFullPath As String = ""
    Public AppPath As String = MyLib.HomePath & "\Current"


    Public LauncherFullPath As String = MyLib.HomePath
    Public LauncherPath As String = MyLib.FullPath
    Public LauncherName As String = MyLib.BaseExeName
    Public UpdateServiceUrl As String = "http://trading.garletra.example/update/updater.asmx"
    Public DownloadDir As String = MyLib.HomePath() & "\Updates"

    Public PostUpdateExeCommand As String = ""
    ''' <summary>
    ''' Setting the current phase again changes nothing beyond the debug line. LookingForUpdate
    ''' clears the command and resets RequiredVersion and UpdateVersion. UpdateDetected and
    ''' UpdateFailed clear the command and reset only UpdateVersion.
    ''' </summary>
    Property Phase() As UpdatePhase
        Get
            Return myPhase
        End Get
        Set(ByVal Value As UpdatePhase)
            Debug.WriteLine("Phase Change from " & myPhase.ToString & " to " & Value.ToString)
            If Value = myPhase Then Exit Property
            Select Case Value
                Case UpdatePhase.LookingForUpdate
                    PostUpdateExeCommand = ""
                    RequiredVersion = New Version(0, 0, 0, 1).ToString
                    UpdateVersion = New Version(0, 0, 0, 1).ToString
                Case UpdatePhase.UpdateDetected
                    PostUpdateExeCommand = ""
                    UpdateVersion = New Version(0, 0, 0, 1).ToString
                Case UpdatePhase.UpdateFailed
                    PostUpdateExeCommand = ""
                    UpdateVersion = New Version(0, 0, 0, 1).ToString
            End Select
            myPhase = Value
        End Set
    End Property
    ''' <summary>
    ''' Creates the two folders if they are missing, then reads settings. Each Try is separate, so a
    ''' missing Updater.url keeps the default Url. A missing Client.exe leaves AppFullPath empty and
    ''' both versions at 0.0.0.1.
    ''' </summary>
    Sub New(ByVal x As Integer)
        If Not Directory.Exists(AppPath) Then
            Directory.CreateDirectory(AppPath)
        End If
        If Not Directory.Exists(DownloadDir) Then
            Directory.CreateDirectory(DownloadDir)
        End If
        Dim ar As New AppSettingsReader
        Try
            UpdateServiceUrl = CStr(ar.GetValue("Updater.url", GetType(String)))
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        Try
            AppExeName = CStr(ar.GetValue("Client.exe", GetType(String)))
            AppFullPath = AppPath & "\" & AppExeName
            CurrentVersion = MyLib.GetAssemblyVersion(AppFullPath).ToString
            ' Read from the client exe in DownloadDir; if that read fails, CurrentVersion has
            ' already been set.
            UpdateVersion = MyLib.GetAssemblyVersion(DownloadDir & "\" & AppExeName).ToString
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    Sub EnumValues()
        Debug.WriteLine("CurrentVersion:" & CurrentVersion.ToString)
        Debug.WriteLine("UpdateVersion:" & UpdateVersion.ToString)
        Debug.WriteLine("RequiredVersion:" & RequiredVersion.ToString)
        Debug.WriteLine("AppExeName:" & AppExeName)
        Debug.WriteLine("AppFullPath:" & AppFullPath)
        Debug.WriteLine("AppPath:" & AppPath)
        Debug.WriteLine("LauncherFullPath:" & LauncherFullPath)
        Debug.WriteLine("UpdateServiceUrl:" & UpdateServiceUrl)
        Debug.WriteLine("DownloadDir:" & DownloadDir)
        Debug.WriteLine("PostUpdateExeCommand:" & PostUpdateExeCommand)
    End Sub
End Class
