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
            Application.Run(console)
        End If
        engine.StopPoller()
    End Sub
End Module
