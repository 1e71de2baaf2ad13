' Runs the trading console end to end against a TestServer on the configured port. Each test logs
' an engine in, opens the console through Client.Console, and then drives it. It raises the
' protected On... methods of panels and grids, or clicks buttons, and checks grids, labels, the
' engine's session and the captions that Dialogs records. The server and the Dialogs answerer are
' opened in the same Using before any form, so the console's message boxes are answered instead of
' blocking the test thread. Each order grid counts its header as a row, so 1 row means no orders.
Imports C1.Win.C1FlexGrid
Imports FXClientControls
Imports FXClientControls.garletra.trade
Imports Xunit

Public Class ConsoleJobTests
    ''' <summary>
    ''' Finds the grid by name anywhere under the form; the default is the open-order grid, and
    ''' "ClosedOrderGrid" selects the grid of closed trades.
    ''' </summary>
    Private Shared Function Grid(ByVal form As Form, Optional ByVal name As String = "OrderGrid") As C1FlexGrid
        Return Client.Find(Of C1FlexGrid)(form, name)
    End Function

    ''' <summary>
    ''' Clicks as a mouse would, by raising OnClick on the named button inside the named trade
    ''' panel; Find takes the first match, so a wrong name throws instead of returning Nothing.
    ''' </summary>
    Private Shared Sub Trade(ByVal form As Form, ByVal button As String, Optional ByVal panel As String = "CCYTrader1")
        Client.Raise(Client.Find(Of Control)(Client.Find(Of CCYTradeControl)(form, panel), button), "OnClick")
    End Sub

    <Fact>
    Public Sub ConsoleShowsAccountClockAndLiveQuotes()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Dim panel As CCYTradeControl = Client.Find(Of CCYTradeControl)(form, "CCYTrader1")
                Assert.Equal("1001", Client.Find(Of Label)(form, "lblAccountNo").Text)
                Assert.StartsWith("Pip Trader " & engine.ServerTime.ToString("dd.MM.yyyy"), form.Text)
                ' The first panel's buy price must sit exactly 3 pips above its sell price, e.g. a
                ' sell of 12345 gives a buy of 12348.
                Assert.Equal(panel.SellPips + 3, panel.BuyPips)
                Assert.True(panel.TradingEnabled)
                Dim first As String = form.Text
                ' The title carries the server date, and waiting for it to change shows that it is
                ' refreshed while the console runs, not only set once.
                Assert.True(Client.WaitFor(Function() form.Text <> first))
                ' Starting the running poller again changes nothing.
                engine.StartPoller()
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BuyAndSellFromAPanelOpenTradesWithLiveResult()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                ' A buy on panel 1 and a sell on panel 3 must give two order rows plus the header,
                ' 3 rows in all.
                Trade(form, "BuyBtn")
                Trade(form, "SellBtn", "CCYTrader3")
                Assert.True(Client.WaitFor(Function() Grid(form).Rows.Count = 3))
                ' The newest order is listed first: the sell from panel 3 is in row 1, and the
                ' earlier buy is in row 2.
                Assert.Equal("USDJPY", Grid(form).GetData(1, "cCCY"))
                Assert.Equal(TradeOrderType.S, Grid(form).GetData(1, "cBS"))
                Assert.Equal("EURUSD", Grid(form).GetData(2, "cCCY"))
                Assert.Equal(TradeOrderType.B, Grid(form).GetData(2, "cBS"))
                ' The grid keeps the Order object in a hidden column, so the close cell can be
                ' compared with the order's own current pips.
                Dim order As FXClientControls.Order = CType(Grid(form).GetData(2, "cOrderObject"), FXClientControls.Order)
                Assert.Equal(order.CurrentPips, CInt(Grid(form).GetData(2, "cClose")))
                ' The open result must come through live: the account's open P/L turns negative
                ' and the label turns red, not only the number.
                Assert.True(Client.WaitFor(Function() engine.Session.Account.OpenPL < 0 AndAlso Client.Find(Of Label)(form, "lblOpenPL").ForeColor = System.Drawing.Color.Red))
                ' Neither trade may show a message box.
                Assert.Empty(dialogs.Captions)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OrderOverTheMaxPipValueIsRefusedAndReported()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1002", "demo2")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Dim panel As CCYTradeControl = Client.Find(Of CCYTradeControl)(form, "CCYTrader2")
                ' Raising panel 2's size to 11 makes the order too large for the server. The
                ' refusal must surface as a "New Order failed" dialog and leave only the header
                ' row.
                panel.HandleTradeSizeChange(11)
                Trade(form, "BuyBtn", "CCYTrader2")
                Assert.True(Client.WaitFor(Function() dialogs.Captions.Contains("New Order failed")))
                Assert.Equal(1, Grid(form).Rows.Count)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TradeSizeOfAPanelIsRestoredAtTheNextStart()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                ' One click on panel 2's up button moves its size from the EUR10 that panel 1
                ' keeps to EUR12.
                Client.Raise(Client.Find(Of Control)(Client.Find(Of CCYTradeControl)(form, "CCYTrader2"), "UpBtn"), "OnClick")
                engine.StopPoller()
            End Using
            ' A second console on the same engine must read the stored size back for panel 2 only.
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Assert.Equal("EUR12", Client.Find(Of Label)(Client.Find(Of CCYTradeControl)(form, "CCYTrader2"), "TradeSize").Text)
                Assert.Equal("EUR10", Client.Find(Of Label)(Client.Find(Of CCYTradeControl)(form, "CCYTrader1"), "TradeSize").Text)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TradesCloseFromTheCloseCellOrTheCurrencyIntoTheClosedGrid()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Trade(form, "BuyBtn")
                Trade(form, "SellBtn")
                Dim orders As C1FlexGrid = Grid(form)
                ' Two trades on one panel give 3 rows. Closing one through the close-button cell
                ' must leave 2 rows. The failure text carries the recorded captions and the row
                ' count, to show why a wait ran out.
                Assert.True(Client.WaitFor(Function() orders.Rows.Count = 3))
                orders.Select(1, orders.Cols("cCloseBtn").Index)
                Client.Raise(orders, "OnClick")
                Assert.True(Client.WaitFor(Function() orders.Rows.Count = 2), String.Join(",", dialogs.Captions) & " rows " & orders.Rows.Count)
                orders.Select(1, orders.Cols("cCCY").Index)
                ' A double-click on the currency cell closes the other trade, leaving only the
                ' header.
                Client.Raise(orders, "OnDoubleClick")
                Assert.True(Client.WaitFor(Function() orders.Rows.Count = 1), String.Join(",", dialogs.Captions) & " rows " & orders.Rows.Count)
                Dim closed As C1FlexGrid = Grid(form, "ClosedOrderGrid")
                ' The closed grid must hold the header plus both closed trades, with the first
                ' marked as a customer request.
                Assert.True(Client.WaitFor(Function() closed.Rows.Count = 3))
                Assert.Equal("CustomerRequest", closed.GetData(1, "cReason"))
                Assert.Empty(dialogs.Captions)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExitsAndExpiryAreEditedInTheGridAndSent()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Trade(form, "BuyBtn")
                Dim orders As C1FlexGrid = Grid(form)
                Assert.True(Client.WaitFor(Function() orders.Rows.Count = 2))
                Dim order As FXClientControls.Order = CType(orders.GetData(1, "cOrderObject"), FXClientControls.Order)
                ' Edits one cell of row 1 as a user would: a key press opens the grid's editor,
                ' the text replaces its content, and FinishEditing(False) ends the edit without
                ' cancelling it, so the console handles the new value.
                Dim edit = Sub(column As String, text As String)
                               orders.Select(1, orders.Cols(column).Index)
                               Client.Raise(orders, "OnKeyPress", New KeyPressEventArgs("1"c))
                               orders.Editor.Text = text
                               orders.FinishEditing(False)
                           End Sub
                ' A minimum exit 50 pips above the current price must be refused with an "Error"
                ' dialog.
                edit("cMinExit", (order.CurrentPips + 50).ToString)
                Assert.Contains("Error", dialogs.Captions)
                ' Text that is not a number must also be refused with a dialog, which makes two
                ' captions.
                edit("cMinExit", "abc")
                Assert.Equal(2, dialogs.Captions.Count)
                edit("cMinExit", (order.CurrentPips - 200).ToString)
                edit("cMaxExit", (order.CurrentPips + 200).ToString)
                ' Reads the first open order straight from the trade service, so the checks see
                ' what the server stored and not what the grid shows.
                Dim server1 = Function() engine.Session.TradeServiceProxy.GetAllOpenOrders(engine.Session.Account.AccountID)(0)
                ' Either the typed value or the local order's value may arrive first. The next two
                ' asserts then require the server and the local order to agree on both exits.
                Assert.True(Client.WaitFor(Function() server1().MinExit = order.CurrentPips - 200 OrElse server1().MinExit = order.MinExit))
                Assert.Equal(order.MinExit, server1().MinExit)
                Assert.Equal(order.MaxExit, server1().MaxExit)
                Assert.True(order.MinExit > 0 AndAlso order.MaxExit > 0)
                orders.Select(1, orders.Cols("cMinExit").Index)
                ' Delete on the minimum exit cell clears the exit on the server at once, and no
                ' further dialog follows.
                Client.Raise(orders, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                Assert.Equal(0, server1().MinExit)
                Assert.Equal(2, dialogs.Captions.Count)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ChartAndHistoryTabsDrawFromTheServer()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Trade(form, "BuyBtn")
                Assert.True(Client.WaitFor(Function() Grid(form).Rows.Count = 2))
                Grid(form).Select(1, Grid(form).Cols("cCCY").Index)
                ' Closing the trade gives the history chart one closed trade to draw.
                Client.Raise(Grid(form), "OnDoubleClick")
                Assert.True(Client.WaitFor(Function() Grid(form, "ClosedOrderGrid").Rows.Count = 2))
                Dim tabs As TabControl = Client.Find(Of TabControl)(form, "myTabs")
                ' Selecting the chart tab makes the console load prices; the first series must
                ' reach 121 points.
                tabs.SelectedTab = Client.Find(Of TabPage)(form, "tabChart")
                Dim prices As C1.Win.C1Chart.ChartDataSeries = Client.Find(Of CCYChart)(form, "FXChart").Chart.ChartGroups(0).ChartData.SeriesList(0)
                Assert.True(Client.WaitFor(Function() prices.Y.Length = 121))
                tabs.SelectedTab = Client.Find(Of TabPage)(form, "tabTradeHistory")
                Dim history As C1.Win.C1Chart.ChartDataSeries = Client.Find(Of C1.Win.C1Chart.C1Chart)(form, "TradeHistoryChart").ChartGroups(0).ChartData.SeriesList(0)
                ' The history chart shows one point for the one closed trade.
                Assert.Equal(1, history.Y.Length)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Prints on the machine's default printer, the PDF queue of README's printer stand-in, and
    ''' reads the text of the PDF it writes.
    ''' </summary>
    <Fact>
    Public Sub SettlementsWindowListsTheDepositAndPrintsIt()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                ' The top-right button opens the settlements report; Single fails unless exactly
                ' one such form is open.
                Client.Find(Of ButtonFXFlat)(form, "btnMainTopRight").PerformClick()
                Dim report As Form = Application.OpenForms.OfType(Of EvdeLix.SettlementsReportI)().Single
                Dim lines As C1FlexGrid = Grid(report, "grdSettlements")
                ' The report has a header plus one line, the deposit of 10000.
                Assert.Equal(2, lines.Rows.Count)
                Assert.Equal("Deposit", lines.GetData(1, "cDescription"))
                Assert.Equal(10000, lines.GetData(1, "cSum"))
                Client.Find(Of Button)(report, "btnPreview").PerformClick()
                Dim folder As New IO.DirectoryInfo(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"))
                ' The time is taken one second back, so a PDF whose timestamp is rounded down
                ' still counts as new.
                Dim started As Date = Date.Now.AddSeconds(-1)
                Client.Find(Of Button)(report, "btnPrint").PerformClick()
                ' The preview window, untitled under Mono, and the print dialog: no error message.
                Assert.Equal({"", "Print"}, dialogs.Captions)
                ' Printing may take a while, so the wait here is 60 seconds instead of the default
                ' 20.
                Assert.True(Client.WaitFor(Function() IO.Directory.Exists(folder.FullName) AndAlso folder.GetFiles("*.pdf").Any(Function(f) f.LastWriteTime > started), 60))
                ' Gives the print queue time to finish the file before it is read.
                Threading.Thread.Sleep(1000)
                Dim pdf As String = folder.GetFiles("*.pdf").OrderBy(Function(f) f.LastWriteTime).Last.FullName
                ' With "-" as the output name, pdftotext writes the text to standard output, which
                ' is redirected here and read to the end.
                Using text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Assert.Contains("Deposit", text.StandardOutput.ReadToEnd)
                End Using
                report.Close()
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NewPasswordIsAskedTwiceAndSent()
        ' Dialogs types "secret9" into every text box of each dialog, so both password prompts get
        ' the same value.
        Using server As New TestServer(Client.Port), dialogs As New Dialogs With {.Input = "secret9"}
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Client.Find(Of ButtonFXFlat)(form, "btnMainBottomRight").PerformClick()
                ' Two captions: one prompt for the new password and one to repeat it.
                Assert.Equal(2, dialogs.Captions.Count)
                engine.StopPoller()
                ' A change the server does not take is reported.
                engine.Session.Logout()
                Client.Find(Of ButtonFXFlat)(form, "btnMainBottomRight").PerformClick()
                Assert.Equal("Change Password Failed", dialogs.Captions.Last)
            End Using
            ' After the console is gone, logging in with the new password must succeed, which
            ' shows the change reached the server.
            Assert.Equal(PlatformLoginResult.TradeEngineFound, engine.Session.LoginToTradePlatform(1, "1001", "secret9", "EvdeLix", "1.0"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndCashInShowAMessageWhereNoBrowserOpens()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Using form As EvdeLix.TradeClientConsole = Client.Console(engine)
                Client.Find(Of ButtonFXFlat)(form, "btnMainBottomLeft").PerformClick()
                Client.Find(Of ButtonFXFlat)(form, "btnMainTopLeft").PerformClick()
                ' Each button must show exactly one message, two in all.
                Assert.Equal(2, dialogs.Captions.Count)
                engine.StopPoller()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LostServerIsReportedAndTheConsoleCloses()
        ' The answerer is created outside the server's Using, so it keeps answering after the
        ' server is gone; "Yes" accepts the console's question.
        Dim dialogs As New Dialogs With {.Button = "Yes"}
        Dim engine As TradeClientEngine
        Dim form As EvdeLix.TradeClientConsole
        ' The server is disposed right after the console opens, so the client loses it while it is
        ' running.
        Using server As New TestServer(Client.Port)
            engine = Client.LoggedIn("1001", "demo1")
            form = Client.Console(engine)
        End Using
        ' The quotes turn invalid first. Then "Server unreachable" must appear within 30 seconds,
        ' and the console must hide itself.
        Assert.True(Client.WaitFor(Function() Not engine.FXQuotes.Quote(0).Valid))
        Assert.True(Client.WaitFor(Function() dialogs.Captions.Contains("Server unreachable"), 30), String.Join(",", dialogs.Captions))
        Assert.True(Client.WaitFor(Function() Not form.Visible))
        ' No Using holds the answerer here, so its timer is stopped explicitly.
        dialogs.Dispose()
    End Sub

    <Fact>
    Public Sub ExitAsksFirstAndLogsOut()
        Using server As New TestServer(Client.Port), dialogs As New Dialogs With {.Button = "No"}
            Dim engine As TradeClientEngine = Client.LoggedIn("1001", "demo1")
            Dim form As EvdeLix.TradeClientConsole = Client.Console(engine)
            ' The exit question is answered "No", so the console must stay open.
            form.Close()
            Assert.True(form.Visible)
            dialogs.Button = "Yes"
            form.Close()
            Assert.False(form.Visible)
            ' A fresh login as the same account must succeed after the exit, which shows that the
            ' exit logged the session out.
            Assert.Equal(LoginResult.OK, Client.LoggedIn("1001", "demo1").Session.ClientSession.LoginStatus)
            ' One exit question for each Close call.
            Assert.Equal(2, dialogs.Captions.Count)
        End Using
    End Sub
End Class
