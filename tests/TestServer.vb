Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Test helper: starts the server stand-in on a port of this machine.
''' </summary>
Public Class TestServer
    Implements IDisposable

    Public ReadOnly BaseUrl As String
    Private ReadOnly myProcess As Process

    Public Shared ReadOnly RepoRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub New(ByVal port As Integer, Optional ByVal dataDir As String = Nothing)
        Dim exe As String = Path.Combine(RepoRoot, "stubs", "TradeServer", "bin", "Debug", "net48", "TradeServer.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & port & If(dataDir Is Nothing, "", " """ & dataDir & """")) With {.UseShellExecute = False}
        ' The stand-in joins no paths with backslashes and serves a file name holding one as it is.
        start.EnvironmentVariables.Remove("MONO_IOMAP")
        myProcess = Process.Start(start)
        BaseUrl = "http://127.0.0.1:" & port & "/"
        For i As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not myProcess.HasExited Then myProcess.Kill()
        myProcess.WaitForExit()
    End Sub
End Class
