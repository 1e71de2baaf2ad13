Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Test helper: starts the server stand-in on a port of this machine.
''' </summary>
Public Class TestServer
    Implements IDisposable

    Public ReadOnly BaseUrl As String
    Private myProcess As Process

    Public Shared ReadOnly RepoRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Starts the stand-in and waits until it answers; a start that finds the port still held by
    ''' the connections of a stand-in stopped before is tried again.
    ''' </summary>
    Public Sub New(ByVal port As Integer, Optional ByVal dataDir As String = Nothing)
        Dim exe As String = Path.Combine(RepoRoot, "stubs", "TradeServer", "bin", "Debug", "net48", "TradeServer.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & port & If(dataDir Is Nothing, "", " """ & dataDir & """")) With {.UseShellExecute = False}
        ' The stand-in joins no paths with backslashes and serves a file name holding one as it is.
        start.EnvironmentVariables.Remove("MONO_IOMAP")
        BaseUrl = "http://127.0.0.1:" & port & "/"
        Dim deadline As Date = Date.Now.AddSeconds(90)
        myProcess = Process.Start(start)
        While Date.Now < deadline
            Try
                Using client As New TcpClient("127.0.0.1", port)
                End Using
                Exit While
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
                If myProcess.HasExited Then myProcess = Process.Start(start)
            End Try
        End While
    End Sub

    ''' <summary>
    ''' The client's connections are closed first, so the stand-in leaves its port free.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Net.ServicePointManager.FindServicePoint(New Uri(BaseUrl)).CloseConnectionGroup("")
        Threading.Thread.Sleep(200)
        If Not myProcess.HasExited Then myProcess.Kill()
        myProcess.WaitForExit()
    End Sub
End Class
