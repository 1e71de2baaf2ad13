Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class TradeClientConsole_base
  Inherits Form
  Implements IClientEngineConsole

  '********************************************************************************

  '********************************************************************************
#Region "Console Initialization"
  ''' <summary>
  ''' Must be called once, before the form is used: it reads engine.Session for captions and sizes,
  ''' and each further call would append the currency symbol to the captions again and attach every
  ''' handler a second time.
  ''' </summary>
  Public Overridable Sub InitForm(ByVal engine As TradeClientEngine)

    myEngine_Base = engine
    CenterToScreen()

    AddHandler TradeControl1.SellClick, AddressOf CCYSellClickHandler
    AddHandler TradeControl1.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler TradeControl2.SellClick, AddressOf CCYSellClickHandler
    AddHandler TradeControl2.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler TradeControl3.SellClick, AddressOf CCYSellClickHandler
    AddHandler TradeControl3.BuyClick, AddressOf CCYBuyClickHandler
    AddHandler TradeControl4.SellClick, AddressOf CCYSellClickHandler
    AddHandler TradeControl4.BuyClick, AddressOf CCYBuyClickHandler

    AddHandler myEngine_Base.OnQuoteUpdate, AddressOf OnQuoteUpdate
    AddHandler myEngine_Base.OnOrderUpdate, AddressOf OnOrderUpdate
    AddHandler myEngine_Base.OnOrderExitChanged, AddressOf OnOrderExitChange
    AddHandler myEngine_Base.OnOrderExpiryChange, AddressOf OnOrderExpiryChange
    AddHandler myEngine_Base.OnDisconnect, AddressOf OnDisconnect
    AddHandler myEngine_Base.OnNewOrderResultEvent, AddressOf OnNewOrderResult
    AddHandler myEngine_Base.OnOrderClosedResultEvent, AddressOf OnOrderClosedResult
    AddHandler myEngine_Base.OnTradeClosedResultEvent, AddressOf OnTradeClosedResult
    AddHandler myEngine_Base.OnNewServerMessage, AddressOf OnNewServerMessages

    AddHandler System.Windows.Forms.Application.ApplicationExit, AddressOf OnApplicationExit

#Region "Add trade controls"
    ' Panels are listed in the order 1, 2, 3, 4, while the field declarations put TradeControl4
    ' before TradeControl3.
    myTradeControls.Add(Me.TradeControl1)
    myTradeControls.Add(Me.TradeControl2)
    myTradeControls.Add(Me.TradeControl3)
    myTradeControls.Add(Me.TradeControl4)
#End Region

    'Set column headings with Account Currency symbol
    OrderGrid.Cols("cPL").Caption &= " " & myEngine_Base.Session.Account.CurrencySymbol
    OrderGrid.Cols("cResult").Caption &= " " & myEngine_Base.Session.Account.CurrencySymbol

    ClosedOrderGrid.Cols("cResult").Caption &= " " & myEngine_Base.Session.Account.CurrencySymbol
    ClosedOrderGrid.Cols("cProfit").Caption &= " " & myEngine_Base.Session.Account.CurrencySymbol

    With myEngine_Base.Session

      Me.TradeControl1.TradeCurrencySymbol = .Account.CurrencySymbol
      Me.TradeControl2.TradeCurrencySymbol = .Account.CurrencySymbol
      Me.TradeControl3.TradeCurrencySymbol = .Account.CurrencySymbol
      Me.TradeControl4.TradeCurrencySymbol = .Account.CurrencySymbol

      ' Each panel's size is stored under its own name; 0 is the default passed to GetTradeSize
      ' when no size is stored.
      TradeControl1.HandleTradeSizeChange(.GetTradeSize("TradeControl1", 0))
      TradeControl2.HandleTradeSizeChange(.GetTradeSize("TradeControl2", 0))
      TradeControl3.HandleTradeSizeChange(.GetTradeSize("TradeControl3", 0))
      TradeControl4.HandleTradeSizeChange(.GetTradeSize("TradeControl4", 0))

    End With
    System.Windows.Forms.Application.DoEvents()

    ' Size-change handlers are attached only after the stored sizes have been applied and pending
    ' messages pumped, so loading those sizes cannot reach TradeSizeChangeHandler.
    AddHandler TradeControl1.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler TradeControl2.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler TradeControl3.TradeSizeChange, AddressOf TradeSizeChangeHandler
    AddHandler TradeControl4.TradeSizeChange, AddressOf TradeSizeChangeHandler

    With OrderGrid
      .Cols.Item("cID").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
    End With

    With ClosedOrderGrid
      .Cols("cCloseDT").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
      .Cols("cID").Sort = C1.Win.C1FlexGrid.SortFlags.Descending
    End With

    ' Red text for negative profit figures; UpdateOrderGridRow applies it per cell and clears it
    ' again when the value is no longer negative.
    mySubZeroCellStyle = Me.OrderGrid.Styles.Add("SubZero")
    With mySubZeroCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.ForeColor
      .ForeColor = Color.Red
    End With

    myCellStyle = Me.OrderGrid.Styles.Add("TitleBlack")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.Black
    End With

    myCellStyle = Me.OrderGrid.Styles.Add("TitleDark")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.FromArgb(0, 52, 52)
    End With

    myCellStyle = Me.OrderGrid.Styles.Add("TitleGrey")
    With myCellStyle
      .DefinedElements = C1.Win.C1FlexGrid.StyleElementFlags.BackColor
      .BackColor = Color.FromArgb(&HA9, &HA9, &HA9)
    End With

    ' Only the header cell of column 5 in row 0 gets the grey background; TitleBlack and TitleDark
    ' are registered here but not applied in this method.
    OrderGrid.SetCellStyle(0, 5, OrderGrid.Styles("TitleGrey"))

    RefreshAccountInfo()
    SetOnline()

  End Sub
#End Region

#Region "Console Events"
  Private Sub OnForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    ' Takes the console offline before the panel and engine subscriptions made in InitForm are
    ' detached.
    SetOffline("OnForm Closing")

    RemoveHandler TradeControl1.SellClick, AddressOf CCYSellClickHandler
    RemoveHandler TradeControl1.BuyClick, AddressOf CCYBuyClickHandler
    RemoveHandler TradeControl2.SellClick, AddressOf CCYSellClickHandler
    RemoveHandler TradeControl2.BuyClick, AddressOf CCYBuyClickHandler
    RemoveHandler TradeControl3.SellClick, AddressOf CCYSellClickHandler
    RemoveHandler TradeControl3.BuyClick, AddressOf CCYBuyClickHandler
    RemoveHandler TradeControl4.SellClick, AddressOf CCYSellClickHandler
    RemoveHandler TradeControl4.BuyClick, AddressOf CCYBuyClickHandler

    RemoveHandler myEngine_Base.OnQuoteUpdate, AddressOf OnQuoteUpdate
    RemoveHandler myEngine_Base.OnOrderUpdate, AddressOf OnOrderUpdate
    RemoveHandler myEngine_Base.OnOrderExitChanged, AddressOf OnOrderExitChange
    RemoveHandler myEngine_Base.OnOrderExpiryChange, AddressOf OnOrderExpiryChange
    RemoveHandler myEngine_Base.OnDisconnect, AddressOf OnDisconnect
    RemoveHandler myEngine_Base.OnNewOrderResultEvent, AddressOf OnNewOrderResult
    RemoveHandler myEngine_Base.OnOrderClosedResultEvent, AddressOf OnOrderClosedResult
    RemoveHandler myEngine_Base.OnTradeClosedResultEvent, AddressOf OnTradeClosedResult
    RemoveHandler myEngine_Base.OnNewServerMessage, AddressOf OnNewServerMessages
    RemoveHandler System.Windows.Forms.Application.ApplicationExit, AddressOf OnApplicationExit
  End Sub
#End Region

#Region "Order Grid functions"
  ''' <summary>
  ''' Row 0 is the header and is kept; with only the header present, the range to remove has zero
  ''' length.
  ''' </summary>
  Private Sub ResetOrderGrid()
    Try
      OrderGrid.Rows.RemoveRange(1, OrderGrid.Rows.Count - 1)
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "ResetOrderGrid")
    End Try
  End Sub

  ''' <summary>
  ''' Inserting at row 1 each time puts every new order directly under the header, so a loop of
  ''' inserts lists the orders in reverse; RefreshOpenOrders re-sorts afterwards.
  ''' </summary>
  Private Sub AddOrderToGrid(ByVal newOrder As Order)
    'Do not add another or on a new row.
    'Use RefreshOrderGrid instead so that all orders come in compact for their currency pair
    Try
      Dim row As C1.Win.C1FlexGrid.Row = OrderGrid.Rows.Insert(1)
      Dim rowNo As Integer = row.Index
      OrderGrid.SetData(rowNo, "cOrderObject", newOrder)
      UpdateOrderGridRow(rowNo, True)
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "AddOrderToGrid")
    End Try
  End Sub

  ''' <summary>
  ''' Walks every data row from 1 with isNewRow False, so only P/L, quote-dependent and expiry cells
  ''' are rewritten. An exception in one row stops the loop for the remaining rows. Finally resumes
  ''' layout in every case.
  ''' </summary>
  Public Sub UpdateOrderGrid()
    OrderGrid.SuspendLayout()
    'Perform a refresh on the fields that can change in size: MinExit,MaxExit,CurrentPips,PL(pips),PL,Result
    Try
      For Ctr As Integer = 1 To OrderGrid.Rows.Count - 1
        UpdateOrderGridRow(Ctr, False)
      Next
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "RefreshOrderGridERR: ")
      'Do nothing
    Finally
      OrderGrid.ResumeLayout(True)
    End Try
  End Sub

  ''' <summary>
  ''' Reads the Order stored in the row and fills its cells; an out-of-range row number returns
  ''' silently, and orders whose status is not Open are left untouched.
  ''' </summary>
  Protected Overridable Sub UpdateOrderGridRow(ByVal rowNo As Integer, Optional ByVal isNewRow As Boolean = False)
    Dim Order As Order
    Try
      If rowNo < OrderGrid.Rows.Count Then
        Order = CType(OrderGrid.GetData(rowNo, "cOrderObject"), Order)
      Else
        Exit Sub
      End If
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "RefreshOrderList " & rowNo.ToString)
      Exit Sub
    End Try

    With Order
      If .Status = TradeOrderStatus.Open Then
        ' Static columns (button text, pair, side, open price, size, exits, ID) are written only
        ' for a new row; later updates leave them and any user edits in place.
        If isNewRow Then
          With OrderGrid
            .SetData(rowNo, "cCloseBtn", "Close")
            .SetData(rowNo, "cOrderObject", Order)
            .SetData(rowNo, "cStatus", Order.Status.ToString)
            .SetData(rowNo, "cCCY", Order.CCYText)
            .SetData(rowNo, "cBS", Order.BS)
            .SetData(rowNo, "cOpen", Order.OpenPips.ToString)
            If Main.TradeSizeModePipValue Then
              ' In pip-value mode the size is divided by 10000 before display, e.g. 250000 shows
              ' as "25".
              .SetData(rowNo, "cSize", Format(Order.Size / 10000I, "#,##0"))
            Else
              .SetData(rowNo, "cSize", Format(Order.Size, "#,##0"))
            End If

            Dim txt As String
            ' A zero exit limit means none is set and is shown blank; ValidateEdit stores 0 when
            ' the user clears the cell, so the two stay consistent.
            If Order.MinExit = 0 Then
              txt = ""
            Else
              txt = Order.MinExit.ToString
            End If
            .SetData(rowNo, "cMinExit", txt)
            If Order.MaxExit = 0 Then
              txt = ""
            Else
              txt = Order.MaxExit.ToString
            End If
            .SetData(rowNo, "cMaxExit", txt)

            .SetData(rowNo, "cID", Order.OrderID)
          End With
        End If

        ' Styles are set or cleared on every update because the same row is rewritten as P/L moves
        ' across zero.
        If .PL < 0 Then
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cPL").Index, mySubZeroCellStyle)
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cPLPips").Index, mySubZeroCellStyle)
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cResult").Index, mySubZeroCellStyle)
        Else
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cPL").Index, Nothing)
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cPLPips").Index, Nothing)
          OrderGrid.SetCellStyle(rowNo, OrderGrid.Cols.Item("cResult").Index, Nothing)
        End If

        ' Without a valid quote the profit figures would be meaningless, so all four cells show
        ' "--" instead.
        If .QuoteIsValid Then
          OrderGrid.SetData(rowNo, "cPLPips", Format(.PLPip, "#,##0"))
          OrderGrid.SetData(rowNo, "cPL", Format(.PL, "#,##0"))
          OrderGrid.SetData(rowNo, "cResult", Format(.Result, "#,##0"))
          OrderGrid.SetData(rowNo, "cClose", .CurrentPips)
        Else
          OrderGrid.SetData(rowNo, "cPLPips", "--")
          OrderGrid.SetData(rowNo, "cPL", "--")
          OrderGrid.SetData(rowNo, "cResult", "--")
          OrderGrid.SetData(rowNo, "cClose", "--")
        End If

        ' Expiry more than two days ahead is hidden; between one and two days ahead it shows "+
        ' HH:mm"; otherwise just "HH:mm". Example: an expiry 30 hours from now shows "+ " and its
        ' time.
        If .Expire > DateTime.UtcNow.AddDays(2) Then
          OrderGrid.SetData(rowNo, "cExpire", "")
        Else
          If .Expire > DateTime.UtcNow.AddDays(1) Then
            OrderGrid.SetData(rowNo, "cExpire", "+ " & Format(.Expire, "HH:mm"))
          Else
            OrderGrid.SetData(rowNo, "cExpire", Format(.Expire, "HH:mm"))
          End If
        End If
        OrderGrid.SetData(rowNo, "cPrm", .Prm)
      End If
    End With
  End Sub

  ''' <summary>
  ''' Full rebuild of the open-order grid from the engine's order collection.
  ''' </summary>
  Private Sub RefreshOpenOrders()
    If OrderGrid.Editor IsNot Nothing Then
      ' An open editor is closed first, dropping its text, because the rows it belongs to are about
      ' to be removed.
      OrderGrid.FinishEditing(True)
    End If
    Debug.WriteLine("RefreshOpenOrders() running on " + Threading.Thread.CurrentThread.Name)
    OrderGrid.SuspendLayout()
    Try
      ResetOrderGrid()
      Dim openOrders As OrderCollection
      ' The engine's collection is read while its lock is held.
      SyncLock myEngine_Base.CurrentOpenOrders
        openOrders = myEngine_Base.CurrentOpenOrders

        For Each order As DictionaryEntry In openOrders
          AddOrderToGrid(CType(order.Value, Order))
        Next
      End SyncLock
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "No comment")
    Finally
      'Only show open orders and sort on the ID colum to ensure that orders stay where they are put and do not hop around the grid.
      OrderGrid.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, OrderGrid.Cols("cID").Index)
      OrderGrid.ResumeLayout(True)
      System.Windows.Forms.Application.DoEvents()
    End Try

  End Sub


  ''' <summary>
  ''' This handler and the two that follow block selection changes and mouse presses while an editor
  ''' is open, so focus cannot leave the cell before ValidateEdit has decided on it.
  ''' </summary>
  Private Sub OrderGrid_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles OrderGrid.BeforeSelChange
    If OrderGrid.Editor IsNot Nothing Then
      'Don't allow to change cell selection when a grid cell is being edited
      e.Cancel = True
    End If
  End Sub
  Private Sub OrderGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles OrderGrid.BeforeRowColChange
    If OrderGrid.Editor IsNot Nothing Then
      'Don't allow to change cell selection when a grid cell is being edited
      e.Cancel = True
    End If
  End Sub

  Private Sub OrderGrid_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles OrderGrid.BeforeMouseDown
    If OrderGrid.Editor IsNot Nothing Then
      'Don't allow to change cell selection when a grid cell is being edited
      e.Cancel = True
    End If
  End Sub

  ''' <summary>
  ''' Validates an edited exit or expiry cell and writes the accepted value straight onto the row's
  ''' Order. The local cancel flag is set True only when a value was accepted, and e.Cancel takes
  ''' its inverse. So an edit to any other column is always rejected, and any thrown error is shown
  ''' in a message box and also rejects the edit.
  ''' </summary>
  Private Sub OrderGrid_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles OrderGrid.ValidateEdit
    Debug.WriteLine("OrderGrid_ValidateEdit")
    Try
      Dim txt As String
      Dim TestInt As Integer
      Dim expire As DateTime
      Dim order As Order
      Dim cancel As Boolean
      expire = Now
      cancel = False

      txt = OrderGrid.Editor.Text
      order = CType(OrderGrid.GetData(e.Row, "cOrderObject"), Order)

      'set new value - if value = ""
      'apply to order object
      Select Case OrderGrid.Cols(e.Col).Name
        Case "cMinExit"
          If IsNumeric(OrderGrid.Editor.Text) Then
            TestInt = CType(OrderGrid.Editor.Text, Integer)
            ' The lower exit must lie strictly below the current price. Example: with CurrentPips
            ' 1200, 1150 is stored and 1200 is refused.
            If TestInt < order.CurrentPips Then
              order.MinExit = TestInt
              cancel = True
            Else
              Throw New ArgumentException("MinExit can not be larger than or equal to Current")
            End If
          Else
            ' An empty entry clears the limit by storing 0; non-numeric text is wiped from the
            ' editor and rejected with a message.
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              order.MinExit = 0
              cancel = True
            Else
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & txt & "), please use digits only!")
            End If
          End If
        Case "cMaxExit"
          If IsNumeric(OrderGrid.Editor.Text) Then
            TestInt = CType(OrderGrid.Editor.Text, Integer)
            ' The upper exit must lie strictly above the current price. Example: with CurrentPips
            ' 1200, 1250 is stored and 1200 is refused.
            If TestInt > order.CurrentPips Then
              order.MaxExit = TestInt
              cancel = True
            Else
              Throw New ArgumentException("MaxExit can not be less than or equal to Current")
            End If
          Else
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              order.MaxExit = 0
              cancel = True
            Else
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & txt & "), please use digits only!")
            End If
          End If
        Case "cExpire"
          If IsDate(OrderGrid.Editor.Text) Then
            ' A time entered without a date parses as today; if that is before the engine's server
            ' time it is moved to the next day. Example: "09:30" entered at server time 14:00
            ' becomes tomorrow 09:30.
            expire = DateTime.Parse(OrderGrid.Editor.Text)
            'Check exit is in the future
            If expire < myEngine_Base.ServerTime Then
              'if it is in the past add a day
              expire = expire.AddDays(1)
            End If
            order.Expire = expire
            cancel = True
          Else
            If Len(OrderGrid.Editor.Text & "") = 0 Then
              ' Clearing the expiry cell stores Main.DateMax converted to UTC.
              order.Expire = Main.DateMax.ToUniversalTime
              cancel = True
            Else
              OrderGrid.Editor.Text = ""
              Throw New ArgumentException("Unable to interpret entered value (" & txt & "), please use digits only!")
            End If
          End If
      End Select
      ' True means the edit is refused. Accepted values have already been written to the Order,
      ' and the grid shows them on the next row update.
      e.Cancel = Not cancel
    Catch ex As Exception
      MsgBox(ex.Message, vbOKOnly, "Error")
      Debug.WriteLine(ex.ToString)
      e.Cancel = True
      myEngine_Base.LogException(ex, "CancelEdit")
    Finally
      Debug.WriteLine("e.Cancel = " & e.Cancel)
    End Try
  End Sub

  ''' <summary>
  ''' Only a double-click on the "cCCY" column of a data row acts; the header row 0 and every other
  ''' column are ignored.
  ''' </summary>
  Private Sub OrderGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderGrid.DoubleClick
    'When user doubleclicks on the cCCY column of the orderGrid
    'The corresponding order or trade is closed immediately
    Try
      If OrderGrid.Col = OrderGrid.Cols("cCCY").Index And OrderGrid.Row > 0 Then
        OrderGrid.Cursor = Cursors.WaitCursor
        Dim order As Order

        Try
          order = CType(OrderGrid.GetData(OrderGrid.Row, "cOrderObject"), Order)
          ' Logs the order and the pair's current quotes before any check, so refused close
          ' attempts are recorded too.
          Main.myLog.Log("order Exit Clicked @" & OrderProfitLogStr(order) & " - " & myEngine_Base.FXQuotes.BuyPips(order.CCY).ToString & "/" & myEngine_Base.FXQuotes(order.CCY).ToString)
          'Only process a close order / trade if the quotes are
          'sane for the currency pair of the order
          If Not order.QuoteIsValid Then
            MsgBox("The current market information is unreliable and we are therefore unable to close this trade.", vbOKOnly, "Market information unreliable")
            ' Exit Sub still passes through the outer Finally, which restores the cursor.
            Exit Sub
          End If
        Catch ex As Exception
          Debug.WriteLine(ex.ToString)
          myEngine_Base.LogException(ex, "No comment")
          OrderGrid.Cursor = Cursors.Default
          Exit Sub
        End Try

        Dim arguments As Object()

        Try
          arguments = New Object() {order.OrderID, order.CurrentPips}
          ' The close request is posted through BeginInvoke with the order ID and current price as
          ' arguments. The handler returns without waiting, and the result comes back through the
          ' engine's trade-closed event.
          Me.BeginInvoke(myEngine_Base.RequestTradeClose, arguments)
        Catch ex As Exception
          'Trap any error so the rest of the function is still run
          Debug.WriteLine(ex.ToString)
          myEngine_Base.LogException(ex, "No comment")
        End Try
      Else
        'Nothing to do if user clicks on any other column
      End If
      ' Selection is moved to cell (1,1) after every double-click, whether or not a close was
      ' requested.
      OrderGrid.Select(1, 1, False)
    Catch ex As Exception
      Debug.WriteLine(ex.ToString)
      myEngine_Base.LogException(ex, "No comment")
    Finally
      OrderGrid.Cursor = Cursors.Default
    End Try
  End Sub
#End Region

End Class
