Imports FXClientControls
Imports FXClientControls.garletra.trade
Imports Xunit

Public Class LoginJobTests
    <Fact>
    Public Sub LoginWindowLogsInAndClosesForTheConsole()
        Using server As New TestServer(Client.Port)
            Dim engine As New TradeClientEngine("EvdeLixTest", "1.0")
            Using form As New EvdeLix.Login(engine)
                form.Show()
                Client.Find(Of TextBox)(form, "txtUsername").Text = "1001"
                Client.Find(Of TextBox)(form, "txtPassword").Text = "demo1"
                Client.Find(Of Button)(form, "btnLogin").PerformClick()
                ' A successful login hides the window.
                Assert.False(form.Visible)
            End Using
            Assert.Equal(LoginResult.OK, engine.Session.ClientSession.LoginStatus)
            Assert.Equal(1001, engine.Session.Account.AccountNo)
        End Using
    End Sub

    <Fact>
    Public Sub LoginWindowOffersARetryWhenTheLoginServerIsUnreachable()
        ' "No" declines the retry the timeout message offers.
        Using dialogs As New Dialogs With {.Button = "No"}
            Dim engine As New TradeClientEngine("EvdeLixTest", "1.0")
            Using form As New EvdeLix.Login(engine)
                form.Show()
                Client.Find(Of Button)(form, "btnLogin").PerformClick()
                ' No server is started here, so the click must yield exactly one timeout message.
                Assert.Equal(New String() {"Authentication server timeout"}, dialogs.Captions.ToArray)
                Assert.False(form.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PlatformLoginAnswersByServerAndCredentials()
        Dim session As ServerSession = New TradeClientEngine("EvdeLixTest", "1.0").Session
        ' No server is running yet, so this login cannot find the authentication server.
        Assert.Equal(PlatformLoginResult.AuthServerNotFound, session.LoginToTradePlatform(1, "1001", "demo1", "EvdeLix", "1.0"))
        Using server As New TestServer(Client.Port)
            Assert.Equal(PlatformLoginResult.LoginFailed, session.LoginToTradePlatform(1, "1001", "wrong", "EvdeLix", "1.0"))
            Assert.Equal(PlatformLoginResult.TradeEngineFound, session.LoginToTradePlatform(1, "1001", "demo1", "EvdeLix", "1.0"))
            ' The trade service address is built from the server's base URL.
            Assert.Equal(server.BaseUrl & "trade/trade.asmx", session.TradeServiceURL)
        End Using
    End Sub

    <Fact>
    Public Sub SecondLoginOfALiveAccountIsAlreadyLoggedIn()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs With {.Button = "No"}
            ' Both logins use one live account, so the second must be refused.
            Dim first As TradeClientEngine = Client.LoggedIn("1002", "demo2")
            Dim second As TradeClientEngine = Client.LoggedIn("1002", "demo2")
            Assert.Equal(LoginResult.OK, first.Session.ClientSession.LoginStatus)
            Assert.Equal(LoginResult.AlreadyLoggedIn, second.Session.ClientSession.LoginStatus)
            Assert.Contains("Account already in use", dialogs.Captions)
        End Using
    End Sub
End Class
