Imports FXClientControls
Imports Xunit

Public Class LoginFormTests
    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub LoginWindowPrefillsTheRememberedAccountOnlyWhenAsked()
        Dim engine As New TradeClientEngine("EvdeLixLoginTest", "1.0")
        engine.Session.SetLoginInfo(0, "1001", "secret", True, True)
        Using form As New EvdeLix.Login(engine)
            form.Show()
            Assert.Equal("1001", Field(form, "txtUsername").Text)
            Assert.Equal("secret", Field(form, "txtPassword").Text)
        End Using
        engine.Session.SetLoginInfo(0, "1001", "secret", False, False)
        Using form As New EvdeLix.Login(engine)
            form.Show()
            Assert.Equal("", Field(form, "txtUsername").Text)
            Assert.Equal("", Field(form, "txtPassword").Text)
        End Using
    End Sub
End Class

Public Class StartTests
    <Fact>
    Public Sub ClientStartsWithItsDailyLogsAndWaitsAtTheLogin()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, "evdelix-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim exe As String = IO.Path.Combine(TestServer.RepoRoot, "003_EvdeLix", "src", "bin", "Debug", "net48", "EvdeLix.exe")
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = folder})
            Dim today As String = IO.Path.Combine(folder, "Logs", Date.Now.ToString("yyyyMMdd"))
            Assert.True(Client.WaitFor(Function() IO.File.Exists(today & "EvdeLix_default.log") AndAlso IO.File.Exists(today & "EvdeLixFX_default.log")))
            Threading.Thread.Sleep(2000)
            Assert.False(program.HasExited)
            program.Kill()
        End Using
    End Sub
End Class
