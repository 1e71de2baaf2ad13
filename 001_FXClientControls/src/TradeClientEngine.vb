#Region "Imports"

Imports System.Threading
Imports NSpring.Logging
Imports FXClientControls.garletra.trade
#End Region

''' <summary>
''' Owns one background poller thread that reads account status and quotes about once a second,
''' refreshes orders and messages only when the status asks for it, and raises events. User
''' actions go through the public delegate fields, so each event is raised on whichever thread ran
''' the call.
''' </summary>
Public Class TradeClientEngine
#Region "Delegates"
  ''' <summary>
  ''' These delegates expose the private request handlers, so a caller can run a blocking web call
  ''' with BeginInvoke instead of on its own thread.
  ''' </summary>
  Public Delegate Sub SetOrderExpiryDelegate(ByVal orderID As Integer, ByVal newExpiry As Date)
  Public Delegate Sub SetOrderExitDelegate(ByVal orderID As Integer, ByVal minExit As Integer, ByVal maxExit As Integer)
  Public Delegate Sub RequestNewOrderDelegate(ByVal [type] As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer)
  Public Delegate Sub RequestTradeCloseDelegate(ByVal orderID As Integer, ByVal closePips As Integer)
#End Region
#Region "OnEvent"
  ''' <summary>
  ''' Quote, order, message and poller-side disconnect events are raised on the ServerPoller
  ''' thread, so Windows Forms handlers must marshal to the UI thread before touching controls.
  ''' </summary>
  Public Event OnQuoteUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
  Public Event OnNewServerMessage(ByVal sender As Object, ByVal e As System.EventArgs)
  Public Event OnServerMessageEvent(ByVal sender As Object, ByVal e As ServerMessageEventArgs)
  Public Event OnTradeClosedResultEvent(ByVal sender As Object, ByVal e As TradeClosedEventArgs)
  Public Event OnOrderUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
  Public Event OnOrderClosedResultEvent(ByVal sender As Object, ByVal e As NewOrderEventArgs)
  Public Event OnNewOrderResultEvent(ByVal sender As Object, ByVal e As NewOrderEventArgs)
  Public Event OnDisconnect(ByVal sender As Object, ByVal e As DisconnectEventArgs)
  Public Event OnOrderExpiryChange(ByVal sender As Object, ByVal e As OrderExpiryChangeEventArgs)
  Public Event OnOrderExitChanged(ByVal sender As Object, ByVal e As OrderExitChangeEventArgs)
#End Region

  Private myQuoteCatchTimer As Threading.Timer
  Private myPollerThread As Threading.Thread
  ''' <summary>
  ''' Local time (Now) of the last quote synced in a polling cycle.
  ''' </summary>
  Private myLastQuoteUpdate As Date
  ''' <summary>
  ''' How long the last GetStatus call took, measured from just before the call to its return.
  ''' </summary>
  Private myQuoteUpdateSpeed As TimeSpan
  Private mySession As ServerSession
  ''' <summary>
  ''' Each refresh replaces this array with a new one rather than editing it, so a caller holding
  ''' an old reference keeps the old data.
  ''' </summary>
  Private myServerOpenOrders As garletra.trade.Order()
  Private myServerMessages As TradeClientMessage()
  Private myServerTime As Date
  ''' <summary>
  ''' Rebuilt from myServerOpenOrders on every refresh. The change methods look orders up here by
  ''' order ID.
  ''' </summary>
  Private myCurrentOpenOrders As New OrderCollection
  Private myServerClosedOrders As garletra.trade.Order()
  ''' <summary>
  ''' 1000 ms is both the target length of one polling cycle and the timeout ServerIsAlive gives
  ''' its call.
  ''' </summary>
  Private Const myServerStatusPollerSleep As Integer = 1000
  ''' <summary>
  ''' Written by the poller under SyncLock FXQuotes. Readers that need a consistent set should
  ''' lock the same object.
  ''' </summary>
  Public FXQuotes As New QuoteSet
  Private myAppName As String
  Private myAppVersion As String
  ''' <summary>
  ''' Bound at construction to the private handlers below.
  ''' </summary>
  Public SetOrderExpiry As New SetOrderExpiryDelegate(AddressOf ChangeOrderExpiry)
  Public SetOrderExit As New SetOrderExitDelegate(AddressOf ChangeOrderExit)
  Public RequestNewOrder As New RequestNewOrderDelegate(AddressOf TradeNewOrder)
  Public RequestTradeClose As New RequestTradeCloseDelegate(AddressOf CloseTrade)

#Region "Property Exposure"
  Public ReadOnly Property AppName() As String
      Get
          Return myAppName
      End Get
  End Property
  Public ReadOnly Property AppVersion() As String
      Get
          Return myAppVersion
      End Get
  End Property
  Public ReadOnly Property ServerTime() As DateTime
      Get
          Return myServerTime
      End Get
  End Property
  Public ReadOnly Property UpdateSpeed() As TimeSpan
      Get
          Return myQuoteUpdateSpeed
      End Get
  End Property
  Public ReadOnly Property Session() As ServerSession
      Get
          Return mySession
      End Get
  End Property
  ''' <summary>
  ''' Returns the current array reference, so a later refresh is seen only by reading the property
  ''' again.
  ''' </summary>
  Public ReadOnly Property ServerOpenOrders() As garletra.trade.Order()
      Get
          Return myServerOpenOrders
      End Get
  End Property
  Public ReadOnly Property ClosedOrders() As garletra.trade.Order()
      Get
          Return myServerClosedOrders
      End Get
  End Property
  Public ReadOnly Property CurrentOpenOrders() As OrderCollection
      Get
          Return myCurrentOpenOrders
      End Get
  End Property
  Public ReadOnly Property ServerMessages() As TradeClientMessage()
      Get
          Return myServerMessages
      End Get
  End Property
#End Region

  Public Sub New(ByVal appName As String, ByVal appVersion As String)
      Dim logName As String
      ' The braced tokens stay in the string for the logger to fill in. For example, appName
      ' "Demo" gives <current dir>\Logs\{yyyy}{mm}{dd}DemoFX_{category}.log.
      logName = Environment.CurrentDirectory + "\Logs\{yyyy}{mm}{dd}" + appName + "FX_{category}"
      myLog = Logger.CreateFileLogger(logName & ".log")
      ' With buffering off, entries are not held back before being written.
      myLog.IsBufferingEnabled = False
      myLog.Open()
      myAppName = appName
      myAppVersion = appVersion
      mySession = New ServerSession("SOFTWARE\" & appName & "\Login")
      ' This instance is only used to print the service's default URL to debug output.
      Dim ws As New TradeService
      Debug.WriteLine("Service : " + ws.Url)

  End Sub
  ''' <summary>
  ''' A Thread that has finished cannot be started again, so a new one is made when none exists or
  ''' the old one has ended. Calling this while the poller runs changes nothing.
  ''' </summary>
  Public Sub StartPoller()
    SyncLock Me
      If myPollerThread Is Nothing Then
        myPollerThread = New Thread(AddressOf ServerPoller)
      Else
        If myPollerThread.IsAlive = False Then myPollerThread = New Thread(AddressOf ServerPoller)
      End If
      If myPollerThread.IsAlive = False Then
        myPollerThread.Name = "ServerPoller"
        myPollerThread.Start()
      End If
    End SyncLock
  End Sub
  ''' <summary>
  ''' Abort raises ThreadAbortException in the poller, and Join waits until its Finally block has
  ''' run. Only then is the field cleared, so StartPoller builds a fresh thread. A thread that had
  ''' already ended keeps its field, and StartPoller replaces it.
  ''' </summary>
  Public Sub StopPoller()
    SyncLock Me
      Debug.WriteLine("Stopping poller")
      If Not myPollerThread Is Nothing Then
        If myPollerThread.IsAlive Then
          myPollerThread.Abort()
          myPollerThread.Join()
          myPollerThread = Nothing
        End If
      End If
    End SyncLock
  End Sub
  ''' <summary>
  ''' Called by the poller only when the status reply asks for messages. A timeout or cancelled
  ''' request raises OnDisconnect. Any other error is only logged and leaves the previous array in
  ''' place.
  ''' </summary>
  Private Sub RefreshServerMessages()
    Dim ws As TradeService = Session.TradeServiceProxy(5000)

    Try
      DebugThreadID("RefreshServerMessages")
      ' SyncLock on Nothing throws, so the first fetch assigns without a lock.
      If myServerMessages Is Nothing Then
        myServerMessages = ws.GetServerMessages(Session.Account.AccountID, Session.Account.WhiteLabelID)
      Else
        SyncLock myServerMessages
          myServerMessages = ws.GetServerMessages(Session.Account.AccountID, Session.Account.WhiteLabelID)
        End SyncLock
      End If
    Catch ex As Net.WebException
      If ex.Status = Net.WebExceptionStatus.Timeout Or ex.Status = Net.WebExceptionStatus.RequestCanceled Then
        Debug.WriteLine(ex.ToString)
        DisconnectHandler(ex, "RefreshClosedOrders")
      Else
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "No comment")
      End If
    Catch ex As Exception
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "No comment")
    End Try
  End Sub
  ''' <summary>
  ''' Same pattern as the message refresh. The list is replaced whole, and timeouts or
  ''' cancellations raise OnDisconnect.
  ''' </summary>
  Private Sub RefreshClosedOrders()
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      DebugThreadID("RefreshClosedOrders")
      If myServerClosedOrders Is Nothing = False Then
        SyncLock myServerClosedOrders
          myServerClosedOrders = ws.GetAllClosedOrders(mySession.Account.AccountID)
        End SyncLock
      Else
        myServerClosedOrders = ws.GetAllClosedOrders(mySession.Account.AccountID)
      End If
    Catch ex As Net.WebException
      If ex.Status = Net.WebExceptionStatus.Timeout Or ex.Status = Net.WebExceptionStatus.RequestCanceled Then
        Debug.WriteLine(ex.ToString)
        DisconnectHandler(ex, "RefrteshClosedOrders")
      Else
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "No comment")
      End If
    Catch ex As Exception
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "No comment")
    End Try
  End Sub
  ''' <summary>
  ''' Fetches the open orders, then clears and rebuilds the collection under its own lock, so
  ''' readers that lock it never see a half-built list. Each order is paired with its currency's
  ''' quote, and the poller has already synced those quotes this cycle.
  ''' </summary>
  Private Sub RefreshOpenOrders()
    Dim ws As TradeService = Session.TradeServiceProxy(5000)

    Try
      DebugThreadID("Engine:RefreshOpenOrders ")
      ' If the call fails, the throw comes before Clear, so both the array and the collection
      ' keep their previous contents.
      myServerOpenOrders = ws.GetAllOpenOrders(mySession.Account.AccountID)
      SyncLock myCurrentOpenOrders
        myCurrentOpenOrders.Clear()
        For Each o As garletra.trade.Order In myServerOpenOrders
          Dim srv_order As Order = New Order(FXQuotes.Quote(o.CCY), o)
          myCurrentOpenOrders.Add(srv_order)
          Debug.WriteLine("Order " & srv_order.OrderID & " added with Prm = " & srv_order.Prm)
        Next
      End SyncLock

    Catch ex As Net.WebException
      If ex.Status = Net.WebExceptionStatus.Timeout Or ex.Status = Net.WebExceptionStatus.RequestCanceled Then
        DisconnectHandler(ex, "RefreshOpenOrders")
      Else
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "RefreshOpenOrders")
      End If
    Catch ex As Exception
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "RefreshOpenOrders")
    End Try

  End Sub
  ''' <summary>
  ''' No event is raised and nothing is logged. Any failure only shows a modal message box on the
  ''' calling thread.
  ''' </summary>
  Public Sub FundAccount(ByVal amount As Integer)
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      ws.FundAccount(Session.Account.AccountID, amount)
    Catch ex As Exception
        MsgBox("Unable to Fund Account online now, please retry", , "Network Error")
    End Try
  End Sub
  ''' <summary>
  ''' The server returns the order as it now stands. The local order and OnOrderExpiryChange
  ''' change only when the returned expiry differs from the local one, so a request that left the
  ''' expiry unchanged raises nothing. Any exception, from the web call or the lookup, goes to
  ''' DisconnectHandler.
  ''' </summary>
  Private Sub ChangeOrderExpiry(ByVal orderID As Integer, ByVal newExpiry As Date)
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      Dim result As garletra.trade.Order = ws.SetExpire(Session.Account.AccountID, orderID, newExpiry)
      Dim currentOrder As Order
      SyncLock myCurrentOpenOrders
        currentOrder = myCurrentOpenOrders.Item(orderID)
      End SyncLock
      SyncLock currentOrder
        If result.Expire <> currentOrder.Expire Then
          ' Expiry is kept in UTC locally and in the event.
          currentOrder.Expire = result.Expire.ToUniversalTime()
          Dim e As New OrderExpiryChangeEventArgs
          e.NewExpiry = result.Expire.ToUniversalTime
          e.OrderID = orderID
          RaiseEvent OnOrderExpiryChange(Me, e)
        End If
      End SyncLock
    Catch ex As Exception
        DisconnectHandler(ex, "ChangeOrderExpiry")
    Finally
    End Try
  End Sub
  ''' <summary>
  ''' Unlike the expiry change, this always copies the server's limits and raises
  ''' OnOrderExitChanged. The values come from the server and may differ from minExit/maxExit as
  ''' requested.
  ''' </summary>
  Private Sub ChangeOrderExit(ByVal orderID As Integer, ByVal minExit As Integer, ByVal maxExit As Integer)
    DebugThreadID("SetOrderExit")
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      Dim result As garletra.trade.Order = ws.SetExit(mySession.Account.AccountID, orderID, minExit, maxExit)
      Dim currentOrder As Order
      SyncLock myCurrentOpenOrders
        currentOrder = myCurrentOpenOrders.Item(orderID)
      End SyncLock
      ' Locking the order keeps readers who lock it from seeing the new MinExit paired with the
      ' old MaxExit.
      SyncLock currentOrder
        currentOrder.MinExit = result.MinExit
        currentOrder.MaxExit = result.MaxExit
      End SyncLock
      Dim e As New OrderExitChangeEventArgs
      e.OrderID = result.OrderID
      e.NewMinExit = result.MinExit
      e.NewMaxExit = result.MaxExit
      RaiseEvent OnOrderExitChanged(Me, e)
    Catch ex As Exception
        DisconnectHandler(ex, "ChangeOrderExit")
    End Try

  End Sub

  ''' <summary>
  ''' Returns what Hello returns, or False on any exception, with a 1000 ms timeout.
  ''' </summary>
  Public Function ServerIsAlive() As Boolean
    Dim ret As Boolean = False
    Dim ws As TradeService = Session.TradeServiceProxy(myServerStatusPollerSleep)
    Try
      ret = ws.Hello
    Catch ex As Exception
        LogExceptionInfo(ex, "ChangeOrderExit")
    End Try
    Return ret
  End Function
  Public Sub LogException(ByVal e As Exception, Optional ByVal msg As String = "No comment")
    LogExceptionInfo(e, msg)
  End Sub
  ''' <summary>
  ''' Logs the server's confirmation and passes the returned order through OnNewOrderResultEvent.
  ''' The open-order collection is not touched here; it only changes through RefreshOpenOrders.
  ''' Any WebException, not only a timeout, raises OnDisconnect, while other errors are just
  ''' logged.
  ''' </summary>
  Private Sub TradeNewOrder(ByVal [type] As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer)
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      Dim result As garletra.trade.Order = ws.NewOrder(Session.Account.AccountID, [type], size, ccy, atPips)
      myLog.Log("New order " & result.OrderID & " confirmed from server for " & result.CCYText & "@" & result.OpenPips.ToString & " Code: " & result.Status.ToString & "/" & result.CloseReason.ToString)
      Dim e As New NewOrderEventArgs
      e.NewOrder = result
      RaiseEvent OnNewOrderResultEvent(Me, e)
    Catch ex As Net.WebException
      Debug.WriteLine(ex.ToString)
      DisconnectHandler(ex, " TradeNewOrder")
    Catch ex As Exception
        Debug.WriteLine(ex.ToString)
        LogExceptionInfo(ex, "TradeNewOrder")
    End Try
  End Sub
  ''' <summary>
  ''' Passes the order returned by the server through OnOrderClosedResultEvent. Only WebException
  ''' is caught, so other errors reach the caller.
  ''' </summary>
  Private Sub xCloseOrder(ByVal orderID As Integer, ByVal closePips As Integer)
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Try
      Dim result As garletra.trade.Order = ws.CloseOrder(Session.Account.AccountID, orderID, closePips)
      Dim e As New NewOrderEventArgs
      e.NewOrder = result
      RaiseEvent OnOrderClosedResultEvent(Me, e)
    Catch ex As Net.WebException
      Debug.WriteLine(ex.ToString)
      DisconnectHandler(ex, "CloseOrder")
    End Try
  End Sub
  ''' <summary>
  ''' Sends the server's CloseTradeResultInfo through OnTradeClosedResultEvent. Only WebException
  ''' is caught, and it raises OnDisconnect.
  ''' </summary>
  Private Sub CloseTrade(ByVal orderID As Integer, ByVal closePips As Integer)
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Dim result As CloseTradeResultInfo

    Try
      Debug.WriteLine("Closing Trade " & orderID)
      result = ws.CloseTrade(mySession.Account.AccountID, orderID, closePips)
      Debug.WriteLine("Result: " & result.Msg)
      Dim e As New TradeClosedEventArgs
      e.CloseTradeResult = result
      RaiseEvent OnTradeClosedResultEvent(Me, e)

    Catch ex As Net.WebException
      Debug.WriteLine(ex.ToString)
      DisconnectHandler(ex, "CloseOrder")
    End Try


  End Sub
  ''' <summary>
  ''' Copies exit limits and a UTC expiry onto the matching local order. IDs not in the collection
  ''' are ignored.
  ''' </summary>
  Private Sub RefreshOrder(ByRef webOrder As garletra.trade.Order)
    If myCurrentOpenOrders.Contains(webOrder.OrderID) Then
      myCurrentOpenOrders.Item(webOrder.OrderID).ChangeMinMaxExit(webOrder.MinExit, webOrder.MaxExit)
      myCurrentOpenOrders.Item(webOrder.OrderID).Expire = webOrder.Expire.ToUniversalTime
    Else
    End If
  End Sub
  ''' <summary>
  ''' Each cycle reads status, syncs quotes, raises OnQuoteUpdate, refreshes orders and messages
  ''' when flagged, then sleeps out the rest of the 1000 ms. The loop ends only after repeated
  ''' failures or when StopPoller aborts the thread.
  ''' </summary>
  Private Sub ServerPoller()
    Dim quoteNo As Integer
    ' One proxy with a 5000 ms timeout is reused for every GetStatus call on this thread.
    Dim ws As TradeService = Session.TradeServiceProxy(5000)
    Dim errCounter As Integer
    Dim lastupdate As Date = DateTime.Now

    errCounter = 0
    Try
      Dim action As String = "Init"
      While True
        lastupdate = Now

        Dim gotnewmessages As Boolean = False
        Dim c As Date = DateTime.Now
        Try
          action = "GetStatus"
          Dim res As AccountStatusInfo = ws.GetStatus
          ' Records the GetStatus round trip, which UpdateSpeed exposes.
          myQuoteUpdateSpeed = Now.Subtract(c)
          ' The lock is taken on the account object being replaced, so it only excludes code
          ' holding that older object.
          SyncLock Session.Account
            Session.Account = res.AccountInfo
          End SyncLock
          Dim ccylist As AccountQuote() = res.Quotes
          If Not res.ServerMsg Is Nothing Then
          End If
          myServerTime = res.ServerTimeUTC.ToUniversalTime
          action = "CCY Update"
          SyncLock FXQuotes
            ' GetUpperBound(0) is -1 for an empty list, so no quote is touched, yet
            ' OnQuoteUpdate still fires.
            For quoteNo = 0 To ccylist.GetUpperBound(0)
               FXQuotes.Quote(ccylist(quoteNo).CCY).SyncWithWebQuote(ccylist(quoteNo))
               myLastQuoteUpdate = Now
            Next
          End SyncLock
          RaiseEvent OnQuoteUpdate(Me, New EventArgs)

          ' When the flag is set, open orders are refreshed before closed ones, then a single
          ' OnOrderUpdate covers both.
          gotnewmessages = res.AccountInfo.OrdersHasChanged
          If gotnewmessages Then
            Debug.WriteLine("Refreshing Orders from ServerStatusPoller " & res.AccountInfo.OrdersHasChanged.ToString)
            action = "RefreshOpenOrders"
            RefreshOpenOrders()
            action = "RefreshClosedOrders"
            RefreshClosedOrders()
            RaiseEvent OnOrderUpdate(Me, New EventArgs)
          Else
            action = "No OrderStatus change"
          End If
          ' Check if we've got new server messages and report them
          If res.GetServerMessages Then
            action = "GetServerMessages"
            Debug.WriteLine("Getting Server Messages at " & Now)
            RefreshServerMessages()
            If Not myServerMessages Is Nothing AndAlso myServerMessages.Length > 0 Then
              Debug.WriteLine("Got new msgs from server, notifying client")
              RaiseEvent OnNewServerMessage(Me, New EventArgs)
            Else
              Debug.WriteLine("No messages on server")
            End If
          Else
            action = "Dont get server messages"
          End If
          'only sleep if shorter than alloted time has passed from lastUpdate to now
          Dim sleepTime As Integer = myServerStatusPollerSleep
          Try
            ' Counts the time since the start of this cycle. If the cycle took 300 ms, the
            ' thread sleeps 700 ms. At exactly 1000 ms it sleeps 0. Above that it sleeps 1 ms.
            Dim elapsed As Integer = CInt(Date.Now.Subtract(lastupdate).TotalMilliseconds)
            If elapsed > myServerStatusPollerSleep Then ' check if sleep equal or longer than sleep-time
              sleepTime = 1
            Else
              sleepTime = myServerStatusPollerSleep - elapsed
            End If
          Catch ex As Exception
              LogExceptionInfo(ex, "myServerStatusPollerSleep")
          Finally
            ' In the Finally block, so the thread still sleeps, by the default 1000 ms, if the
            ' computation throws.
            Thread.Sleep(sleepTime)
          End Try
          ' Reached only after a full cycle succeeds, so only consecutive failures add up.
          errCounter = 0
        Catch ex As Exception
            ' A failed cycle marks every quote not tradeable and tells listeners. Failures one
            ' to three wait 1000 ms and retry. The fourth in a row raises OnDisconnect and ends
            ' the thread, and polling resumes only through StartPoller.
            errCounter = errCounter + 1
            Debug.WriteLine(ex.ToString)
            LogExceptionInfo(ex, action)
            FXQuotes.Tradeable(False)
            RaiseEvent OnQuoteUpdate(Me, New EventArgs)
            If errCounter > 3 Then
              RaiseEvent OnDisconnect(Me, New DisconnectEventArgs(ex, action))
              Exit While
            Else
              Thread.Sleep(myServerStatusPollerSleep)
            End If

        End Try

      End While


    Catch ex As Exception
      ' An Abort from StopPoller arrives here as ThreadAbortException. It is logged, and the
      ' runtime rethrows it when this Catch ends, so the Finally still runs.
      Debug.WriteLine("Quote Poller failed " & ex.ToString)
        LogExceptionInfo(ex, "No comment")
    Finally
      Debug.WriteLine("Quote Poller EXIT")
    End Try
  End Sub
  ''' <summary>
  ''' Logs the error and raises OnDisconnect but does not stop the poller. When a user action
  ''' fails, listeners hear of a disconnect while polling carries on.
  ''' </summary>
  Private Sub DisconnectHandler(ByVal e As Exception, ByVal msg As String)

    Debug.WriteLine(e.ToString)
    LogExceptionInfo(e, msg)
    RaiseEvent OnDisconnect(Me, New DisconnectEventArgs(e, msg))
  End Sub
End Class
