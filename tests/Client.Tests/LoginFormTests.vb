' Drives the login window and the whole client program. The first tests check that remembered
' login info fills the window, and that the started executable creates both daily logs and keeps
' running. The last runs the client's Main in a separate AppDomain on an STA thread, where a timer
' acts as the user. The test and that domain pass the flags "serverLost", "quotes" and "dialogs"
' through the domain's data slots.
Imports FXClientControls
Imports Xunit

Public Class LoginFormTests
    ''' <summary>
    ''' Find searches nested controls too; indexing the result throws IndexOutOfRangeException when
    ''' no control has that name.
    ''' </summary>
    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub LoginWindowPrefillsTheRememberedAccountOnlyWhenAsked()
        Dim engine As New TradeClientEngine("EvdeLixLoginTest", "1.0")
        ' The fourth and fifth arguments ask to remember the user ID and the password.
        engine.Session.SetLoginInfo(0, "1001", "secret", True, True)
        Using form As New EvdeLix.Login(engine)
            ' The fields are read only after Show, which raises the form's Load event.
            form.Show()
            Assert.Equal("1001", Field(form, "txtUsername").Text)
            Assert.Equal("secret", Field(form, "txtPassword").Text)
        End Using
        ' Same account with both flags off, so a fresh window must come up with empty fields.
        engine.Session.SetLoginInfo(0, "1001", "secret", False, False)
        Using form As New EvdeLix.Login(engine)
            form.Show()
            Assert.Equal("", Field(form, "txtUsername").Text)
            Assert.Equal("", Field(form, "txtPassword").Text)
        End Using
    End Sub
End Class

Public Class StartTests
    ''' <summary>
    ''' Also under a culture whose month names are not English and whose calendar is not the
    ''' Gregorian one; the logs are named by the date in that calendar.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("ar-SA")>
    Public Sub ClientStartsWithItsDailyLogsAndWaitsAtTheLogin(ByVal culture As String)
        ' A fresh folder per run, so any log found there can only come from this process.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, "evdelix-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim exe As String = IO.Path.Combine(TestServer.RepoRoot, "003_EvdeLix", "src", "bin", "Debug", "net48", "EvdeLix.exe")
        ' The working directory is the fresh folder, which is where the Logs folder checked below
        ' is expected.
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        ' "ar-SA" becomes LC_ALL "ar_SA.UTF-8"; the empty case leaves the inherited environment
        ' unchanged.
        If culture <> "" Then start.EnvironmentVariables("LC_ALL") = culture.Replace("-", "_") & ".UTF-8"
        Using program As Process = Process.Start(start)
            ' The date is formatted with the same culture as the program, so its calendar decides
            ' the digits of the file name.
            Dim today As String = IO.Path.Combine(folder, "Logs", Date.Now.ToString("yyyyMMdd", If(culture = "", Globalization.CultureInfo.CurrentCulture, New Globalization.CultureInfo(culture))))
            Assert.True(Client.WaitFor(Function() IO.File.Exists(today & "EvdeLix_default.log") AndAlso IO.File.Exists(today & "EvdeLixFX_default.log")))
            ' Two seconds later the process must still be alive, meaning it stopped at the login
            ' rather than exiting.
            Threading.Thread.Sleep(2000)
            Assert.False(program.HasExited)
            ' Nobody logs in, so the program would otherwise keep running.
            program.Kill()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the client's Main on a thread and in a domain of its own, as the program runs on its
    ''' main thread, with a user who logs in and, once the console shows quotes, closes it (or
    ''' loses the server and answers its message) and answers Yes to the exit question; Main must
    ''' then return.
    ''' </summary>
    <Theory>
    <InlineData(False, "Exit Pip Trader")>
    <InlineData(True, "Server unreachable,Exit Pip Trader")>
    Public Sub ClientEndsAfterItsConsoleIsClosed(ByVal serverLost As Boolean, ByVal dialogs As String)
        Using server As New TestServer(Client.Port)
            ' The program reads the settings beside it, so it runs from a folder whose settings
            ' hold the test's port.
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, "evdelix-" & Guid.NewGuid.ToString("N"))
            IO.Directory.CreateDirectory(folder)
            ' The test's assemblies plus the EvdeLix executable are copied, so the new domain
            ' finds everything in its own base folder.
            For Each file As String In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll").Concat({GetType(EvdeLix.Login).Assembly.Location})
                IO.File.Copy(file, IO.Path.Combine(folder, IO.Path.GetFileName(file)))
            Next
            ' The test host's own configuration file becomes the program's configuration.
            IO.File.Copy(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, IO.Path.Combine(folder, "EvdeLix.exe.config"))
            ' ApplicationBase makes the copied assemblies and configuration resolve from the fresh
            ' folder.
            Dim domain As AppDomain = AppDomain.CreateDomain("client", Nothing, New AppDomainSetup With {.ApplicationBase = folder})
            domain.SetData("serverLost", serverLost)
            Dim program As New Threading.Thread(Sub()
                                                    ' Shared fields are per AppDomain, so StartUser must
                                                    ' run inside the client's domain before Main starts
                                                    ' there. ReportDialogs is called the same way later.
                                                    domain.DoCallBack(AddressOf StartUser)
                                                    domain.ExecuteAssembly(IO.Path.Combine(folder, "EvdeLix.exe"))
                                                End Sub)
            ' Windows Forms needs a single-threaded apartment, as on the program's real main
            ' thread.
            program.SetApartmentState(Threading.ApartmentState.STA)
            ' As a background thread, a client that never returns cannot keep the test host alive.
            program.IsBackground = True
            program.Start()
            If serverLost Then
                ' The server is disposed only once quotes have shown, so the loss happens while
                ' the console is open.
                Assert.True(Client.WaitFor(Function() domain.GetData("quotes") IsNot Nothing, 60))
                server.Dispose()
            End If
            ' Main must return within 90 seconds; False here means it hung.
            Assert.True(program.Join(TimeSpan.FromSeconds(90)))
            domain.DoCallBack(AddressOf ReportDialogs)
            ' Captions are joined with commas in the order the dialogs appeared, for example
            ' "Server unreachable,Exit Pip Trader".
            Assert.Equal(dialogs, domain.GetData("dialogs"))
        End Using
    End Sub

    Private Shared myUser As Timer
    Private Shared myDialogs As Dialogs

    Private Shared Sub StartUser()
        myDialogs = New Dialogs With {.Button = "Yes"}
        ' A Windows Forms timer ticks through the thread's message loop, so ActAsUser runs only
        ' once Main's loop is pumping.
        myUser = New Timer With {.Interval = 200, .Enabled = True}
        AddHandler myUser.Tick, AddressOf ActAsUser
    End Sub

    Private Shared Sub ReportDialogs()
        AppDomain.CurrentDomain.SetData("dialogs", String.Join(",", myDialogs.Captions))
    End Sub

    Private Shared Sub ActAsUser(ByVal sender As Object, ByVal e As EventArgs)
        ' A snapshot is taken, because closing a form changes OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray
            ' Visible is checked because the login window can stay open but hidden after it
            ' succeeds.
            If TypeOf f Is EvdeLix.Login AndAlso f.Visible Then
                Client.Find(Of TextBox)(f, "txtUsername").Text = "1001"
                Client.Find(Of TextBox)(f, "txtPassword").Text = "demo1"
                Client.Find(Of Button)(f, "btnLogin").PerformClick()
            ElseIf TypeOf f Is EvdeLix.TradeClientConsole AndAlso Client.Find(Of CCYTradeControl)(f, "CCYTrader1").SellPips > 0 Then
                ' The timer is stopped first, so the console is acted on only once.
                myUser.Stop()
                AppDomain.CurrentDomain.SetData("quotes", True)
                ' When the server is lost, the console stays open and the dialogs lead to the
                ' exit.
                If Not CBool(AppDomain.CurrentDomain.GetData("serverLost")) Then f.Close()
            End If
        Next
    End Sub
End Class
