Option Strict On
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports FXClientControls.garletra
Imports FXClientControls.garletra.trade

Partial Public Class TradeClientConsole_base
    Inherits System.Windows.Forms.Form
    Implements IClientEngineConsole


#Region " Event Handling for New Server Messages "
    Public Sub OnNewServerMessages(ByVal sender As Object, ByVal e As System.EventArgs) Implements IClientEngineConsole.OnNewServerMessages
        Main.DebugThreadID("OnNewServerMessage")
        ' The engine raises this event off the UI thread, so the work is queued with BeginInvoke,
        ' which returns at once and runs ProcessServerMessages later on the form's thread, where
        ' touching the ticker is allowed.
        Me.BeginInvoke(New MethodInvoker(AddressOf ProcessServerMessages))
    End Sub

    ''' <summary>
    ''' Single messages are ignored; the ticker is fed only through the batch path in
    ''' OnNewServerMessages.
    ''' </summary>
    Public Sub OnServerMessage(ByVal sender As Object, ByVal e As ServerMessageEventArgs) Implements IClientEngineConsole.OnServerMessage


    End Sub

#End Region

#Region " Handlers for Quote Updates "

    Public Sub OnQuoteUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Implements IClientEngineConsole.OnQuoteUpdate
        ' Same pattern as OnNewServerMessages: UpdateQuotes runs later on the UI thread, so quote
        ' controls are never updated from the engine's thread.
        Me.BeginInvoke(New MethodInvoker(AddressOf UpdateQuotes))
    End Sub


#End Region

    'disconnect
    Public Delegate Sub DisconnectedDelegate(ByVal e As FXClientControls.DisconnectEventArgs)


    Public Sub OnDisconnect(ByVal sender As Object, ByVal e As DisconnectEventArgs) Implements IClientEngineConsole.OnDisconnect
        Dim args() As Object
        Main.DebugThreadID("OnDisconnect")
        ReDim args(0)
        args(0) = e
        ' BeginInvoke spreads the array over the delegate's parameters, so the one-element array
        ' becomes the single DisconnectEventArgs argument of Disconnected.
        Me.BeginInvoke(New DisconnectedDelegate(AddressOf Disconnected), args)
    End Sub

#Region " NewOrderResult Eventhandler "
    Public Delegate Sub NewOrderResultDelegate(ByVal order As FXClientControls.garletra.trade.Order)

    ''' <summary>
    ''' Runs on the UI thread after OnNewOrderResult queues it. Any status other than Open counts as
    ''' a failed order, and the close reason picks the wording; e.g. order 42 rejected with
    ''' RejectOnOpenSystemError shows "Your Order 42 with a request for ... failed due to a server
    ''' error."
    ''' </summary>
    Protected Overridable Sub NewOrderResult(ByVal order As FXClientControls.garletra.trade.Order)
        'result incoming from the webservice
        If order.Status <> FXClientControls.garletra.trade.FXOrderStatus.Open Then
            Dim sb As New System.Text.StringBuilder
            sb.Append("Your Order " & order.OrderID.ToString)
            sb.Append(" with a request for " & order.CCYText)

            Dim rejectreason As FXOrderCloseReason = order.CloseReason
            Select Case rejectreason
                Case FXClientControls.garletra.trade.FXOrderCloseReason.RejectOnOpenAccountEquity
                    sb.Append(" failed since it would exceed your current Max Pip value.")
                Case FXClientControls.garletra.trade.FXOrderCloseReason.RejectOnOpenMarkedMoved
                    sb.Append(" failed due to severe market conditions. ")
                Case (FXClientControls.garletra.trade.FXOrderCloseReason.RejectOnOpenSystemError)
                    sb.Append(" failed due to a server error. ")
                ' Any reason not listed, including new ones added later, gets the generic
                ' "failed!" text.
                Case Else
                    sb.Append(" failed! ")
            End Select
            MsgBox(sb.ToString, , "New Order failed")
        End If
    End Sub

    Public Sub OnNewOrderResult(ByVal sender As Object, ByVal e As NewOrderEventArgs) Implements IClientEngineConsole.OnNewOrderResult
        Dim args() As Object

        Main.DebugThreadID("OnNewOrderResult")

        ReDim args(0)
        args(0) = e.NewOrder

        'async queue on UI thread
        Me.BeginInvoke(New NewOrderResultDelegate(AddressOf NewOrderResult), args)
    End Sub
#End Region

#Region " Close Incoming "
    Delegate Sub OrderClosedResultDelegate(ByVal order As FXClientControls.garletra.trade.Order)

    ''' <summary>
    ''' Any status other than Closed is reported with the same market-conditions text, whatever the
    ''' CloseReason is; a Closed order shows nothing.
    ''' </summary>
    Protected Overridable Sub OrderClosedResult(ByVal order As FXClientControls.garletra.trade.Order)
        If order.Status <> FXClientControls.garletra.trade.FXOrderStatus.Closed Then
            Dim sb As New System.Text.StringBuilder
            sb.Append("The server rejected to close Order " & order.OrderID.ToString)
            sb.Append(" due to severe market conditions. ")
            sb.Append(" Please retry or contact Customer Support for further assistance.")
            MsgBox(sb.ToString, , "Order Close failed")
        End If
    End Sub

    Public Sub OnOrderClosedResult(ByVal sender As Object, ByVal e As NewOrderEventArgs) Implements IClientEngineConsole.OnOrderClosedResult
        Dim args() As Object

        'async queue on UI thread
        Main.DebugThreadID("OnOrderClosedResult")
        ' Logged on the calling thread before queueing, so the result and its status/reason codes
        ' are recorded even before the UI gets to the message box.
        Main.myLog.Log("CloseOrder result " & OrderProfitLogStr(e.NewOrder) & " , Code: " & e.NewOrder.Status.ToString & "/" & e.NewOrder.CloseReason.ToString)

        ReDim args(0)
        args(0) = e.NewOrder
        Me.BeginInvoke(New OrderClosedResultDelegate(AddressOf OrderClosedResult), args)
    End Sub
#End Region

#Region " Handlers for Request/Reply Handshaking with the Server "

    ''' <summary>
    ''' Holds the lock on the engine's ServerMessages collection for the whole loop, so other code
    ''' locking the same object waits until every message now in it has been wrapped as a
    ''' TickerMessage and handed to the ticker. Nothing here removes messages. Any exception goes to
    ''' the debug output only.
    ''' </summary>
    Private Sub ProcessServerMessages()

        Try
            Main.DebugThreadID("ProcessServerMessages")
            SyncLock myEngine_Base.ServerMessages
                For Each m As FXClientControls.garletra.trade.TradeClientMessage In myEngine_Base.ServerMessages
                    myTicker.AddMessage(New TickerMessage(m))
                Next
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
#End Region


    Public Delegate Sub TradeClosedResultDelegate(ByVal order As FXClientControls.garletra.trade.CloseTradeResultInfo)

    ''' <summary>
    ''' Only failures are shown, using the server's own Msg text; a successful close is silent here.
    ''' </summary>
    Private Sub TradeClosedResult(ByVal result As FXClientControls.garletra.trade.CloseTradeResultInfo)
        'result incoming from the webservice
        If (result.ClosedOK = False) Then
            MsgBox(result.Msg, , "Order Close failed")
        End If
    End Sub

    Public Sub OnTradeClosedResult(ByVal sender As Object, ByVal e As TradeClosedEventArgs) Implements IClientEngineConsole.OnTradeClosedResult
        Dim args() As Object

        Main.DebugThreadID("OnTradeClosedResult")

        ReDim args(0)
        ' The one-element array maps to the single CloseTradeResultInfo parameter of
        ' TradeClosedResult when BeginInvoke runs it on the UI thread.
        args(0) = e.CloseTradeResult

        'async queue on UI thread
        Me.BeginInvoke(New TradeClosedResultDelegate(AddressOf TradeClosedResult), args)
    End Sub

    Public Sub OnApplicationExit(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Takes the client offline when the application exits, passing the event name as its
            ' argument.
            SetOffline("OnApplicationExit")
        Finally
        End Try
    End Sub


#Region " Tab Control Handling "

    Private Sub myTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myTabs.SelectedIndexChanged

        Try
            ' Chart refreshing is stopped on every tab change and restarted only when the Chart
            ' tab is picked, so periodic refreshes never run behind another tab.
            Me.FXChart.StopChart() 'stop all chart periodrefreshes
            ' Tabs are matched by their caption text, not their index; any tab not listed is left
            ' as it is. Exceptions from a refresh are caught and logged.
            Select Case Me.myTabs.SelectedTab.Text
                Case "Chart"
                    Me.FXChart.StartChart()
                Case "History"
                    RefreshTradeHistoryChart()
                Case "Agent"
                    RefreshAgentCommissionTab()
                Case Else
                    'nothing to do
            End Select
        Catch ex As Exception
            myEngine_Base.LogException(ex, "No comment")

        End Try
    End Sub

#End Region

#Region " Agent Commission Tab "
    ''' <summary>
    ''' Builds a two-level outline: each commission summary is a collapsed node row, followed, when
    ''' it has details, by a caption row and one row per detail. Example: with two summaries, the
    ''' first having 3 details, rows fill from the first non-fixed row F as summary at F, caption at
    ''' F+1, details at F+2 to F+4, second summary at F+5.
    ''' </summary>
    Private Sub RefreshAgentCommissionTab()
        Try
            Cursor = Cursors.WaitCursor

            ' Fixed row 1 gets sub-captions for the numeric columns 6 to 10, while columns 0 to 5
            ' repeat row 0's caption so the two header rows can merge where their text matches.
            grdAgentCommission.SetData(1, 6, "No", False)
            grdAgentCommission.SetData(1, 7, "Size", False)
            grdAgentCommission.SetData(1, 8, "Week", False)
            grdAgentCommission.SetData(1, 9, "Month", False)
            grdAgentCommission.SetData(1, 10, "Total", False)
            Dim ci As Integer
            For ci = 0 To 5
                grdAgentCommission.SetData(1, ci, grdAgentCommission.GetData(0, ci), False)
            Next
            grdAgentCommission.Rows(0).AllowMerging = True
            grdAgentCommission.Rows(1).AllowMerging = True

            Dim res As FXClientControls.garletra.trade.AccountAgentTradeCommissionReport
            Dim SVC As New trade.TradeService
            SVC.Url = myEngine_Base.Session.TradeServiceURL
            ' Synchronous web service call on the UI thread, made against the URL stored in the
            ' session; the wait cursor stays until the Finally restores it, even if the call
            ' throws.
            res = SVC.GetAccountAgentTradeCommissionReport(myEngine_Base.Session.Account.AccountID)
            System.Diagnostics.Debug.WriteLine("Getting AgentCommission from " & SVC.Url)
            Dim rOwner As Row
            Dim si, di As Integer
            With grdAgentCommission
                .Clear(ClearFlags.UserData)
                ' Cutting the row count back to the fixed rows drops every row of the previous
                ' report, so reopening the tab rebuilds it rather than appending.
                .Rows.Count = .Rows.Fixed
                For si = 0 To res.Summary.Length - 1
                    ' Inserting at Rows.Count always appends, so each summary follows the detail
                    ' rows of the one before.
                    rOwner = .Rows.Insert(.Rows.Count)
                    di = rOwner.Index()
                    .Rows(di).Style = .Styles(CellStyleEnum.Subtotal0)
                    rOwner.IsNode = True
                    rOwner.Node.Level = 1
                    rOwner.Node.Expanded = False
                    ' The allowance date is shown in UTC as a short date string, while detail
                    ' close times below are stored as DateTime values.
                    .SetData(di, 0, res.Summary(si).TrainingAllowanceDT.ToUniversalTime.ToShortDateString, False)
                    .SetData(di, 1, res.Summary(si).AgentAccountNo, False)
                    .SetData(di, 2, res.Summary(si).AgentName, False)
                    .SetData(di, 3, res.Summary(si).CustomerAccountNo, False)
                    .SetData(di, 4, res.Summary(si).CustomerName, False)
                    .SetData(di, 5, res.Summary(si).Country, False)
                    .SetData(di, 6, res.Summary(si).TradeCount, False)
                    .SetData(di, 7, res.Summary(si).TradeSizeAvg, False)
                    .SetData(di, 8, res.Summary(si).CommissionLastWeek, False)
                    .SetData(di, 9, res.Summary(si).CommissionLastMonth, False)
                    .SetData(di, 10, res.Summary(si).CommissionTotal, False)
                    ' A summary with no details gets no caption row, so its node has no children
                    ' below it.
                    If res.Summary(si).Details.Length > 0 Then
                        rOwner = .Rows.Insert(.Rows.Count)
                        rOwner.Node.Expanded = False
                        di = rOwner.Index
                        .Rows(di).Style = .Styles(CellStyleEnum.Subtotal1)
                        .SetData(di, 1, "OrderID", False)
                        .SetData(di, 2, "CCY", False)
                        ' The "Close" caption sits in column 3 to match ClosePips, and "Time" in
                        ' column 4 to match CloseDT below.
                        .SetData(di, 3, "Close", False)
                        .SetData(di, 4, "Time", False)
                        .SetData(di, 7, "Size", False)
                        .SetData(di, 10, "Amount", False)
                        Dim i As Integer
                        For i = 0 To res.Summary(si).Details.Length - 1
                            rOwner = .Rows.Insert(.Rows.Count)
                            di = rOwner.Index
                            rOwner.Node.Expanded = False
                            rOwner.Style = .Styles(CellStyleEnum.Subtotal2)
                            .SetData(di, 1, res.Summary(si).Details(i).OrderID, False)
                            .SetData(di, 2, res.Summary(si).Details(i).CCYTitle, False)
                            .SetData(di, 4, res.Summary(si).Details(i).CloseDT.ToUniversalTime, False)
                            .SetData(di, 3, res.Summary(si).Details(i).ClosePips, False)
                            .SetData(di, 7, res.Summary(si).Details(i).TradeSize, False)
                            .SetData(di, 10, res.Summary(si).Details(i).Commission, False)
                        Next
                    End If
                Next
                ' Showing the outline at level 0 leaves each level-1 summary collapsed until the
                ' user expands it.
                .Tree.Show(0)
            End With
        Catch ex As Exception
            myEngine_Base.LogException(ex, "No comment")
            MsgBox("Unable to load the commission report now, please retry", , "Network Error")

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region


    Private Sub TradeSizeChangeHandler(ByVal sender As Object, ByVal e As TradeSizeChangeEventArgs)

        With CType(sender, CCYTradeControl)
            ' Sender must be a CCYTradeControl or the cast throws; the size index is stored as a
            ' string under the control's Name.
            myEngine_Base.Session.StoreTradeSize(.Name, e.SizeIndex.ToString)
        End With
    End Sub

#Region " Onscreen Price Grid eventhandling & functionality "
    'this are very raw first implementations!
    Private Sub OrderGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderGrid.Click
        OnOrderGrid_Click(sender, e)
    End Sub
    Protected Overridable Sub OnOrderGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An active cell editor means the click belongs to editing, so it is refused with a beep.
        If Not OrderGrid.Editor Is Nothing Then
            Beep()
            Exit Sub
        End If
        Debug.WriteLine("OrderGridClick at " & OrderGrid.Row & "/" & OrderGrid.Col)
        Try
            ' Only clicks in the cCloseBtn column below header row 0 act; other cells fall through
            ' to the Finally that resets the cursor.
            If OrderGrid.Col = OrderGrid.Cols("cCloseBtn").Index And OrderGrid.Row > 0 Then

                OrderGrid.Cursor = Cursors.WaitCursor
                Dim args() As Object
                Dim clickedOrder As Order
                Try
                    ' The row's Order object is read from the cOrderObject column; the log line
                    ' also records the current buy/sell pips for that currency.
                    clickedOrder = CType(OrderGrid.GetData(OrderGrid.Row, "cOrderObject"), Order)
                    Main.myLog.Log("order Exit Clicked @" & OrderProfitLogStr(clickedOrder) & " - " & myEngine_Base.FXQuotes.BuyPips(clickedOrder.CCY).ToString & "/" & myEngine_Base.FXQuotes.SellPips(clickedOrder.CCY).ToString)
                    ' A close is refused while the order's quote is marked invalid; the Finally
                    ' still restores the cursor on this early exit.
                    If Not clickedOrder.QuoteIsValid Then
                        MsgBox("The current market information is unreliable and we are therefore unable to close this trade.", , "Market information unreliable")
                        Exit Sub
                    End If
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                    myEngine_Base.LogException(ex, "No comment")
                    Exit Sub
                Finally
                    OrderGrid.Cursor = Cursors.Default
                End Try

                Try
                    ReDim args(1)
                    args(0) = clickedOrder.OrderID
                    args(1) = clickedOrder.CurrentPips
                    ' The close request is queued through BeginInvoke with the order ID and
                    ' current pips, so it runs after this click handler returns rather than inside
                    ' it.
                    BeginInvoke(myEngine_Base.RequestTradeClose, args)
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                    myEngine_Base.LogException(ex, "No comment")
                End Try


                ' Moves the selection back to row 1, column 1 before leaving.
                OrderGrid.Select(1, 1, False)
                Exit Sub
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            myEngine_Base.LogException(ex, "No comment")
        Finally
            OrderGrid.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    Private Sub TradeClientConsole_base_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#Region " Order Change Delegates "

    ''' <summary>
    ''' Delegate type used to queue the engine's close request from the order grid click.
    ''' </summary>
    Delegate Sub OrderExitChangedDelegate(ByVal orderID As Integer, ByVal newMin As Integer, ByVal newMax As Integer)
    Delegate Sub OrderExpiryChangedDelegate(ByVal orderid As Integer, ByVal newExpiry As DateTime)

#End Region

End Class
