Imports System.Reflection
Imports System.Threading
Imports FXClientControls
Imports FXClientControls.garletra.trade
Imports FXClientControls.garletra.core.ServerCommunication
Imports System.ComponentModel
Imports nspring.Logging

Partial Public Class TradeClientConsole
  Implements FXClientControls.IClientEngineConsole

  Private myTraders() As FXClientControls.CCYTradeControl

  Private mySubZeroCellStyle As C1.Win.C1FlexGrid.CellStyle
  Private myCellStyle As C1.Win.C1FlexGrid.CellStyle

  Private myIsOnline As Boolean = False
  Private myIsOnlineLock As New ReaderWriterLock
  Private myInHelpmode As Boolean = False
  Private myTradeControls As New Collection
  Private myIWantMyOrdersRefreshed As Boolean = False
  Private Const myServerStatusPollerSleep As Integer = 1000 ' ms

  Private myEngine As TradeClientEngine

  Private myBtnBackColor As Color = Color.FromArgb(237, 237, 237)
  Private myBtnForeColor As Color = Color.Black
  Private myBtnHooverBackColor As Color = Color.FromArgb(0, 92, 20)
  Private myBtnHooverForeColor As Color = Color.White

  Public Sub New(ByVal engine As FXClientControls.TradeClientEngine)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Me.myEngine = engine
  End Sub

#Region " Event Handlers "

  ''' <summary>
  ''' Hooks the panels and engine events, restores each panel's trade size, sets the grid sort
  ''' columns, builds the cell styles and shows the account data. It calls SetOnline last, so the
  ''' poller starts only after every handler and style it relies on is in place.
  ''' </summary>
  Private Sub OnForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.CenterToScreen()
    ' All four panels share one buy handler and one sell handler. The currency travels in the
    ' event args, so the handlers do not need to know which panel was clicked.
    AddHandler CCYTrader1.SellClick, AddressOf CCYSellClickHandler
    AddHandler CCYTrader1.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler CCYTrader2.SellClick, AddressOf CCYSellClickHandler
    AddHandler CCYTrader2.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler CCYTrader3.SellClick, AddressOf CCYSellClickHandler
    AddHandler CCYTrader3.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler CCYTrader4.SellClick, AddressOf CCYSellClickHandler
    AddHandler CCYTrader4.BuyClick, AddressOf CCYBuyClickHandler

    ' The engine's quote, order, disconnect and result events are routed to the console's
    ' handlers below. Those handlers only queue work onto the UI thread.
    AddHandler Me.myEngine.OnQuoteUpdate, AddressOf Me.OnQuoteUpdate
    AddHandler Me.myEngine.OnOrderUpdate, AddressOf Me.OnOrderUpdate
    AddHandler myEngine.OnOrderExitChanged, AddressOf Me.OnOrderExitChange
    AddHandler myEngine.OnOrderExpiryChange, AddressOf Me.OnOrderExpiryChange
    AddHandler myEngine.OnDisconnect, AddressOf Me.OnDisconnect
    AddHandler myEngine.OnNewOrderResultEvent, AddressOf Me.OnNewOrderResult
    AddHandler myEngine.OnOrderClosedResultEvent, AddressOf Me.OnOrderClosedResult
    AddHandler myEngine.OnTradeClosedResultEvent, AddressOf Me.OnTradeClosedResult
    AddHandler System.Windows.Forms.Application.ApplicationExit, AddressOf Me.OnApplicationExit

    ' UpdateQuotes walks this collection, so a panel that is not added here never gets prices or
    ' a TradingEnabled update.
    myTradeControls.Add(CCYTrader1)
    myTradeControls.Add(CCYTrader2)
    myTradeControls.Add(CCYTrader3)
    myTradeControls.Add(CCYTrader4)

    With myEngine.Session
      CCYTrader1.TradeCurrencySymbol = .Account.CurrencySymbol
      CCYTrader2.TradeCurrencySymbol = .Account.CurrencySymbol
      CCYTrader3.TradeCurrencySymbol = .Account.CurrencySymbol
      CCYTrader4.TradeCurrencySymbol = .Account.CurrencySymbol
      ' The key is the panel's control name, the same key TradeSizeChangeHandler stores under,
      ' so a size index saved there is read back here.
      CCYTrader1.HandleTradeSizeChange(.GetTradeSize("CCYTrader1", 7))
      CCYTrader2.HandleTradeSizeChange(.GetTradeSize("CCYTrader2", 7))
      CCYTrader3.HandleTradeSizeChange(.GetTradeSize("CCYTrader3", 7))
      CCYTrader4.HandleTradeSizeChange(.GetTradeSize("CCYTrader4", 7))
    End With
    ' DoEvents lets pending messages run after the sizes are applied and before the size-change
    ' handlers are attached.
    System.Windows.Forms.Application.DoEvents()
    ' TradeSizeChange is hooked only after the stored sizes have been applied, so any change
    ' raised while restoring is not written back to the session.
    AddHandler CCYTrader1.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler CCYTrader2.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler CCYTrader3.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler CCYTrader4.TradeSizeChange, AddressOf TradeSizeChangeHandler
    ' These flags only mark the intended sort direction; RefreshOpenOrders and
    ' RefreshClosedOrderGrid call Sort themselves after each rebuild.
    OrderGrid.Cols("cID").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
    ClosedOrderGrid.Cols("cCloseDT").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
    ClosedOrderGrid.Cols("cID").Sort = C1.Win.C1FlexGrid.SortFlags.Descending

    ' define a style for negative numbers
    mySubZeroCellStyle = OrderGrid.Styles.Add("SubZero")
    ' Only ForeColor is defined, so the red text combines with the row's normal or alternate
    ' background instead of replacing it.
    With mySubZeroCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.ForeColor
      .ForeColor = Color.Red
    End With

    ' define a style for cells with a title
    myCellStyle = OrderGrid.Styles.Add("TitleBlack")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.Black
    End With

    ' define a style for cells with titleDark
    myCellStyle = OrderGrid.Styles.Add("TitleDark")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.FromArgb(0, 52, 52)
    End With

    'grey cellstyle
    myCellStyle = OrderGrid.Styles.Add("TitleGrey")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.FromArgb(169, 169, 169)
    End With

    ' update account info
    RefreshAccountInfo()

    ' goonline when all set!
    SetOnline()

  End Sub

  Private Sub OnForm_Closing(ByVal sender As Object, ByVal e As _
    System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' Any answer other than Yes cancels the close and leaves the session running.
    If MsgBox("Exit Pip Trader?", MsgBoxStyle.YesNo, "Exit Pip Trader") <> MsgBoxResult.Yes Then
      e.Cancel = True
    Else
      ' Going offline first logs out and stops the poller, and only then are the click and
      ' engine handlers detached.
      SetOffline("OnForm Closing")
      RemoveHandler CCYTrader1.SellClick, AddressOf CCYSellClickHandler
      RemoveHandler CCYTrader1.BuyClick, AddressOf CCYBuyClickHandler
      RemoveHandler CCYTrader2.SellClick, AddressOf CCYSellClickHandler
      RemoveHandler CCYTrader2.BuyClick, AddressOf CCYBuyClickHandler
      RemoveHandler CCYTrader3.SellClick, AddressOf CCYSellClickHandler
      RemoveHandler CCYTrader3.BuyClick, AddressOf CCYBuyClickHandler
      RemoveHandler CCYTrader4.SellClick, AddressOf CCYSellClickHandler
      RemoveHandler CCYTrader4.BuyClick, AddressOf CCYBuyClickHandler

      RemoveHandler myEngine.OnQuoteUpdate, AddressOf OnQuoteUpdate
      RemoveHandler myEngine.OnOrderUpdate, AddressOf OnOrderUpdate
      RemoveHandler myEngine.OnOrderExitChanged, AddressOf Me.OnOrderExitChange
      RemoveHandler myEngine.OnOrderExpiryChange, AddressOf OnOrderExpiryChange
      RemoveHandler myEngine.OnDisconnect, AddressOf Me.OnDisconnect
      RemoveHandler myEngine.OnNewOrderResultEvent, AddressOf Me.OnNewOrderResult
      RemoveHandler myEngine.OnOrderClosedResultEvent, AddressOf Me.OnOrderClosedResult
      RemoveHandler myEngine.OnTradeClosedResultEvent, AddressOf Me.OnTradeClosedResult
      RemoveHandler System.Windows.Forms.Application.ApplicationExit, AddressOf Me.OnApplicationExit

    End If
  End Sub

#End Region

#Region " Send Messages "

  Private Sub CCYBuyClickHandler(ByVal sender As Object, ByVal e As FXClientControls.TradeClickEventArgs)
    ' The panel supplies size, currency index and pip level; only the order direction differs
    ' between this handler and the sell handler.
    TradeNewOrder(FXOrderType.B, e.Size, e.CCY, e.AtPips)
  End Sub

  Private Sub CCYSellClickHandler(ByVal sender As Object, ByVal e As FXClientControls.TradeClickEventArgs)
    TradeNewOrder(FXOrderType.S, e.Size, e.CCY, e.AtPips)
  End Sub

#End Region

#Region " Event actions and Helper Functions "

#Region " Open Order Grid "

  ''' <summary>clear all rows in the Order grid and OrderList</summary>
  Private Sub ResetOrderGrid()
    Try
      ' Row 0 is the fixed header row, so removing Count - 1 rows from index 1 empties the data
      ' and keeps the captions; with only the header left, the count removed is zero.
      OrderGrid.Rows.RemoveRange(1, OrderGrid.Rows.Count - 1)
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "ResetOrderGrid")
    End Try
  End Sub


  Private Sub AddOrderToGrid(ByVal newOrder As FXClientControls.Order)
    Try
      ' Each new row is inserted at index 1, directly under the header, so adding orders one by
      ' one leaves them in reverse order until RefreshOpenOrders sorts the grid.
      Dim newRow As C1.Win.C1FlexGrid.Row = OrderGrid.Rows.Insert(1)
      Dim newRowNo As Integer = newRow.Index
      ' The Order object itself is kept in the hidden cOrderObject column. Every later read of a
      ' row's order, in editing, clicking and refreshing, fetches it from there.
      OrderGrid.SetData(newRowNo, "cOrderObject", newOrder)
      UpdateOrderGridRow(newRowNo, True)
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "AddOrderToGrid")
    End Try
  End Sub

  Public Sub UpdateOrderGrid()
    ' Recomputes the live columns of every data row from the order stored in it, and is called
    ' on each quote update. Layout is suspended so the grid lays out once at the end.
    OrderGrid.SuspendLayout()
    Try
      Dim i As Integer
      For i = 1 To OrderGrid.Rows.Count - 1  ' skip the title row
        UpdateOrderGridRow(i)
      Next
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "RefreshOrderGridERR: ")
    Finally
      ' ResumeLayout sits in Finally so an error in one row does not leave the grid suspended.
      OrderGrid.ResumeLayout(True)
    End Try
  End Sub

  ''''''''''''''''
  ''' <summary>update a single row with new content from the order</summary>
  ''' <param name="rowNo">the 1 indexed row to refresh</param>
  Private Sub UpdateOrderGridRow(ByVal rowNo As Integer, Optional ByVal isNewRow As Boolean = False)
    Dim order As FXClientControls.Order
    Try
      ' A row number past the end is ignored rather than treated as an error.
      If rowNo < OrderGrid.Rows.Count Then
        order = OrderGrid.GetData(rowNo, "cOrderObject")
      Else
        Exit Sub
      End If
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "RefreshOrderList " & rowNo.ToString)
      Exit Sub
    End Try

    ' Rows whose order is no longer Open keep their last values; they disappear only when
    ' RefreshOpenOrders rebuilds the grid.
    If order.Status = FXClientControls.TradeOrderStatus.Open Then

      ' Fixed fields are written only when the row is created, and quote-driven calls skip them.
      ' An edited limit therefore appears after the engine's order event triggers UpdateOrders,
      ' which rebuilds every row as new.
      If isNewRow Then
        With OrderGrid
          .SetData(rowNo, "cCloseBtn", "Close")
          .SetData(rowNo, "cOrderObject", order)
          .SetData(rowNo, "cStatus", order.Status.ToString)

          .SetData(rowNo, "cCCY", order.CCYText)
          .SetData(rowNo, "cBS", order.BS)
          Dim sTmp As String
          .SetData(rowNo, "cOpen", order.OpenPips.ToString) ' OpenPips
          ' In pip value mode the size is shown divided by 10000, so a size of 1,250,000 is
          ' shown as 125.
          If Main.TradeSizeModePipValue Then
            ' to be value per pip
            .SetData(rowNo, "cSize", Format(order.Size / 10000, "#,##0")) 'size/price per pip in mode pip value
          Else
            .SetData(rowNo, "cSize", Format(order.Size, "#,##0")) 'size/price per pip in mode account
          End If

          ' minexity sign if set!
          If order.MinExit = 0 Then
            ' A zero limit means no limit is set and is shown as an empty cell. ValidateEdit and
            ' OrderGrid_KeyUp both store 0 to clear a limit.
            sTmp = ""
          Else
            sTmp = order.MinExit.ToString
          End If
          .SetData(rowNo, "cMinExit", sTmp)

          ' maxexit sign if set!
          If order.MaxExit = 0 Then
            sTmp = ""
          Else
            sTmp = order.MaxExit.ToString
          End If
          .SetData(rowNo, "cMaxExit", sTmp)

          .SetData(rowNo, "cID", order.OrderID)

        End With
      End If

      ' PL color support
      If order.PL < 0 Then
        ' All three profit columns take their colour from the sign of PL. The style is reset to
        ' Nothing when PL is zero or positive, so an earlier red style does not linger after the
        ' trade turns positive.
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cPL").Index, mySubZeroCellStyle)
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cPLPips").Index, mySubZeroCellStyle)
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cResult").Index, mySubZeroCellStyle)
      Else
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cPL").Index, Nothing)
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cPLPips").Index, Nothing)
        OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols("cResult").Index, Nothing)
      End If

      ' Without a valid quote the live values are replaced by dashes, and both close handlers
      ' refuse to close the trade.
      If order.QuoteIsValid Then
        OrderGrid.SetData(rowNo, "cPLPips", Format(order.PLPip, "#,##0"))
        OrderGrid.SetData(rowNo, "cPL", Format(order.PL, "#,##0"))
        OrderGrid.SetData(rowNo, "cResult", Format(order.Result, "#,##0"))
        OrderGrid.SetData(rowNo, "cClose", order.CurrentPips)  ' CurrentPips
      Else
        OrderGrid.SetData(rowNo, "cPLPips", "--")
        OrderGrid.SetData(rowNo, "cPL", "--")
        OrderGrid.SetData(rowNo, "cResult", "--")
        OrderGrid.SetData(rowNo, "cClose", "--")
      End If

      ' allowing for a day due to TZ differences
      If order.Expire > System.DateTime.UtcNow.AddDays(2) Then
        ' An expiry more than two days ahead is left blank, one between one and two days ahead
        ' gets a + prefix, and anything sooner shows only HH:mm. With UTC now at 10:00, an
        ' expiry 30 hours ahead (16:00 next day) shows as + 16:00.
        OrderGrid.SetData(rowNo, "cExpire", "")
      ElseIf order.Expire > System.DateTime.UtcNow.AddDays(1) Then
        OrderGrid.SetData(rowNo, "cExpire", "+ " & Format(order.Expire, "HH:mm"))
      Else
        OrderGrid.SetData(rowNo, "cExpire", Format(order.Expire, "HH:mm"))
      End If

      ' Costs are rewritten on every update, unlike the fixed fields above.
      OrderGrid.SetData(rowNo, "cPrm", order.Prm)
    End If
  End Sub

  ''''''''''''''''
  ''' <summary>downloads and updates all open orders</summary>
  Private Sub RefreshOpenOrders()
    ' An open cell editor is closed before the rows beneath it are removed.
    If Not OrderGrid.Editor Is Nothing Then
      OrderGrid.FinishEditing(True)
    End If
    System.Diagnostics.Debug.WriteLine("RefreshOpenOrders() running on " & Thread.CurrentThread.Name)

    OrderGrid.SuspendLayout()
    Try
      ResetOrderGrid()
      Dim openOrders As FXClientControls.OrderCollection
      ' The engine's open-order collection is read under its own lock. Each entry is a key/value
      ' pair whose Value is the Order added to the grid.
      SyncLock myEngine.CurrentOpenOrders
        openOrders = myEngine.CurrentOpenOrders
        For Each order As DictionaryEntry In openOrders
          AddOrderToGrid(DirectCast(order.Value, FXClientControls.Order))
        Next
      End SyncLock
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    Finally
      ' Sorting by cID descending puts the highest trade ID first, undoing the reverse order
      ' left by inserting every row at index 1.
      OrderGrid.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, OrderGrid.Cols("cID").Index)
      OrderGrid.ResumeLayout(True)
      ' DoEvents lets pending paint and input messages run before the caller's next refresh
      ' step.
      System.Windows.Forms.Application.DoEvents()
    End Try
  End Sub

  ''''''''''''''''
  ''' <summary>do not allow changes of row/col selection if editing a cell</summary>
  Private Sub OrderGrid_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles OrderGrid.BeforeSelChange
    If Not OrderGrid.Editor Is Nothing Then
      e.Cancel = True
    End If
  End Sub

  ''''''''''''''''
  ''' <summary>do not allow changes of row/col selection if editing a cell</summary>
  Private Sub OrderGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles OrderGrid.BeforeRowColChange
    If Not OrderGrid.Editor Is Nothing Then
      e.Cancel = True
    End If
  End Sub

  ''''''''''''''''
  ''' <summary>do not allow changes of row/col selection if editing a cell</summary>
  Private Sub OrderGrid_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles OrderGrid.BeforeMouseDown
    If Not OrderGrid.Editor Is Nothing Then
      e.Cancel = True
    End If
  End Sub

  ''''''''''''''''
  ''' <summary>Validate the edit field for the specified Column</summary>
  Private Sub OrderGrid_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles OrderGrid.ValidateEdit
    ' Runs before the edited text is committed. The typed value is checked against the row's
    ' live order and, when it passes, written straight into that Order object;
    ' OrderGrid_AfterEdit then sends the updated fields to the server.
    System.Diagnostics.Debug.WriteLine("OrderGrid_ValidateEdit")
    Try
      Dim strEdit As String
      Dim minmax As Integer
      Dim dtExpire As System.DateTime = Now
      Dim order As FXClientControls.Order
      Dim doCancel As Boolean = False

      strEdit = OrderGrid.Editor.Text
      order = OrderGrid.GetData(e.Row, "cOrderObject")

      ' The rule is chosen by column name, so moving columns in the designer does not change
      ' which rule applies.
      Select Case OrderGrid.Cols.Item(e.Col).Name
        Case "cMinExit"
          If IsNumeric(OrderGrid.Editor.Text) Then
            minmax = CInt(OrderGrid.Editor.Text)
            ' A min exit must lie below the current pips. With current at 1350, entering 1340 is
            ' stored, while 1350 or 1360 raises the error shown by the Catch block.
            If minmax < order.CurrentPips Then
              order.MinExit = minmax
              doCancel = True
            Else
              Throw New ArgumentException("MinExit can not be larger than or equal to Current")
            End If
          Else
            'IF NO VALUE - RESET
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              ' minmax is still its default 0 here, so clearing the cell stores 0, which
              ' UpdateOrderGridRow later shows as blank.
              order.MinExit = minmax
              doCancel = True
            Else
              ' The rejected text is cleared from the editor before the error is raised.
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & strEdit & "), please use digits only!")
            End If
          End If
        Case "cMaxExit"
          If IsNumeric(OrderGrid.Editor.Text) Then
            minmax = CInt(OrderGrid.Editor.Text)
            ' A max exit must lie above the current pips. With current at 1350, 1360 is accepted
            ' and 1350 is rejected.
            If minmax > order.CurrentPips Then
              order.MaxExit = minmax
              doCancel = True
            Else
              Throw New ArgumentException("MaxExit can not be less than or equal to Current")
            End If
          Else
            'IF NO VALUE - RESET
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              order.MaxExit = minmax
              doCancel = True
            Else
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & strEdit & "), please use digits only!")
            End If
          End If
        Case "cExpire"
          If IsDate(OrderGrid.Editor.Text) Then
            ' A time typed without a date parses onto today's date. If that is already before
            ' the server time, it moves to the next day, so with the server at 22:00, entering
            ' 08:00 gives 08:00 tomorrow.
            dtExpire = DateTime.Parse(OrderGrid.Editor.Text)
            If dtExpire < myEngine.ServerTime Then
              dtExpire = dtExpire.AddDays(1)
            End If
            order.Expire = dtExpire
            doCancel = True
          Else
            'IF NO VALUE - RESET
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              ' A cleared expiry is stored as Main.DateMax in universal time.
              order.Expire = Main.DateMax.ToUniversalTime
              doCancel = True
            Else
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & strEdit & "), please use digits only!")
            End If
          End If
        ' cSMS has no rule, so an edit there leaves doCancel False and is cancelled.
        Case "cSMS"
      End Select

      ' doCancel is True only when a value was accepted. e.Cancel therefore ends up False for
      ' accepted edits and True for everything else.
      e.Cancel = Not doCancel

    Catch ex As Exception
      ' Any exception, including the ArgumentExceptions thrown above, is shown to the user and
      ' keeps the cell from being committed.
      MsgBox(ex.Message, MsgBoxStyle.OKOnly, "Error")
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      e.Cancel = True
      myEngine.LogException(ex, "CancelEdit")
    Finally
      System.Diagnostics.Debug.WriteLine("e.Cancel = " & e.Cancel)
    End Try
  End Sub

  ''''''''''''''''
  ''' <summary>close order with doubleclick on trade currency</summary>
  Private Sub OrderGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderGrid.DoubleClick
    Try
      ' Double-clicking the currency cell of a data row requests a close the same way the Close
      ' button does in OrderGrid_Click, but without that handler's log line.
      If OrderGrid.Col = OrderGrid.Cols("cCCY").Index And OrderGrid.Row > 0 Then
        OrderGrid.Cursor = Cursors.WaitCursor
        Dim order As FXClientControls.Order
        Try
          order = OrderGrid.GetData(OrderGrid.Row, "cOrderObject")
          If Not order.QuoteIsValid Then
            MsgBox("The current market information is unreliable and we are therefore unable to close this trade.", _
              MsgBoxStyle.OKOnly, "Market information unreliable")
            ' Exit Sub inside the Try still runs the outer Finally, which resets the cursor.
            Exit Sub
          End If
        Catch ex As Exception
          System.Diagnostics.Debug.WriteLine(ex.ToString)
          myEngine.LogException(ex, "No comment")
          OrderGrid.Cursor = Cursors.Default
          Exit Sub
        End Try


        ' The array is passed positionally to RequestTradeClose: the order ID first, then the
        ' current pips as the closing level.
        Dim args(1) As Object
        args(0) = order.OrderID
        args(1) = order.CurrentPips

        Try
          ' BeginInvoke queues the call on the form's UI thread and returns at once. The outcome
          ' arrives later through OnTradeClosedResult or OnOrderClosedResult.
          BeginInvoke(myEngine.RequestTradeClose, args)
        Catch ex As System.Net.WebException
          System.Diagnostics.Debug.WriteLine(ex.ToString)
          myEngine.LogException(ex, "No comment")
        End Try
      End If
      ' Selection returns to row 1, column 1, so the clicked cell does not stay current.
      OrderGrid.Select(1, 1, False)
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    Finally
      OrderGrid.Cursor = Cursors.Default
    End Try

  End Sub

  ''''''''''''''''
  ''' <summary>sends the edited exit or expiry of an order to the server</summary>
  Private Sub OrderGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles OrderGrid.AfterEdit
    ' Runs after ValidateEdit has already written the accepted value into the row's Order, so
    ' the order's fields, not the editor text, are what is sent.
    Dim order As FXClientControls.Order = OrderGrid.GetData(e.Row, "cOrderObject")

    Try
      System.Diagnostics.Debug.WriteLine("OrderGrid_AfterEdit")

      Dim objCol As String

      objCol = OrderGrid.Cols(e.Col).Name
      Select Case objCol
        Case "cMinExit", "cMaxExit"
          ' Both limits are always sent together, so changing one resends the other unchanged.
          myEngine.SetOrderExit.Invoke(order.OrderID, order.MinExit, order.MaxExit)
        Case "cExpire"
          ' Convert to local time since the server expects
          ' to receive the local time back.
          myEngine.SetOrderExpiry.Invoke(order.OrderID, order.Expire.ToLocalTime())
        Case "cSMS"
      End Select
    Catch ex As Exception
      myEngine.LogException(ex, "OrderGrid_AfterEdit")
    Finally
      myIWantMyOrdersRefreshed = True ' allow me to refresh an update
      OrderGrid.Select(1, 1, False)
    End Try
  End Sub

  ''''''''''''''''
  ''' <summary>delete key deletes value in cMinExit, cMaxExit and cExpire</summary>
  Private Sub OrderGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OrderGrid.KeyUp
    ' Delete or Backspace on an editable column clears the limit or expiry on the server
    ' directly, without going through ValidateEdit. The grid shows the change once the engine
    ' reports it and UpdateOrders rebuilds the rows.
    System.Diagnostics.Debug.WriteLine("OrderGridKeyUp at row/col " & OrderGrid.Row & "/" & OrderGrid.Col)
    Try
      Dim order As FXClientControls.Order
      ' reset value on DEL or BACKSPACE
      If OrderGrid.Cols.Item(OrderGrid.Col).AllowEditing And (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back) Then
        order = OrderGrid.GetData(OrderGrid.Row, "cOrderObject")
        Select Case OrderGrid.Cols.Item(OrderGrid.Col).Name
          Case "cMinExit"
            ' Sending 0 clears the min exit while keeping the current max exit; the next case
            ' does the reverse.
            myEngine.SetOrderExit.Invoke(order.OrderID, 0, order.MaxExit)
          Case "cMaxExit"
            myEngine.SetOrderExit.Invoke(order.OrderID, order.MinExit, 0)
          Case "cExpire"
            ' Clearing the expiry sends Main.DateMax converted to local time, the same
            ' local-time convention OrderGrid_AfterEdit uses.
            myEngine.SetOrderExpiry.Invoke(order.OrderID, Main.DateMax.ToLocalTime())
          Case "cSMS"
        End Select
      End If
    Catch ex As Exception
      myEngine.LogException(ex, "OrderGridKeyUp")
    Finally
      myIWantMyOrdersRefreshed = True ' allow me to refresh an update
      OrderGrid.Select(1, 1, False)
    End Try
  End Sub

#End Region

#Region " Account info "

  ''' <summary>
  ''' Blanks the account labels while offline so old figures are not shown.
  ''' </summary>
  Private Sub ResetAccountInfo()
    lblAccountNo.Text = ""
    lblBalance.Text = ""
    lblEquity.Text = ""
    lblMaxTrade.Text = ""
    lblOpenPL.Text = ""
  End Sub
  ''' <summary>
  ''' Reads the session account and formats each figure with thousands separators and no decimals,
  ''' so 12345.6 shows as 12,346. Because UpdateQuotes calls this on every quote update, the
  ''' title-bar clock advances with the quotes.
  ''' </summary>
  Private Sub RefreshAccountInfo()
    Dim myPL As Integer
    Try
      With myEngine.Session.Account
        lblAccountNo.Text = .AccountNo.ToString
        lblBalance.Text = Format(.Balance, "#,##0")
        lblEquity.Text = Format(.Equity, "#,##0")
        lblMaxTrade.Text = Format(.MaxTrade, "#,##0")
        ' OpenPL is converted to Integer first, so the sign test and the label both use the
        ' converted value.
        myPL = .OpenPL
        If myPL < 0 Then
          lblOpenPL.ForeColor = Color.Red
        Else
          lblOpenPL.ForeColor = Color.Black
        End If
        lblOpenPL.Text = Format(myPL, "#,##0")
        ' The caption shows the engine's server time followed by UTC.
        Me.Text = "Pip Trader " & myEngine.ServerTime.ToString("dd.MM.yyyy HH:mm:ss") & " UTC"
      End With
    Catch exp As Exception
      System.Diagnostics.Debug.WriteLine(exp.ToString)
      myEngine.LogException(exp, "Refresh AccountInfo: ")
    End Try
  End Sub

#End Region

#Region " Send Server request "

  ''' <summary>
  ''' Packs the order parameters in the positional order RequestNewOrder expects and queues the
  ''' call with BeginInvoke, so the panel's click handler returns before the request is made. The
  ''' result comes back through OnNewOrderResult.
  ''' </summary>
  Private Sub TradeNewOrder(ByVal type As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer)

    Try
      Dim args(3) As Object
      args(0) = type
      args(1) = size
      args(2) = ccy
      args(3) = atPips
      BeginInvoke(myEngine.RequestNewOrder, args)
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    End Try
  End Sub

#End Region

#End Region

#Region " Client State tracking "

  Private Sub SetOffline(ByVal reason As String)
    Try
      ' Marks the session offline, swaps the menu state, logs out, disables the trading panels
      ' and the open grid, and blanks the account labels.
      myEngine.Session.IsOnline = False
      System.Diagnostics.Debug.WriteLine("Client going offline")
      mnuMainLogin.Enabled = True
      ' Logout is enabled exactly when login is not; SetOnline keeps the same pairing.
      mnuMainLogout.Enabled = Not mnuMainLogin.Enabled
      Try
        ' A failing logout is logged and ignored, so the rest of the UI is still disabled.
        myEngine.Session.Logout()
      Catch ex As Exception
        myEngine.LogException(ex, "No comment")
      End Try
      CCYTrader1.Enabled = False
      CCYTrader2.Enabled = False
      CCYTrader3.Enabled = False
      CCYTrader4.Enabled = False
      OrderGrid.Enabled = False

      ' reset info
      ResetAccountInfo()
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    Finally
      ' The poller is stopped in Finally, so it stops even when an earlier step throws.
      myEngine.StopPoller()
    End Try
  End Sub

  Private Sub SetOnline()
    ' Mirror of SetOffline. The poller is started last, after the panels and grid are enabled
    ' and the session flag is set, so the first updates land on an enabled UI.
    Try
      System.Diagnostics.Debug.WriteLine("Client verified Online " & myEngine.Session.Account.AccountID.ToString)
      mnuMainLogin.Enabled = False
      mnuMainLogout.Enabled = Not mnuMainLogin.Enabled
      CCYTrader1.Enabled = True
      CCYTrader2.Enabled = True
      CCYTrader3.Enabled = True
      CCYTrader4.Enabled = True
      OrderGrid.Enabled = True
      myIWantMyOrdersRefreshed = True ' allow me to refresh an update
      myEngine.Session.IsOnline = True
      myEngine.StartPoller()
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    End Try
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMainBottomLeft.Click
    Try
      ' Opens the help page in the default browser with the account number in the query string;
      ' if the browser cannot be started, a message is shown instead.
      System.Diagnostics.Process.Start("http://www.fxdesk.example/platform/trader-help.aspx?acc=" & myEngine.Session.Account.AccountNo.ToString)
    Catch ex As Exception
      MsgBox("Unable to open our help page in your default browser. Please verify that you can browse to www.fxdesk.example and retry the operation.", _
        MsgBoxStyle.OKOnly, "Unable to open default browser")
    End Try
    myTabs.Focus()
  End Sub

  Private Sub btnChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMainBottomRight.Click
    ' Prompts twice for a new password. An empty first entry, which is also what InputBox
    ' returns on Cancel, aborts; a mismatch shows a message without calling the server.
    Try
      Dim sPwd As String
      Dim sPwd2 As String
      Dim bOK As Boolean = False

      sPwd = InputBox("New Password", "Change Password")
      If Len(sPwd & "") < 1 Then
        ' user abort
        Exit Sub
      End If
      sPwd2 = InputBox("Repeat New Password", "Change Password Verification")
      If sPwd = sPwd2 Then
        ' On a match, the account ID and new password are sent through the session's service
        ' proxy, created with the argument 5000.
        bOK = myEngine.Session.TradeServiceProxy(5000).UpdateAccount(myEngine.Session.Account.AccountID, sPwd, "")
        If Not bOK Then MsgBox("Unable to change Password now, please retry", MsgBoxStyle.OKOnly, "Change Password Failed")
      Else
        MsgBox("Unable to verify New Password", MsgBoxStyle.OKOnly, "Change Password Failed")
      End If

    Catch ex As Exception
      MsgBox("Unable to change Password now, please retry", MsgBoxStyle.OKOnly, "Change Password Failed")

    End Try
  End Sub

#End Region

#Region " Closed Order Grid "

  Private Sub RefreshClosedOrderGrid()
    ' Rebuilds the closed-trades grid from the engine's ClosedOrders array. The Exit Sub on
    ' Nothing still runs Finally, so the grid is left empty but sorted and laid out again.
    ClosedOrderGrid.SuspendLayout()
    Try
      ClosedOrderGrid.Rows.RemoveRange(1, ClosedOrderGrid.Rows.Count - 1)
      If myEngine.ClosedOrders Is Nothing Then
        Exit Sub
      End If

      Dim closedOrders() As FXClientControls.garletra.trade.Order
      ' The array reference is taken under the engine's lock on ClosedOrders, and the rows are
      ' built from it afterwards.
      SyncLock myEngine.ClosedOrders
        closedOrders = myEngine.ClosedOrders
      End SyncLock
      For Each order As FXClientControls.garletra.trade.Order In closedOrders
        AddWebClosedOrderToGrid(order)
      Next
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "RefreshClosedOrderGrid")
    Finally
      ' Sorting uses the hidden cSortCol DateTime column because the visible close column holds
      ' text such as 14:05 or 12. Mar, which would not sort by time.
      ClosedOrderGrid.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, ClosedOrderGrid.Cols("cSortCol").Index)
      ClosedOrderGrid.ResumeLayout(True)
      System.Windows.Forms.Application.DoEvents()
    End Try
  End Sub

  Private Sub AddWebClosedOrderToGrid(ByVal order As FXClientControls.garletra.trade.Order)
    Try
      ' Each closed order is inserted at row 1 and filled with display text, while the hidden
      ' cSortCol keeps the raw close time for ordering.
      Dim newRow As C1.Win.C1FlexGrid.Row = ClosedOrderGrid.Rows.Insert(1)
      Dim newRowNo As Integer = newRow.Index

      With ClosedOrderGrid
        .SetData(newRowNo, "cStatus", order.Status.ToString)

        .SetData(newRowNo, "cCCY", order.CCYText)
        .SetData(newRowNo, "cBS", order.BS)
        .SetData(newRowNo, "cOpen", order.OpenPips.ToString)
        .SetData(newRowNo, "cClose", order.ClosePips.ToString)
        ' The same pip value mode rule as the open grid applies: the size is divided by 10000
        ' for display.
        If Main.TradeSizeModePipValue Then
          ' to be value per pip
          .SetData(newRowNo, "cSize", Format(order.Size / 10000, "#,##0")) 'size/price per pip in mode pip value
        Else
          .SetData(newRowNo, "cSize", Format(order.Size, "#,##0")) 'size/price per pip in mode account
        End If

        .SetData(newRowNo, "cProfit", Format(order.PL, "#,##0"))
        ' Profit and net result are coloured separately, each by its own sign.
        If order.PL < 0 Then
          .SetCellStyle(newRowNo, .Cols("cProfit").Index, mySubZeroCellStyle)
        Else
          .SetCellStyle(newRowNo, .Cols("cProfit").Index, Nothing)
        End If
        .SetData(newRowNo, "cPrm", order.Prm)

        .SetData(newRowNo, "cResult", Format(order.Result, "#,##0"))
        .SetData(newRowNo, "cID", order.OrderID)
        If order.Result < 0 Then
          .SetCellStyle(newRowNo, .Cols("cResult").Index, mySubZeroCellStyle)
        Else
          .SetCellStyle(newRowNo, .Cols("cResult").Index, Nothing)
        End If
        ' The Expire reason is shown as Expiry; every other reason shows its enum name.
        If order.CloseReason = FXClientControls.garletra.trade.FXOrderCloseReason.Expire Then
          .SetData(newRowNo, "cReason", "Expiry")
        Else
          .SetData(newRowNo, "cReason", order.CloseReason.ToString)
        End If

        ' A trade opened before today's UTC date shows its day and month, and one opened today
        ' shows only its time. The close time below follows the same rule.
        If order.OpenDT.ToUniversalTime.Date < System.DateTime.UtcNow.Date Then
          .SetData(newRowNo, "cOpenDT", Format(order.OpenDT.ToUniversalTime.Date(), "dd. MMM"))
        Else
          .SetData(newRowNo, "cOpenDT", Format(order.OpenDT.ToUniversalTime, "HH:mm"))
        End If

        If order.CloseDT.ToUniversalTime.Date < System.DateTime.UtcNow.Date Then
          .SetData(newRowNo, "cCloseDT", Format(order.CloseDT.ToUniversalTime.Date(), "dd. MMM"))
        Else
          .SetData(newRowNo, "cCloseDT", Format(order.CloseDT.ToUniversalTime, "HH:mm"))
        End If

        ' store orderCloseDT type datetime for true sort ONLY
        .SetData(newRowNo, "cSortCol", order.CloseDT)
      End With
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "AddClosedOrderOrderToGrid : " & order.OrderID.ToString)
    End Try
  End Sub

#End Region

  Private Sub btnOpenAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMainTopLeft.Click
    Try
      ' Opens the cash-in page in the default browser with the account number in the query
      ' string.
      System.Diagnostics.Process.Start("http://www.fxdesk.example/platform/cash-in.aspx?acc=" & myEngine.Session.Account.AccountNo.ToString)
    Catch ex As Exception
      MsgBox("Unable to open our Account page in your default browser. Please verify that you can browse to www.fxdesk.example and retry the operation.", _
        MsgBoxStyle.OKOnly, "Unable to open default browser")
    End Try
    myTabs.Focus()
  End Sub

  ''''''''''''''''
  ''' <summary>log pips and profits for an specific FXClientControls.Order object</summary>
  Private Function OrderProfitLogStr(ByRef o As FXClientControls.Order) As String
    ' Produces ID :open/close/current/PL pips/PL/result, for example 123
    ' :1350/0/1362/12/120/110, used in the log line written when the Close button is clicked.
    Return o.OrderID.ToString & " :" & o.OpenPips.ToString & "/" & o.ClosePips.ToString & "/" & o.CurrentPips.ToString & "/" & o.PLPip.ToString & "/" & o.PL.ToString & "/" & o.Result.ToString
  End Function

  ''''''''''''''''
  ''' <summary>log pips and profits for an specific FXClientControls.garletra.trade.Order object</summary>
  Private Function OrderProfitLogStr(ByRef o As FXClientControls.garletra.trade.Order) As String
    ' Same layout without the current pips; this overload formats the server's close results in
    ' OnOrderClosedResult.
    Return o.OrderID.ToString & " :" & o.OpenPips.ToString & "/" & o.ClosePips.ToString & "/" & o.PLPip.ToString & "/" & o.PL.ToString & "/" & o.Result.ToString
  End Function

#Region " User interface updates "

  Private Sub UpdateQuotes()
    ' Runs on the UI thread, queued by OnQuoteUpdate. Each panel gets the sell and buy pips for
    ' its own currency index and is enabled for trading only while that quote is valid; the
    ' account labels and the open grid's live columns are then refreshed from the same engine
    ' state.
    Main.DebugThreadID("UpdateQuotes")

    Dim myCCY As Integer
    For Each trader As FXClientControls.CCYTradeControl In myTradeControls
      myCCY = trader.CCY
      trader.PipValues(myEngine.FXQuotes.Quote(myCCY).SellPips, myEngine.FXQuotes.Quote(myCCY).BuyPips, True)
      trader.TradingEnabled = myEngine.FXQuotes.Quote(myCCY).Valid
    Next
    RefreshAccountInfo()
    UpdateOrderGrid()
    System.Windows.Forms.Application.DoEvents()
  End Sub

  Private Sub UpdateOrders()
    ' A full rebuild after any order change: open trades first, then closed trades, with
    ' DoEvents between steps so the form keeps painting. The history chart makes its own server
    ' call, so it is refreshed only while its tab is showing.
    Main.DebugThreadID("UpdateOrders")

    RefreshOpenOrders()
    System.Windows.Forms.Application.DoEvents()
    RefreshClosedOrderGrid()
    System.Windows.Forms.Application.DoEvents()

    If myTabs.SelectedTab.Text = "History" Then
      RefreshTradeHistoryChart()
    End If


  End Sub

  Private Sub RefreshTradeHistoryChart()
    Try


      ' Fetches the account's result history from the server on every call and plots the running
      ' result against each point's index.
      Dim tradeService As TradeService = myEngine.Session.TradeServiceProxy(5000)
      Dim HistoryPoints As TradeHistoryPoint()
      HistoryPoints = tradeService.GetTradeHistory(myEngine.Session.Account.AccountID)
      ' Repaint stays off while the series and axes are rebuilt and is turned back on at the
      ' end, so the chart draws once.
      TradeHistoryChart.Repaint = False
      TradeHistoryChart.Cursor = Cursors.WaitCursor

      Dim ya As C1.Win.C1Chart.Axis = TradeHistoryChart.ChartArea.AxisY
      ya.Thickness = 1
      ya.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
      ya.AnnoFormatString = "####0"
      ya.GridMajor.Color = Color.DarkGray
      ya.GridMajor.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
      ya.GridMajor.Visible = True
      TradeHistoryChart.ChartArea.PlotArea.Boxed = True
      ' The points go into the first series of the first chart group, as defined in the
      ' designer's PropBag.
      Dim ds As C1.Win.C1Chart.ChartDataSeries = TradeHistoryChart.ChartGroups(0).ChartData.SeriesList(0)
      ds.X.Clear()
      ds.Y.Clear()
      ds.X.Length = HistoryPoints.Length
      ds.Y.Length = HistoryPoints.Length
      Dim point As TradeHistoryPoint
      Dim i As Integer
      For i = 0 To HistoryPoints.GetUpperBound(0)
        point = HistoryPoints(i)
        Try
          ' X is the point index, so trades are evenly spaced regardless of their close times;
          ' dates appear only as value labels.
          ds.X.Add(i)
          ds.Y.Add(point.RunningResult)
        Catch ex As Exception
          System.Diagnostics.Debug.WriteLine(ex.ToString)
        End Try
      Next

      'Set up the X axis
      Dim xa As C1.Win.C1Chart.Axis = TradeHistoryChart.ChartArea.AxisX
      xa.ValueLabels.Clear()
      xa.GridMajor.Color = Color.DarkGray
      xa.GridMajor.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
      xa.GridMajor.Visible = True
      xa.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
      ' The step limits the axis to at most seven labels. With 20 points the upper bound is 19
      ' and the step is 19 \ 6 + 1 = 4, giving labels at 0, 4, 8, 12 and 16; with no points the
      ' step is 1 and the loop does not run.
      For i = 0 To HistoryPoints.GetUpperBound(0) Step HistoryPoints.GetUpperBound(0) \ 6 + 1
        Dim vlm As C1.Win.C1Chart.ValueLabel = TradeHistoryChart.ChartArea.AxisX.ValueLabels.AddNewLabel()
        vlm.Text = HistoryPoints(i).CloseDT.ToString("dd.MM.yy")
        vlm.NumericValue = i
      Next
      TradeHistoryChart.ChartArea.AxisY.AutoMax = True
      TradeHistoryChart.ChartArea.AxisY.AutoMin = True

      TradeHistoryChart.Repaint = True
      TradeHistoryChart.Refresh()
      System.Diagnostics.Debug.WriteLine("Chart updated : " & Now().ToString)
    Catch ex As Exception
      ' Errors only go to debug output; Finally still resets the cursor.
      System.Diagnostics.Debug.WriteLine(ex.ToString)
    Finally
      TradeHistoryChart.Repaint = True
      TradeHistoryChart.Cursor = Cursors.Default
    End Try

  End Sub

#End Region

#Region " Engine callbacks "

  Public Delegate Sub DisconnectedDelegate(ByVal e As DisconnectEventArgs)
  ' ^ used when invoking Disconnected

  ''''''''''''''''
  ''' <summary>Handles the Disconnect</summary>
  ''' <remarks>method accepts 1 parameter</remarks>
  Private Sub Disconnected(ByVal e As DisconnectEventArgs)
    ' time of the last reconnect attempt
    Static myLastHit As DateTime = DateTime.MaxValue

    ' Runs on the UI thread, queued by OnDisconnect. myLastHit keeps the time of the previous
    ' call: it starts at DateTime.MaxValue, is pulled down to now on the first call and is set
    ' to now again in Finally.
    Try
      ' Quotes are redrawn first, so the panels and grid show the engine's current quote state
      ' before any dialog appears.
      UpdateQuotes()
      Main.DebugThreadID("Disconnected")
      If myLastHit > Now() Then
        myLastHit = Now()
      End If
      System.Diagnostics.Debug.WriteLine("Try to reconnect")
      If myEngine.ServerIsAlive Then
        ' On the first call myLastHit has just been set to now, so the difference is 0 and the
        ' message-and-exit branch runs. A later disconnect more than a minute, as DateDiff
        ' counts it, after the previous one restarts the poller instead.
        If DateDiff(DateInterval.Minute, myLastHit, Now()) > 1 Then
          myEngine.StartPoller()
          ' The sleep blocks the UI thread for myServerStatusPollerSleep milliseconds after the
          ' poller is restarted.
          System.Threading.Thread.Sleep(myServerStatusPollerSleep)
        Else
          MsgBox("Connection with server lost. Please restart the platform to update your connection.", MsgBoxStyle.OKOnly, "Network Error")
          System.Windows.Forms.Application.Exit()
        End If
      Else
        ' When the server does not answer at all, the application exits after the message.
        MsgBox("Unable to reach server, please retry later", MsgBoxStyle.OKOnly, "Server unreachable")
        System.Windows.Forms.Application.Exit()
      End If

    Catch ex As Exception
      ' Exceptions here are logged through Main.LogExceptionInfo rather than through the engine.
      FXClientControls.Main.LogExceptionInfo(ex, "Disconnect")
    Finally
      myLastHit = Now()
    End Try
  End Sub

  Public Delegate Sub OrderExitChangedDelegate(ByVal orderID As Integer, ByVal newMin As Integer, ByVal newMax As Integer)
  ' ^ used when invoking this method

  ''' <summary>receive trading tick for FXClientControls.garletra.trade.Order with new exit</summary>
  Private Sub OrderExitChanged(ByVal orderID As Integer, ByVal newMin As Integer, ByVal newMax As Integer)
    ' Only writes debug output; grid updates for exit changes go through OnOrderExitChange and
    ' UpdateOrders.
    Main.DebugThreadID("OrderExitChanged")
    System.Diagnostics.Debug.WriteLine("Exit: " & orderID & "/" & newMin & "/" & newMax)
  End Sub

  Public Delegate Sub OrderExpiryChangedDelegate(ByVal orderid As Integer, ByVal newExpiry As System.DateTime)
  ' ^ used when invoking this method
  ''' <summary>receive trading tick for FXClientControls.garletra.trade.Order with new expiry</summary>
  Private Sub OrderExpiryChanged(ByVal orderid As Integer, ByVal newExpiry As System.DateTime)
    System.Diagnostics.Debug.WriteLine("Expiry for " & orderid.ToString & " confirmed to " & newExpiry.ToString)
  End Sub

  ''' <summary>
  ''' The engine event handlers below only hand work to the UI thread with BeginInvoke and return
  ''' at once; the grids are touched only by the queued methods.
  ''' </summary>
  Public Sub OnOrderExitChange(ByVal sender As Object, ByVal e As OrderExitChangeEventArgs) Implements FXClientControls.IClientEngineConsole.OnOrderExitChange
    Main.DebugThreadID("OnOrderExitChange")
    BeginInvoke(CType(AddressOf UpdateOrders, MethodInvoker))
  End Sub

  Public Sub OnOrderExpiryChange(ByVal sender As Object, ByVal e As OrderExpiryChangeEventArgs) Implements FXClientControls.IClientEngineConsole.OnOrderExpiryChange
    Main.DebugThreadID("OnOrderExitChange")
    ' Expiry changes trigger the same full rebuild as exit changes.
    BeginInvoke(CType(AddressOf UpdateOrders, MethodInvoker))
  End Sub

  Public Sub OnOrderUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Implements FXClientControls.IClientEngineConsole.OnOrderUpdate
    Main.DebugThreadID("OnOrderUpdate")
    ' Any order update rebuilds both grids rather than patching single rows.
    BeginInvoke(CType(AddressOf UpdateOrders, MethodInvoker))
  End Sub

  Public Sub OnServerMessage(ByVal sender As Object, ByVal e As ServerMessageEventArgs) Implements FXClientControls.IClientEngineConsole.OnServerMessage
  End Sub

  Public Sub OnQuoteUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Implements FXClientControls.IClientEngineConsole.OnQuoteUpdate
    Main.DebugThreadID("QuoteChange")
    ' Each quote update queues its own UpdateQuotes call, and queued calls run one after another
    ' on the UI thread.
    BeginInvoke(CType(AddressOf UpdateQuotes, MethodInvoker))
  End Sub

  Public Sub OnDisconnect(ByVal sender As Object, ByVal e As FXClientControls.DisconnectEventArgs) Implements FXClientControls.IClientEngineConsole.OnDisconnect
    Main.DebugThreadID("OnDisconnect")
    ' The event args are wrapped in a one-element array because BeginInvoke passes the array
    ' entries as the delegate's parameters.
    Dim invokeArgs As Object() = New Object(0) {}
    invokeArgs(0) = e
    BeginInvoke(New DisconnectedDelegate(AddressOf Disconnected), invokeArgs)
  End Sub

  Public Delegate Sub NewOrderResultDelegate(ByVal order As FXClientControls.garletra.trade.Order)
  ' ^ used when invoking NewOrderResult
  Private Sub NewOrderResult(ByVal order As FXClientControls.garletra.trade.Order)
    ' A result that is still Open means the order was placed, and nothing is shown. Any other
    ' status is reported with a message chosen by CloseReason.
    If order.Status <> FXOrderStatus.Open Then
      Dim sb As New System.Text.StringBuilder
      sb.Append("Your Order " & order.OrderID.ToString)
      sb.Append(" with a request for " & order.CCYText)
      Select Case order.CloseReason
        Case FXOrderCloseReason.RejectOnOpenAccountEquity
          sb.Append(" failed since it would exceed your current Max Pip value.")
        Case FXOrderCloseReason.RejectOnOpenMarkedMoved
          sb.Append(" failed due to severe market conditions. ")
        Case FXOrderCloseReason.RejectOnOpenSystemError
          sb.Append(" failed due to a server error. ")
        Case Else
          sb.Append(" failed! ")
      End Select
      MsgBox(sb.ToString, MsgBoxStyle.OKOnly, "New Order failed")
    End If
  End Sub

  Public Sub OnNewOrderResult(ByVal sender As Object, ByVal e As NewOrderEventArgs) Implements FXClientControls.IClientEngineConsole.OnNewOrderResult
    Main.DebugThreadID("OnNewOrderResult")
    Dim invokeArgs As Object() = New Object(0) {}
    invokeArgs(0) = e.NewOrder
    ' Only the order from the event args is passed on to NewOrderResult.
    BeginInvoke(New NewOrderResultDelegate(AddressOf NewOrderResult), invokeArgs)
  End Sub

  Public Delegate Sub OrderClosedResultDelegate(ByVal order As FXClientControls.garletra.trade.Order)
  Private Sub OrderClosedResult(ByVal order As FXClientControls.garletra.trade.Order)
    ' A close result with any status other than Closed is reported as a rejection.
    If order.Status <> FXOrderStatus.Closed Then
      Dim sb As New System.Text.StringBuilder
      sb.Append("The server rejected to close Order " & order.OrderID.ToString)
      sb.Append(" due to severe market conditions. ")
      sb.Append(" Please retry or contact Customer Support for further assistance.")
      MsgBox(sb.ToString, MsgBoxStyle.OKOnly, "Order Close failed")
    End If
  End Sub

  Public Sub OnOrderClosedResult(ByVal sender As Object, ByVal e As NewOrderEventArgs) Implements FXClientControls.IClientEngineConsole.OnOrderClosedResult
    Main.DebugThreadID("OnOrderClosedResult")
    ' The result is logged with its profit string and status/reason codes before the message is
    ' queued to the UI thread.
    Main.myLog.Log("CloseOrder result " & OrderProfitLogStr(e.NewOrder) & " , Code: " & e.NewOrder.Status.ToString & "/" & e.NewOrder.CloseReason.ToString)
    Dim invokeArgs As Object() = New Object(0) {}
    invokeArgs(0) = e.NewOrder
    BeginInvoke(New OrderClosedResultDelegate(AddressOf OrderClosedResult), invokeArgs)
  End Sub

  Public Delegate Sub TradeClosedResultDelegate(ByVal order As FXClientControls.garletra.trade.CloseTradeResultInfo)
  Private Sub TradeClosedResult(ByVal result As FXClientControls.garletra.trade.CloseTradeResultInfo)
    ' A failed close shows the server's own message text.
    If Not result.ClosedOK Then
      MsgBox(result.Msg, MsgBoxStyle.OKOnly, "Order Close failed")
    End If
  End Sub

  Public Sub OnTradeClosedResult(ByVal sender As Object, ByVal e As TradeClosedEventArgs) Implements FXClientControls.IClientEngineConsole.OnTradeClosedResult
    Main.DebugThreadID("OnTradeClosedResult")
    Dim invokeArgs As Object() = New Object(0) {}
    invokeArgs(0) = e.CloseTradeResult
    BeginInvoke(New TradeClosedResultDelegate(AddressOf TradeClosedResult), invokeArgs)
  End Sub

  Public Sub OnApplicationExit(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      ' SetOffline also runs when the application exits, so the session is logged out even
      ' without OnForm_Closing; a normal close detaches this handler.
      SetOffline("OnApplicationExit")
    Finally

    End Try
  End Sub

#End Region

  Private Sub myTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTabs.SelectedIndexChanged
    Try
      Dim selectedTab As String = myTabs.SelectedTab.Text

      ' The tab caption drives the choice: Chart starts the live price chart, History reloads
      ' the result chart from the server, and any other tab stops the price chart.
      Select Case selectedTab
        Case "Chart"
          FXChart.StartChart()
        Case "History"
          RefreshTradeHistoryChart()
        Case Else

          FXChart.StopChart()
      End Select
    Catch ex As Exception

    End Try


  End Sub

  ''''''''''''''''
  ''' <summary>Handles the ticker timer event</summary>
  Private Sub timTicker_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTicker.Tick

    Dim g As Graphics = Me.CreateGraphics()
    ' The ticker box is resized to its text's measured width plus 10 pixels on every tick, so
    ' changing txtTicker.Text needs no other adjustment.
    Me.txtTicker.Width = CInt(g.MeasureString(txtTicker.Text, Me.txtTicker.Font).Width) + 10
    g.Dispose()

    ' current ticker position
    Static myTimTickerX As Integer = Me.panTicker.Width + 1

    Me.SuspendLayout()
    ' myTimTickerX is Static: it is set once to one pixel past the panel's right edge and moves
    ' one pixel left per timer tick.
    Me.txtTicker.Left = myTimTickerX

    Me.ResumeLayout()
    Me.PerformLayout()
    System.Windows.Forms.Application.DoEvents()

    myTimTickerX = myTimTickerX - 1
    ' Once the text has scrolled fully past the left edge, with 5 pixels to spare, it restarts
    ' at the panel's right edge. With a 200-pixel-wide text box, it wraps when X falls below
    ' -205.
    If myTimTickerX < -(Me.txtTicker.Width + 5) Then
      myTimTickerX = Me.panTicker.Width
    End If
  End Sub

  Private Sub TradeClientConsole_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
  End Sub

  ''''''''''''''''
  ''' <summary>Handler for the Trading Size Change event</summary>
  Private Sub TradeSizeChangeHandler(ByVal sender As Object, ByVal e As TradeSizeChangeEventArgs)
    ' The sender is cast to the panel that raised the event. Its Name is the key OnForm_Load
    ' reads the size back with.
    Dim tradeCtrl As FXClientControls.CCYTradeControl = CType(sender, FXClientControls.CCYTradeControl)
    myEngine.Session.StoreTradeSize(tradeCtrl.Name, e.SizeIndex.ToString)
  End Sub

  ''''''''''''''''
  ''' <summary>close order with click on cCloseBtn</summary>
  Private Sub OrderGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderGrid.Click
    ' A click while a cell editor is open only beeps, so a trade cannot be closed in the middle
    ' of an edit.
    If Not OrderGrid.Editor Is Nothing Then
      Beep()
      Exit Sub
    End If

    System.Diagnostics.Debug.WriteLine("OrderGridClick at " & OrderGrid.Row & "/" & OrderGrid.Col)
    Try
      ' Handle when user clicks on the close button
      If OrderGrid.Col = OrderGrid.Cols("cCloseBtn").Index And OrderGrid.Row > 0 Then
        OrderGrid.Cursor = Cursors.WaitCursor
        Dim order As FXClientControls.Order
        Try
          order = OrderGrid.GetData(OrderGrid.Row, "cOrderObject")
          ' Logs the order's profit figures and the current buy/sell pips for its currency
          ' before any check, so refused attempts are logged too.
          Main.myLog.Log("order Exit Clicked @" & OrderProfitLogStr(order) & " - " & myEngine.FXQuotes.BuyPips(order.CCY).ToString & "/" & myEngine.FXQuotes.SellPips(order.CCY).ToString)

          If Not order.QuoteIsValid Then
            MsgBox("The current market information is unreliable and we are therefore unable to close this trade.", _
              MsgBoxStyle.OKOnly, "Market information unreliable")
            ' The cursor is reset here as well as in Finally; both run on this path.
            OrderGrid.Cursor = Cursors.Default
            Exit Sub
          End If
        Catch ex As Exception
          System.Diagnostics.Debug.WriteLine(ex.ToString)
          myEngine.LogException(ex, "No comment")
          OrderGrid.Cursor = Cursors.Default
          Exit Sub
        End Try


        ' Same positional arguments as the double-click close: order ID, then the current pips.
        Dim args(1) As Object
        args(0) = order.OrderID
        args(1) = order.CurrentPips

        Try
          ' The call is queued on the UI thread; the server's answer arrives through
          ' OnTradeClosedResult or OnOrderClosedResult.
          BeginInvoke(myEngine.RequestTradeClose, args)
        Catch ex As Exception
          System.Diagnostics.Debug.WriteLine(ex.ToString)
          myEngine.LogException(ex, "No comment")
        End Try

        ' Selection returns to row 1, column 1 after the request, so the Close cell does not
        ' stay current.
        OrderGrid.Select(1, 1, False)
      End If
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    Finally
      OrderGrid.Cursor = Cursors.Default
    End Try
  End Sub

  Public Sub OnNewServerMessages(ByVal sender As Object, ByVal e As EventArgs) Implements FXClientControls.IClientEngineConsole.OnNewServerMessages

  End Sub


  Private Sub btnMainTopRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainTopRight.Click
    Try
      ' Each click creates and shows a new, non-modal settlements report loaded from the engine.
      Dim SettlementsReport As New SettlementsReportI()
      SettlementsReport.LoadData(myEngine)
      SettlementsReport.Show()
    Catch ex As Exception
      System.Diagnostics.Debug.WriteLine(ex.ToString)
      myEngine.LogException(ex, "No comment")
    End Try
  End Sub

End Class
