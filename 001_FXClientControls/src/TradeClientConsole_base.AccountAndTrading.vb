Imports FXClientControls.garletra.trade

Partial Public Class TradeClientConsole_base
    Inherits System.Windows.Forms.Form
    Implements IClientEngineConsole

    ''' <summary>
    ''' Sends the Order object's current values to the server, not the raw cell text. The object
    ''' comes from the row's hidden cOrderObject column.
    ''' </summary>
    Private Sub OrderGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles OrderGrid.AfterEdit
        Dim myOrder As Order
        myOrder = CType(OrderGrid.GetData(e.Row, "cOrderObject"), Order)
        Try
            Debug.WriteLine("OrderGrid_AfterEdit")
            Select Case OrderGrid.Cols(e.Col).Name
                Case "cMinExit", "cMaxExit"
                    ' Both bounds are always sent together, so changing one exit resends the other
                    ' unchanged from the order.
                    myEngine_Base.SetOrderExit(myOrder.OrderID, myOrder.MinExit, myOrder.MaxExit)
                Case "cExpire"
                    ' The expiry is sent in local time, as the Delete-key path in OrderGrid_KeyUp
                    ' also does.
                    myEngine_Base.SetOrderExpiry(myOrder.OrderID, myOrder.Expire.ToLocalTime)
                Case Else

            End Select
        Catch ex As Exception
            myEngine_Base.LogException(ex, "OrderGrid_AfterEdit")
        Finally
            ' Runs whether or not the server call failed: it flags the orders for a refresh and
            ' moves the selection to cell (1,1).
            myIWantMyOrdersRefreshed = True
            OrderGrid.Select(1, 1)
        End Try
    End Sub

    ''' <summary>
    ''' Delete or Backspace on an editable cell clears that setting. An exit bound is sent as 0 and
    ''' the other bound is kept. For example, clearing cMaxExit on an order with MinExit 120 sends
    ''' SetOrderExit(id, 120, 0).
    ''' </summary>
    Private Sub OrderGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OrderGrid.KeyUp
        Debug.WriteLine("OrderGridKeyUp at row/col " & OrderGrid.Row & "/" & OrderGrid.Col)
        Try
            Dim myOrder As Order
            ' Any other key still reaches the Finally block, so every key release in the grid sets
            ' the refresh flag and reselects cell (1,1).
            If OrderGrid.Cols(OrderGrid.Col).AllowEditing And (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back) Then
                myOrder = CType(OrderGrid.GetData(OrderGrid.Row, "cOrderObject"), Order)
                Select Case OrderGrid.Cols(OrderGrid.Col).Name
                    Case "cMinExit"
                        myEngine_Base.SetOrderExit(myOrder.OrderID, 0, myOrder.MaxExit)
                    Case "cMaxExit"
                        myEngine_Base.SetOrderExit(myOrder.OrderID, myOrder.MinExit, 0)
                    Case "cExpire"
                        ' A cleared expiry is sent as Main.DateMax converted to local time.
                        myEngine_Base.SetOrderExpiry(myOrder.OrderID, Main.DateMax.ToLocalTime)
                    Case Else

                End Select

            End If
        Catch ex As Exception
            myEngine_Base.LogException(ex, "OrderGridKeyUp")
        Finally
            myIWantMyOrdersRefreshed = True
            OrderGrid.Select(1, 1)
        End Try

    End Sub

    ''' <summary>
    ''' SetOffline calls this so the labels show no values for a logged-out account.
    ''' </summary>
    Private Sub ResetAccountInfo()
        lblAccountNo.Text = ""
        lblBalance.Text = ""
        lblEquity.Text = ""
        lblMaxTrade.Text = ""
        lblOpenPL.Text = ""
    End Sub


    ''' <summary>
    ''' Reads Session.Account and writes whole numbers with thousands separators, so a balance of
    ''' 12345.6 shows as "12,346". Open profit below zero turns red, otherwise white. On an
    ''' exception it logs and stops, so labels set before the failing step keep their new text.
    ''' </summary>
    Protected Overridable Sub RefreshAccountInfo()
        Try
            With myEngine_Base.Session.Account
                lblAccountNo.Text = .AccountNo.ToString
                lblBalance.Text = Format(.Balance, "#,##0")
                lblEquity.Text = Format(.Equity, "#,##0")
                lblMaxTrade.Text = Format(.MaxTrade, "#,##0")
                Dim current As Integer = .OpenPL
                If current < 0 Then
                    lblOpenPL.ForeColor = Color.Red
                Else
                    lblOpenPL.ForeColor = Color.White
                End If
                lblOpenPL.Text = Format(current, "#,##0")
                ' The server time is labelled UTC in the caption, in the form dd.MM.yyyy HH:mm:ss.
                Me.Text = myBaseTitle & " " & myEngine_Base.Session.TradeServiceType & " " & myEngine_Base.ServerTime.ToString("dd.MM.yyyy HH:mm:ss") & " UTC"
            End With
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "Refresh AccountInfo: ")
        End Try
    End Sub


    ''' <summary>
    ''' Packs the arguments in the order type, size, ccy, atPips and queues the engine's
    ''' RequestNewOrder delegate with BeginInvoke. The click returns before the request runs, and
    ''' the Try covers only the queuing, not the request itself.
    ''' </summary>
    Private Sub TradeNewOrder(ByVal type As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer)

        Try
            Dim myParams(3) As Object
            myParams(0) = type
            myParams(1) = size
            myParams(2) = ccy
            myParams(3) = atPips
            Me.BeginInvoke(myEngine_Base.RequestNewOrder, myParams)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "No comment")
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only where it is attached with AddHandler. It
    ''' maps a buy click to FXOrderType.B.
    ''' </summary>
    Private Sub CCYBuyClickHandler(ByVal sender As Object, ByVal e As TradeClickEventArgs)
        TradeNewOrder(FXOrderType.B, e.Size, e.CCY, e.AtPips)
    End Sub

    ''' <summary>
    ''' Same as the buy handler, but sends FXOrderType.S.
    ''' </summary>
    Private Sub CCYSellClickHandler(ByVal sender As Object, ByVal e As TradeClickEventArgs)
        TradeNewOrder(FXOrderType.S, e.Size, e.CCY, e.AtPips)
    End Sub

    ''' <summary>
    ''' Marks the session offline first, then updates the menus, logs out, disables trading and the
    ''' order grid, and clears the account labels. Logout has its own Try, so a failed logout still
    ''' lets the controls be disabled.
    ''' </summary>
    Private Sub SetOffline(ByVal reason As String)
        Try
            myEngine_Base.Session.IsOnline = False
            Debug.WriteLine("Client going offline")
            mnuMainLogin.Enabled = True
            ' The logout item is always the opposite of the login item.
            mnuMainLogout.Enabled = Not (mnuMainLogin.Enabled)
            Try
                myEngine_Base.Session.Logout()
            Catch ex As Exception
                myEngine_Base.LogException(ex, "No comment")
            End Try
            TradeControl1.Enabled = False
            TradeControl2.Enabled = False
            TradeControl3.Enabled = False
            TradeControl4.Enabled = False
            OrderGrid.Enabled = False
            ResetAccountInfo()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "No comment")
        Finally
            ' In Finally, so the poller is stopped even when an earlier step throws.
            myEngine_Base.StopPoller()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SetOffline. It enables the menus and controls, flags the orders for a refresh, sets
    ''' IsOnline, and starts the poller as the last step.
    ''' </summary>
    Private Sub SetOnline()
        Try
            Debug.WriteLine("Client verified Online " & myEngine_Base.Session.Account.AccountID.ToString)
            mnuMainLogin.Enabled = False
            mnuMainLogout.Enabled = Not (mnuMainLogin.Enabled)
            TradeControl1.Enabled = True
            TradeControl2.Enabled = True
            TradeControl3.Enabled = True
            TradeControl4.Enabled = True
            OrderGrid.Enabled = True
            myIWantMyOrdersRefreshed = True
            myEngine_Base.Session.IsOnline = True
            myEngine_Base.StartPoller()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "No comment")
        End Try
    End Sub

    ''' <summary>
    ''' The button handlers forward to Overridable methods, so a derived form can replace what each
    ''' button does.
    ''' </summary>
    Private Sub btnTopRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTopRight.Click
        OnbtnTopRight_Click(e)
    End Sub

    ''' <summary>
    ''' If the first prompt comes back empty, for example on Cancel, the method returns. Appending
    ''' "" makes Nothing count as empty too. If the second entry differs, only a message is shown.
    ''' If it matches, the new password goes to the Trade service's UpdateAccount with the account
    ''' ID and an empty third argument.
    ''' </summary>
    Protected Overridable Sub OnbtnTopRight_Click(ByVal e As System.EventArgs)
        Try

            Dim repeatedPassword, PasswordAttempt As String
            Dim Success As Boolean = False

            PasswordAttempt = InputBox("New Password", "Change Password")
            If Len(PasswordAttempt & "") < 1 Then
                Exit Sub
            End If
            repeatedPassword = InputBox("Repeat New Password", "Change Password Verification")
            If PasswordAttempt = repeatedPassword Then
                Success = myEngine_Base.Session.TradeServiceProxy(5000).UpdateAccount(myEngine_Base.Session.Account.AccountID, PasswordAttempt, "")
                If Not Success Then MsgBox("Unable to change Password now, please retry", MsgBoxStyle.OkOnly, "Change Password Failed")
            Else
                MsgBox("Unable to verify New Password", MsgBoxStyle.OkOnly, "Change Password Failed")
            End If
        Catch ex As Exception
            MsgBox("Unable to change Password now, please retry", MsgBoxStyle.OkOnly, "Change Password Failed")

        End Try
    End Sub

    Private Sub btnBottomRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBottomRight.Click
        OnbtnBottomRight_Click(e)
    End Sub

    ''' <summary>
    ''' Live accounts open a funding page in the browser, with the account number in the query.
    ''' Other accounts are asked for an amount, 1000 by default.
    ''' </summary>
    Protected Overridable Sub OnbtnBottomRight_Click(ByVal e As EventArgs)

        If myEngine_Base.Session.TradeServiceType = "Live" Then
            Try
                Process.Start("http://funding.broker.example/?cat=fund-cc&acc=" & myEngine_Base.Session.Account.AccountNo.ToString)
            Catch ex As Exception
                MsgBox("Unable to open our funding page in your default browser. Please verify that you can browse to funding.broker.example and retry the operation.", _
                  MsgBoxStyle.OKOnly, "Unable to open default browser")
            End Try
        Else
            Dim amount As Integer
            Try
                ' The InputBox string is converted to Integer on assignment. Text such as "abc",
                ' or the empty string from Cancel, throws, and the catch shows the digits-only
                ' message.
                amount = InputBox("Enter amount", "Fund Demo Account", "1000")
                myEngine_Base.FundAccount(amount)
            Catch ex As Exception
                MsgBox("Please enter digits only  in the amount field.", , "Command failed")
            End Try
        End If

    End Sub

    Private Sub btnBottomLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBottomLeft.Click
        OnbtnBottomLeft_Click(e)
    End Sub

    ''' <summary>
    ''' Left empty for derived forms to override.
    ''' </summary>
    Protected Overridable Sub OnbtnBottomLeft_Click(ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the closed-order tab from the engine's ClosedOrders array.
    ''' </summary>
    Private Sub RefreshClosedOrderGrid()
        ClosedOrderGrid.SuspendLayout()
        Try
            ' Removes every row below header row 0: Count-1 rows, starting at row 1.
            ClosedOrderGrid.Rows.RemoveRange(1, ClosedOrderGrid.Rows.Count - 1)
            If myEngine_Base.ClosedOrders Is Nothing Then
                ' Exiting here still runs Finally, so the emptied grid is sorted and its layout
                ' resumed.
                Exit Sub
            End If
            Dim myOrderArray As FXClientControls.garletra.trade.Order()
            SyncLock myEngine_Base.ClosedOrders
                myOrderArray = myEngine_Base.ClosedOrders
            End SyncLock

            Dim order As FXClientControls.garletra.trade.Order
            For Each order In myOrderArray
                AddWebClosedOrderToGrid(order)
            Next

        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "RefreshClosedOrderGrid")
        Finally
            ' Each order is inserted at row 1, so the rows come in reverse order. Sorting
            ' descending on cSortCol (CloseDT) puts the most recently closed order first whatever
            ' the array order.
            ClosedOrderGrid.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, ClosedOrderGrid.Cols("cSortCol").Index)
            ClosedOrderGrid.ResumeLayout(True)
            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new row at row 1 and fills it from one closed order. A failure is logged with the
    ''' order ID and leaves that row partly filled.
    ''' </summary>
    Protected Overridable Sub AddWebClosedOrderToGrid(ByVal order As FXClientControls.garletra.trade.Order)
        Try

            Dim myRow As C1.Win.C1FlexGrid.Row = ClosedOrderGrid.Rows.Insert(1)
            Dim myRowInsertIndex As Integer = myRow.Index
            With ClosedOrderGrid
                .SetData(myRowInsertIndex, "cStatus", order.Status.ToString, False)
                .SetData(myRowInsertIndex, "cCCY", order.CCYText, False)
                .SetData(myRowInsertIndex, "cBS", order.BS, False)
                .SetData(myRowInsertIndex, "cOpen", order.OpenPips.ToString, False)
                .SetData(myRowInsertIndex, "cClose", order.ClosePips.ToString, False)
                If Main.TradeSizeModePipValue = True Then
                    ' In pip-value mode the size is divided by 10000, so a size of 250000 shows as
                    ' "25".
                    .SetData(myRowInsertIndex, "cSize", Format(order.Size / 10000, "#,##0"), False)
                Else
                    .SetData(myRowInsertIndex, "cSize", Format(order.Size, "#,##0"), False)
                End If
                .SetData(myRowInsertIndex, "cProfit", Format(order.PL, "#,##0"), False)
                If order.PL < 0 Then
                    ' Below zero gets mySubZeroCellStyle; zero or above gets Nothing and keeps the
                    ' grid's default style.
                    .SetCellStyle(myRowInsertIndex, .Cols.Item("cProfit").Index, mySubZeroCellStyle)
                Else
                    .SetCellStyle(myRowInsertIndex, .Cols.Item("cProfit").Index, Nothing)
                End If
                .SetData(myRowInsertIndex, "cPrm", order.Prm, False)
                .SetData(myRowInsertIndex, "cResult", Format(order.Result, "#,##0"), False)
                If order.Result < 0 Then
                    .SetCellStyle(myRowInsertIndex, .Cols.Item("cResult").Index, mySubZeroCellStyle)
                Else
                    .SetCellStyle(myRowInsertIndex, .Cols.Item("cResult").Index, Nothing)
                End If
                .SetData(myRowInsertIndex, "cID", order.OrderID, False)
                If order.CloseReason = FXOrderCloseReason.Expire Then
                    ' The Expire close reason is shown as "Expiry"; every other reason shows its
                    ' enum name.
                    .SetData(myRowInsertIndex, "cReason", "Expiry", False)
                Else
                    .SetData(myRowInsertIndex, "cReason", order.CloseReason.ToString, False)
                End If
                ' Compared with today's UTC date. Orders opened before today show day and month;
                ' orders from today show only the UTC time.
                If order.OpenDT.ToUniversalTime.Date < DateTime.UtcNow.Date Then
                    .SetData(myRowInsertIndex, "cOpenDT", Format(order.OpenDT.ToUniversalTime.Date, "dd. MMM"), False)
                Else
                    .SetData(myRowInsertIndex, "cOpenDT", Format(order.OpenDT.ToUniversalTime(), "HH:mm"), False)
                End If
                If order.CloseDT.ToUniversalTime.Date < DateTime.UtcNow.Date Then
                    .SetData(myRowInsertIndex, "cCloseDT", Format(order.CloseDT.ToUniversalTime.Date, "dd. MMM"), False)
                Else
                    .SetData(myRowInsertIndex, "cCloseDT", Format(order.CloseDT.ToUniversalTime(), "HH:mm"), False)
                End If
                ' Holds the raw CloseDT, not display text, so RefreshClosedOrderGrid sorts by
                ' time.
                .SetData(myRowInsertIndex, "cSortCol", order.CloseDT, False)
            End With

        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "AddClosedOrderOrderToGrid : " & order.OrderID.ToString)
        End Try
    End Sub

    Private Sub btnTopLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTopLeft.Click
        OnbtnTopLeft_Click(sender, e)
    End Sub

    Protected Overridable Sub OnbtnTopLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds "id :open/close/current/plpip/pl/result" for logging one order's profit figures.
    ''' </summary>
    Private Function OrderProfitLogStr(ByRef o As Order) As String
        Return _
        o.OrderID.ToString & " :" & _
        o.OpenPips.ToString & "/" & _
        o.ClosePips.ToString & "/" & _
        o.CurrentPips.ToString & "/" & _
        o.PLPip.ToString & "/" & _
        o.PL.ToString & "/" & _
        o.Result.ToString
    End Function

    ''' <summary>
    ''' Overload for the fully qualified Order type; it has no CurrentPips field.
    ''' </summary>
    Private Function OrderProfitLogStr(ByRef o As FXClientControls.garletra.trade.Order) As String
        Return _
        o.OrderID.ToString & " :" & _
        o.OpenPips.ToString & "/" & _
        o.ClosePips.ToString & "/" & _
        o.PLPip.ToString & "/" & _
        o.PL.ToString & "/" & _
        o.Result.ToString
    End Function

    ''' <summary>
    ''' Gives each trade control the sell and buy pips for its currency and turns trading on only
    ''' while that quote is Valid. It then refreshes the account labels and the open-order grid.
    ''' </summary>
    Private Sub UpdateQuotes()
        Dim myCCYTradeControl As CCYTradeControl
        Dim myCCY As Integer
        For Each myCCYTradeControl In myTradeControls
            myCCY = myCCYTradeControl.CCY
            myCCYTradeControl.PipValues(myEngine_Base.FXQuotes.Quote(myCCY).SellPips, myEngine_Base.FXQuotes.Quote(myCCY).BuyPips, True)
            myCCYTradeControl.TradingEnabled = myEngine_Base.FXQuotes.Quote(myCCY).Valid
        Next
        RefreshAccountInfo()
        UpdateOrderGrid()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reloads the open orders, then the closed-order grid, with DoEvents between steps. The chart
    ''' is refetched only while the tab whose text is "History" is selected.
    ''' </summary>
    Private Sub UpdateOrders()
        Main.DebugThreadID("UpdateOrders")
        Me.RefreshOpenOrders()
        Application.DoEvents()
        Me.RefreshClosedOrderGrid()
        Application.DoEvents()
        If myTabs.SelectedTab.Text = "History" Then
            RefreshTradeHistoryChart()
        End If
    End Sub

    ''' <summary>
    ''' Fetches the account's trade history from the Trade service and plots RunningResult against
    ''' the point's index, 0 to n-1. The X axis is trade sequence, not time, which is why it is
    ''' hidden.
    ''' </summary>
    Private Sub RefreshTradeHistoryChart()
        Try

            Dim ws As FXClientControls.garletra.trade.TradeService
            Dim history As FXClientControls.garletra.trade.TradeHistoryPoint()
            ws = myEngine_Base.Session.TradeServiceProxy(5000)
            history = ws.GetTradeHistory(myEngine_Base.Session.Account.AccountID)
            Dim myAxis As C1.Win.C1Chart.Axis
            Dim mySeries As C1.Win.C1Chart.ChartDataSeries
            Dim myTradeHistoryPoint As FXClientControls.garletra.trade.TradeHistoryPoint

            With TradeHistoryChart
                ' Repaint stays off while the series is rebuilt and is switched back on before
                ' Refresh. The cursor is reset in Finally.
                TradeHistoryChart.Repaint = False
                TradeHistoryChart.Cursor = System.Windows.Forms.Cursors.WaitCursor
                myAxis = TradeHistoryChart.ChartArea.AxisY
                With myAxis
                    .Thickness = 1
                    .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
                    .AnnoFormatString = "####0"
                    .GridMajor.Color = Color.DarkGray
                    .GridMajor.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
                    .GridMajor.Visible = True
                End With
                TradeHistoryChart.ChartArea.PlotArea.Boxed = True


                mySeries = TradeHistoryChart.ChartGroups(0).ChartData.SeriesList(0)

                mySeries.X.Clear()
                mySeries.Y.Clear()
                mySeries.X.Length = history.Length
                mySeries.Y.Length = history.Length

                Dim i As Integer
                For i = 0 To history.GetUpperBound(0)
                    myTradeHistoryPoint = history(i)
                    With myTradeHistoryPoint
                        Try
                            ' A failure on one point is logged, and the loop goes on with the next
                            ' point.
                            mySeries.X.Add(i)
                            mySeries.Y.Add(.RunningResult)
                        Catch ex As Exception
                            Debug.WriteLine(ex.ToString)
                        End Try
                    End With
                Next
                myAxis = TradeHistoryChart.ChartArea.AxisX
                myAxis.ValueLabels.Clear()
                myAxis.AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
                myAxis.Visible = False
                TradeHistoryChart.ChartArea.AxisY.AutoMax = True
                TradeHistoryChart.ChartArea.AxisY.AutoMin = True

                TradeHistoryChart.Repaint = True
                TradeHistoryChart.Refresh()
                Debug.WriteLine("Chart updated : " & Now.ToString)
            End With
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        Finally
            TradeHistoryChart.Repaint = True
            TradeHistoryChart.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' The static starts at Date.MaxValue and is clamped to Now. On the first call the gap is 0
    ''' minutes, so the exit branch runs. Finally stores the time of each call, and a later call
    ''' compares against it.
    ''' </summary>
    Protected Overridable Sub Disconnected(ByVal e As DisconnectEventArgs)
        Static myLastDisconnected As Date = Date.MaxValue

        Try
            UpdateQuotes()
            Main.DebugThreadID("Disconnected")
            If myLastDisconnected > Now Then myLastDisconnected = Now
            Debug.WriteLine("Try to reconnect")
            If myEngine_Base.ServerIsAlive Then
                ' DateDiff counts minute boundaries crossed. From 10:00:59 to 10:02:00 it gives 2,
                ' so the poller restarts. From 10:00:00 to 10:01:59 it gives 1, so the application
                ' exits.
                If DateDiff(DateInterval.Minute, myLastDisconnected, Now) > 1 Then
                    myEngine_Base.StartPoller()
                    Threading.Thread.Sleep(myServerStatusPollerSleep)
                Else
                    MsgBox("Connection with server lost. Please restart the platform to update your connection.", , "Network Error")
                    Application.Exit()
                End If
            Else
                ' If the server is not alive, the client never retries: it shows the message and
                ' exits.
                MsgBox("Unable to reach server, please retry later", , "Server unreachable")
                Application.Exit()
            End If
        Catch ex As Exception
            LogExceptionInfo(ex, "Disconnect")
        Finally
            myLastDisconnected = Now
        End Try
    End Sub

    ''' <summary>
    ''' Only writes a debug trace of the confirmed exit bounds; grid refreshes come through the
    ''' interface callbacks below.
    ''' </summary>
    Private Sub OrderExitChanged(ByVal orderID As Integer, ByVal newMin As Integer, ByVal newMax As Integer)

        Main.DebugThreadID("OrderExitChanged")

        Debug.WriteLine("Exit: " & orderID & "/" & newMin & "/" & newMax)

    End Sub

    ''' <summary>
    ''' Only writes a debug trace of the confirmed expiry.
    ''' </summary>
    Private Sub OrderExpiryChanged(ByVal orderid As Integer, ByVal newExpiry As DateTime)
        Debug.WriteLine("Expiry for " & orderid.ToString & " confirmed to " & newExpiry.ToString)
    End Sub

#Region "IClientEngineConsole Interface"

    ''' <summary>
    ''' Engine callbacks can arrive off the UI thread. BeginInvoke queues UpdateOrders on the form's
    ''' thread without waiting, and the event arguments are not read.
    ''' </summary>
    Public Sub OnOrderExitChange(ByVal sender As Object, ByVal e As OrderExitChangeEventArgs) Implements IClientEngineConsole.OnOrderExitChange
        Main.DebugThreadID("OnOrderExitChange")
        Me.BeginInvoke(New MethodInvoker(AddressOf UpdateOrders))
    End Sub

    ''' <summary>
    ''' Handles expiry changes the same way, with a full UpdateOrders refresh.
    ''' </summary>
    Public Sub OnOrderExpiryChange(ByVal sender As Object, ByVal e As OrderExpiryChangeEventArgs) Implements IClientEngineConsole.OnOrderExpiryChange
        Main.DebugThreadID("OnOrderExitChange")
        Me.BeginInvoke(New MethodInvoker(AddressOf UpdateOrders))
    End Sub

    ''' <summary>
    ''' A general order update also triggers the same full UpdateOrders refresh.
    ''' </summary>
    Public Sub OnOrderUpdate(ByVal sender As Object, ByVal e As EventArgs) Implements IClientEngineConsole.OnOrderUpdate
        Main.DebugThreadID("OnOrderUpdate")
        Me.BeginInvoke(New MethodInvoker(AddressOf UpdateOrders))
    End Sub

#End Region

End Class
