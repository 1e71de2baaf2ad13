Imports FXClientControls
Imports FXClientControls.garletra.trade

''' <summary>
''' The host's part for the library's own forms: an engine, the Login_base window, and after a
''' successful login the TradeClientConsole_base console on the same engine.
''' </summary>
Module Example
    <STAThread()> _
    Sub Main()
        Dim engine As New TradeClientEngine(Application.ProductName, Application.ProductVersion)
        Dim login As New Login_base
        login.InitForm(engine)
        Application.Run(login)
        If engine.Session.ClientSession IsNot Nothing AndAlso engine.Session.ClientSession.LoginStatus = LoginResult.OK Then
            Dim console As New TradeClientConsole_base
            console.InitForm(engine)
            ' As in the client's Main: once the console is disposed, each idle moment outside a
            ' dialog asks the loop to end, as under Mono a running DoEvents takes the quit message.
            AddHandler console.Disposed, AddressOf ConsoleClosed
            console.Show()
            Application.Run()
            RemoveHandler Application.Idle, AddressOf ExitConsoleLoop
        End If
        engine.StopPoller()
    End Sub

    Private Sub ConsoleClosed(ByVal sender As Object, ByVal e As EventArgs)
        AddHandler Application.Idle, AddressOf ExitConsoleLoop
    End Sub

    Private Sub ExitConsoleLoop(ByVal sender As Object, ByVal e As EventArgs)
        If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal) Then Application.ExitThread()
    End Sub
End Module
