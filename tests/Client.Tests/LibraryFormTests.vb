' Tests the library's own forms and controls. The login and console base forms run against the
' TestServer, while the trade panel, PanelFX, the ticker and the registry settings run in plain
' host forms or without a server. The checks read Dialogs' captions, the engine's session, the
' trade service and private members reached through reflection.
Imports C1.Win.C1FlexGrid
Imports FXClientControls
Imports FXClientControls.garletra.trade
Imports FXClientControls.Settings
Imports Xunit

''' <summary>
''' The library's own forms, opened as examples/LibraryExample opens them.
''' </summary>
Public Class LibraryFormTests
    ''' <summary>
    ''' InitForm hands the engine over before Show. The first quote on "TradeControl1" is awaited,
    ''' but the form is returned even if none arrives, since the WaitFor result is not checked.
    ''' </summary>
    Private Shared Function BaseConsole(ByVal engine As TradeClientEngine) As TradeClientConsole_base
        Dim form As New TradeClientConsole_base
        form.InitForm(engine)
        form.Show()
        Client.WaitFor(Function() Client.Find(Of CCYTradeControl)(form, "TradeControl1").SellPips > 0)
        Return form
    End Function

    <Fact>
    Public Sub LoginBaseRefusesAWrongPasswordThenLogsIn()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            ' A new engine that has not logged in yet; its name is unique for each run.
            Dim engine As New TradeClientEngine("EvdeLixTest" & Guid.NewGuid.ToString("N"), "1.0")
            Using form As New Login_base
                form.InitForm(engine)
                form.Show()
                Client.Find(Of TextBox)(form, "txtUsername").Text = "1001"
                Client.Find(Of TextBox)(form, "txtPassword").Text = "wrong"
                Client.Find(Of Button)(form, "btnLogin").PerformClick()
                ' A wrong password must show exactly one "Login failed" dialog and leave the form
                ' open for another try.
                Assert.Equal(New String() {"Login failed"}, dialogs.Captions.ToArray)
                Assert.True(form.Visible)
                Client.Find(Of TextBox)(form, "txtPassword").Text = "demo1"
                Client.Find(Of Button)(form, "btnLogin").PerformClick()
                ' A successful login hides the form.
                Assert.False(form.Visible)
            End Using
            Assert.Equal(LoginResult.OK, engine.Session.ClientSession.LoginStatus)
        End Using
    End Sub

    <Fact>
    Public Sub BaseConsoleTradesAndFundsTheDemoAccount()
        ' Dialogs types "500" into the funding prompt.
        Using server As New TestServer(Client.Port), dialogs As New Dialogs With {.Input = "500"}
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As TradeClientConsole_base = BaseConsole(engine)
                Client.Raise(Client.Find(Of Control)(Client.Find(Of CCYTradeControl)(form, "TradeControl1"), "BuyBtn"), "OnClick")
                Assert.True(Client.WaitFor(Function() Client.Find(Of C1FlexGrid)(form, "OrderGrid").Rows.Count = 2))
                Client.Find(Of ButtonFXFlat)(form, "btnBottomRight").PerformClick()
                ' The balance is the 10000 deposit plus the 500 just added.
                Assert.True(Client.WaitFor(Function() engine.Session.Account.Balance = 10500))
                ' A non-numeric amount must be refused with "Command failed".
                dialogs.Input = "abc"
                Client.Find(Of ButtonFXFlat)(form, "btnBottomRight").PerformClick()
                Assert.Equal("Command failed", dialogs.Captions.Last)
                engine.StopPoller()
                ' A password change the server does not take is reported.
                engine.Session.Logout()
                Client.Find(Of ButtonFXFlat)(form, "btnTopRight").PerformClick()
                Assert.Equal("Change Password Failed", dialogs.Captions.Last)
                ' A closed console leaves none of its handlers with the engine.
                form.Close()
                ' In Visual Basic an event's delegate is kept in a private field named after the
                ' event with "Event" appended; Nothing there means that no handler is still
                ' attached after Close.
                Assert.Null(GetType(TradeClientEngine).GetField("OnDisconnectEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(engine))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AgentTabShowsEachCustomerAsACollapsedNodeWithItsTrades()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim customer As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            ' The customer buys 20000 and sells 30000 through the service directly and then closes
            ' every open order, so the agent report has two closed trades for account 1.
            Dim service As TradeService = customer.Session.TradeServiceProxy
            Dim quote As AccountQuote = service.GetStatus.Quotes(0)
            service.NewOrder(1, FXOrderType.B, 20000, 0, quote.BuyPips)
            service.NewOrder(1, FXOrderType.S, 30000, 0, quote.SellPips)
            For Each o As garletra.trade.Order In service.GetAllOpenOrders(1)
                service.CloseTrade(1, o.OrderID, 0)
            Next
            Dim agent As TradeClientEngine = Client.LoggedIn("2001", "agent")
            Using form As TradeClientConsole_base = BaseConsole(agent)
                Dim tabs As TabControl = Client.Find(Of TabControl)(form, "myTabs")
                tabs.SelectedTab = Client.Find(Of TabPage)(form, "tabAgent")
                Dim report As C1FlexGrid = Client.Find(Of C1FlexGrid)(form, "grdAgentCommission")
                ' Row 2 is customer 1001's node, row 3 its sub-header, rows 4 and 5 its two trades
                ' and row 6 customer 1002, which makes 2 + 4 + 1 = 7 rows.
                Assert.Equal(2 + 4 + 1, report.Rows.Count)
                ' Each customer node starts collapsed.
                Assert.True(report.Rows(2).IsNode AndAlso Not report.Rows(2).Node.Expanded)
                Assert.Equal(1001, report.GetData(2, 3))
                ' Column 6 of the node row holds 2, matching the two trades.
                Assert.Equal(2, report.GetData(2, 6))
                Assert.Equal(2.5D, report.GetData(2, 10))
                Assert.Equal("OrderID", report.GetData(3, 1))
                Assert.Equal(1002, report.GetData(6, 3))
                agent.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ServerMessagesRunInTheTickerUntilClosed()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As TradeClientConsole_base = BaseConsole(engine)
                Dim ticker As Ticker = Client.Find(Of Ticker)(form, "myTicker")
                ' The server sends exactly one message, titled "Welcome".
                Assert.True(Client.WaitFor(Function() ticker.Messages.Count = 1))
                Assert.Equal("Welcome", CType(ticker.Messages.GetByIndex(0), TickerMessage).Title)
                ' Each rebuild lets go of the message labels of the one before.
                Dim panel As Control = Client.Find(Of Control)(ticker, "TickerPanel")
                Assert.True(Client.WaitFor(Function() panel.Controls.Cast(Of Control).Any(Function(c) TypeOf c.Tag Is TickerMessage)))
                Dim shown As Control = panel.Controls.Cast(Of Control).First(Function(c) TypeOf c.Tag Is TickerMessage)
                ' RebuildTickerContent is private, so it is invoked through reflection; the label
                ' shown before the rebuild must be disposed afterwards.
                GetType(Ticker).GetMethod("RebuildTickerContent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ticker, Nothing)
                Assert.True(shown.IsDisposed)
                Client.Raise(Client.Find(Of Control)(ticker, "lblClose"), "OnClick")
                engine.StopPoller()
            End Using
            Using fresh As New Ticker
                fresh.AddMessage(New TickerMessage(1, "Welcome", "again"))
                fresh.AddMessage(New TickerMessage(2, "News", "shown"))
                ' After the Welcome message was closed above, a new ticker must keep only message
                ' 2.
                Assert.Equal(New Object() {2}, fresh.Messages.Keys.Cast(Of Object).ToArray)
            End Using
            ' Removes Client.dat from the working directory once the ticker checks are done.
            IO.File.Delete("Client.dat")
        End Using
    End Sub

    <Fact>
    Public Sub TradePanelStaysLockedAfterAClickAndOnABadPrice()
        ' The panel runs alone in a plain host form, with no server and no engine.
        Using host As New Form, panel As New CCYTradeControl
            host.Controls.Add(panel)
            host.Show()
            Dim sizes As New List(Of Integer)
            ' Records the size of each buy, so two clicks can be compared.
            AddHandler panel.BuyClick, Sub(sender As Object, e As TradeClickEventArgs) sizes.Add(e.Size)
            Dim buy As Control = Client.Find(Of Control)(panel, "BuyBtn")
            ' The sell and buy prices are 3 apart, a well-formed quote.
            panel.PipValues(12345, 12348)
            Client.Raise(buy, "OnClick")
            ' A quote during the lockout after the click leaves the buttons off, and so does the
            ' lockout's end while trading is suspended.
            panel.PipValues(12346, 12349)
            Assert.False(buy.Enabled)
            panel.PipValues(12346, 12349, False)
            ' The lockout timer's private Tick handler is called through reflection, which ends
            ' the lockout without waiting for the timer.
            GetType(CCYTradeControl).GetMethod("tmrTradeButtonEnabler_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {Nothing, EventArgs.Empty})
            Assert.False(buy.Enabled)
            ' A malformed price turns trading off; after the next good one a click trades the
            ' size shown.
            panel.PipValues(12346, 12349)
            Assert.True(buy.Enabled)
            ' A sell of 5 against a buy of 12349 is a malformed quote.
            panel.PipValues(5, 12349)
            Assert.False(buy.Enabled)
            panel.PipValues(12346, 12349)
            Client.Raise(buy, "OnClick")
            ' Both clicks must report the same size; this also fails if fewer than two buys were
            ' recorded.
            Assert.Equal(sizes(0), sizes(1))
        End Using
    End Sub

    <Fact>
    Public Sub PanelRaisesItsPaintEvent()
        Using host As New Form, panel As New PanelFX
            Dim painted As Boolean = False
            AddHandler panel.Paint, Sub(sender As Object, e As PaintEventArgs) painted = True
            host.Controls.Add(panel)
            host.Show()
            ' The Paint handler must run once the host form is shown.
            Assert.True(Client.WaitFor(Function() painted))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrySettingsReadBackWhatWasWritten()
        Dim settings As New RegistryHandler(True)
        Assert.Equal("primary.example", settings.GetServerValue(ServerKeys.Root, 4))
        Assert.Equal("", settings.GetServerValue(ServerKeys.QuoteFeed, 1))
        ' A random value name, so no earlier run has stored it and the default comes back.
        Dim name As String = "Left" & Guid.NewGuid.ToString("N")
        Assert.Equal("fallback", settings.GetValue("Window", name, "fallback"))
        settings.SetValue("Window", name, 120)
        Assert.Equal(120, settings.GetValue("Window", name, 0))
        settings.SetUserValue(UserKeys.AccountNo, "1001")
        ' A second handler must read what the first one wrote, so the value is kept in the
        ' registry and not only in memory.
        Assert.Equal("1001", New RegistryHandler().GetUserValue(UserKeys.AccountNo))

        ' A fresh key under the current user's SOFTWARE hive, unique for each run.
        Dim key As String = "SOFTWARE\EvdeLixTests\" & Guid.NewGuid.ToString("N")
        Dim login As New StoredUserLoginInfo(key)
        login.UserName = "1001"
        login.Password = "demo1"
        login.StoreUser = True
        login.StorePassword = False
        ' A second instance on the same key reads back what the first one stored.
        Dim again As New StoredUserLoginInfo(key)
        Assert.Equal("1001", again.UserName)
        ' With StorePassword off, the password comes back empty and no Password value is written
        ' to the key.
        Assert.Equal("", again.Password)
        Assert.True(again.StoreUser)
        Assert.False(again.StorePassword)
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key).GetValue("Password"))
    End Sub
End Class
