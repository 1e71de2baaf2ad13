Imports System.IO
Imports Xunit

''' <summary>
''' Runs the launcher as its users do, from a launcher home of its own with its configuration
''' pointing at the server stand-in.
''' </summary>
Public Class LaunchEngineTests
    Private Shared Function NewFolder() As String
        NewFolder = Path.Combine(Path.GetTempPath, "evdelix-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(NewFolder)
    End Function

    ''' <summary>
    ''' A data folder for the stand-in whose update folder for the launcher holds the given files.
    ''' </summary>
    Private Shared Function ServerData(ByVal ParamArray files As String()) As String
        Dim dataDir As String = NewFolder()
        Dim updates As String = Path.Combine(dataDir, "updates", "EvdeLix")
        Directory.CreateDirectory(updates)
        For Each name As String In {"accounts.txt", "messages.txt"}
            File.Copy(Path.Combine(TestServer.RepoRoot, "stubs", "TradeServer", "data", name), Path.Combine(dataDir, name))
        Next
        For Each name As String In files
            ' Written under a plain name and renamed outside Mono, which would take a backslash in
            ' the name for a folder separator.
            File.WriteAllText(Path.Combine(updates, "file.tmp"), "content of " & name)
            Process.Start("mv", """" & Path.Combine(updates, "file.tmp") & """ """ & Path.Combine(updates, name) & """").WaitForExit()
        Next
        Return dataDir
    End Function

    ''' <summary>
    ''' Lays out a launcher home whose Current holds an old a.txt, runs the launcher there and
    ''' returns the home.
    ''' </summary>
    Private Shared Function RunLauncher(ByVal port As Integer) As String
        Dim home As String = NewFolder()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvdeLix.exe"), Path.Combine(home, "EvdeLix.exe"))
        File.WriteAllText(Path.Combine(home, "EvdeLix.exe.config"), "<configuration><appSettings><add key=""Client.exe"" value=""client.exe"" />" & _
            "<add key=""Updater.url"" value=""http://127.0.0.1:" & port & "/update/updater.asmx"" /></appSettings></configuration>")
        Directory.CreateDirectory(Path.Combine(home, "Current"))
        File.WriteAllText(Path.Combine(home, "Current", "a.txt"), "old")
        Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(home, "EvdeLix.exe") & """") With {.UseShellExecute = False}).WaitForExit(60000)
        Return home
    End Function

    <Fact>
    Public Sub UpdateIsDownloadedAndMovedIntoCurrent()
        Dim port As Integer = TestServer.FreePort
        Dim home As String
        Using server As New TestServer(port, ServerData("a.txt", "b.dll"))
            home = RunLauncher(port)
        End Using
        Assert.Equal("content of a.txt", File.ReadAllText(Path.Combine(home, "Current", "a.txt")))
        Assert.Equal("content of b.dll", File.ReadAllText(Path.Combine(home, "Current", "b.dll")))
        Assert.Empty(Directory.GetFiles(Path.Combine(home, "Updates")))
    End Sub

    <Fact>
    Public Sub UnreachableUpdateServiceLeavesCurrentAsItWas()
        Dim home As String = RunLauncher(TestServer.FreePort)
        Assert.Equal(New String() {"a.txt"}, Array.ConvertAll(Directory.GetFiles(Path.Combine(home, "Current")), AddressOf Path.GetFileName))
        Assert.Equal("old", File.ReadAllText(Path.Combine(home, "Current", "a.txt")))
    End Sub

    <Fact>
    Public Sub FileNameLeadingOutsideTheDownloadFolderIsNotWritten()
        Dim port As Integer = TestServer.FreePort
        Dim home As String
        Using server As New TestServer(port, ServerData("a.txt", "..\outside.txt"))
            home = RunLauncher(port)
        End Using
        Assert.False(File.Exists(Path.Combine(home, "outside.txt")))
        Assert.Equal("old", File.ReadAllText(Path.Combine(home, "Current", "a.txt")))
    End Sub

    <Fact>
    Public Sub SecondStartWhileTheDownloadRunsChangesNothing()
        ' A service that takes the connection and never answers keeps the download running.
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        silent.Start()
        Dim config As New EvdeLix.LauncherConfig(0)
        config.UpdateServiceUrl = "http://127.0.0.1:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port & "/update/updater.asmx"
        Dim engine As New EvdeLix.LaunchEngine
        engine.StartDownloader(config)
        Threading.Thread.Sleep(500)
        engine.StartDownloader(config)
        engine.StopDownloader()
        silent.Stop()
    End Sub
End Class
