' Part of the server stand-in (see Server.vb): the accounts, the moving quotes and the orders.
Imports System.Collections.Generic
Imports System.IO
Imports System.Threading
Imports FXClientControls.garletra.login
Imports FXClientControls.garletra.trade

Public Class ServerAccount
    Public Info As New Account
    Public UserID, Password, Name, Country As String
    Public Mode As Modes
    Public AgentAccountID As Integer
    Public SessionID As Guid
    Public LastSeen As Date
    Public OrdersChanged As Boolean
    Public ReadOnly MessagesSeen As New List(Of Integer)
    Public ReadOnly Settlements As New List(Of SettlementsReportItem)
End Class

''' <summary>
''' Accounts from accounts.txt and messages from messages.txt; quotes that move with time, the
''' same function giving the history; orders opened and closed at the quote, and closed by the
''' market when a quote crosses an exit limit or the expiry passes.
''' </summary>
Public Class Market
    Public Const Spread As Integer = 3
    Public ReadOnly Accounts As New List(Of ServerAccount)
    Public ReadOnly Orders As New List(Of Order)
    Public ReadOnly Messages As New List(Of TradeClientMessage)
    Public Shared ReadOnly NoExpiry As New Date(9000, 2, 1, 0, 0, 0, DateTimeKind.Utc)
    Private ReadOnly myBasePips As Integer() = {12000, 17500, 11000, 12500, 20000, 22000, 6800, 15500, 13500, 8800}
    Private myNextOrderID As Integer = 1
    Private ReadOnly myWatch As Timer

    Public Sub New(ByVal dataDir As String)
        For Each line As String In File.ReadAllLines(Path.Combine(dataDir, "accounts.txt"))
            If line.StartsWith("#") OrElse line.Trim = "" Then Continue For
            Dim f As String() = line.Split(ControlChars.Tab)
            Dim a As New ServerAccount With {.UserID = f(0), .Password = f(1), .Mode = CType([Enum].Parse(GetType(Modes), f(8)), Modes), _
                .AgentAccountID = CInt(f(9)), .Name = f(10), .Country = f(11)}
            a.Info = New Account With {.AccountID = CInt(f(2)), .AccountNo = CInt(f(3)), .Balance = CDec(f(4)), .CurrencySymbol = f(5), _
                .MaxTrade = CDec(f(6)), .WhiteLabelID = CInt(f(7))}
            If a.Info.Balance <> 0 Then AddSettlement(a, "Deposit", a.Info.Balance)
            Accounts.Add(a)
        Next
        Dim id As Integer = 0
        For Each line As String In File.ReadAllLines(Path.Combine(dataDir, "messages.txt"))
            If line.StartsWith("#") OrElse line.Trim = "" Then Continue For
            Dim f As String() = line.Split(ControlChars.Tab)
            id += 1
            Messages.Add(New TradeClientMessage With {.MessageID = id, .Title = f(0), .Body = f(1), .FirstDisplayDT = Date.UtcNow, _
                .FinalizeDT = Date.UtcNow.AddDays(1), .DisplayIntervalSecs = 60, .DisplayCount = 3, .HibernateIntervalSecs = 60})
        Next
        myWatch = New Timer(AddressOf WatchOrders, Nothing, 1000, 1000)
    End Sub

    ''' <summary>
    ''' The sell price of a currency at a moment: a sum of waves around its base price, so it
    ''' moves by a pip or so a second; the buy price is the spread above it.
    ''' </summary>
    Public Function SellPips(ByVal ccy As Integer, ByVal at As Date) As Integer
        Dim t As Double = (at.ToUniversalTime - New Date(2000, 1, 1)).TotalSeconds
        Return myBasePips(ccy) + CInt(30 * Math.Sin(2 * Math.PI * t / 3600 + ccy) + 8 * Math.Sin(2 * Math.PI * t / 300 + 2 * ccy) + 3 * Math.Sin(2 * Math.PI * t / 37 + 3 * ccy))
    End Function

    Public Function Quotes() As AccountQuote()
        Dim list As New List(Of AccountQuote)
        Dim now As Date = Date.UtcNow
        For ccy As Integer = 0 To myBasePips.Length - 1
            list.Add(New AccountQuote With {.CCY = ccy, .SellPips = SellPips(ccy, now), .BuyPips = SellPips(ccy, now) + Spread, .CanBeTraded = True})
        Next
        Return list.ToArray
    End Function

    Public Function FindAccount(ByVal accountID As Integer) As ServerAccount
        Dim found As ServerAccount = Accounts.Find(Function(a) a.Info.AccountID = accountID)
        If found Is Nothing Then Throw New ArgumentException("Unknown account " & accountID)
        Return found
    End Function

    Public Shared Function PipValue(ByVal size As Integer) As Integer
        Return If(size > 9999, size \ 10000, size)
    End Function

    ''' <summary>
    ''' The price an order closes at now: a buy sells, a sell buys.
    ''' </summary>
    Public Function ClosePrice(ByVal o As Order) As Integer
        Return SellPips(o.CCY, Date.UtcNow) + If(o.BS = FXOrderType.B, 0, Spread)
    End Function

    ''' <summary>
    ''' Fills in the order's profit: pips gained times pip value, less its costs.
    ''' </summary>
    Public Sub Value(ByVal o As Order, ByVal atPips As Integer)
        o.PLPip = If(o.BS = FXOrderType.B, atPips - o.OpenPips, o.OpenPips - atPips)
        o.PipV = PipValue(o.Size)
        o.PL = o.PLPip * o.PipV
        o.Result = o.PL - o.Prm
    End Sub

    ''' <summary>
    ''' Opens an order at the current quote, or refuses it when the price moved more than five
    ''' pips from atPips or its pip value is over the account's max trade.
    ''' </summary>
    Public Function Open(ByVal a As ServerAccount, ByVal bs As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer) As Order
        SyncLock Me
            Dim price As Integer = SellPips(ccy, Date.UtcNow) + If(bs = FXOrderType.B, Spread, 0)
            Dim o As New Order With {.OrderID = myNextOrderID, .AccountID = a.Info.AccountID, .BS = bs, .Size = size, .CCY = ccy, _
                .CCYText = [Enum].GetName(GetType(FXClientControls.CCYID), ccy), .OpenPips = price, .OpenDT = Date.UtcNow, _
                .CloseDT = NoExpiry, .Expire = NoExpiry, .Prm = PipValue(size), .Status = FXOrderStatus.Open}
            myNextOrderID += 1
            If PipValue(size) > a.Info.MaxTrade Then
                o.Status = FXOrderStatus.Failed : o.CloseReason = FXOrderCloseReason.RejectOnOpenAccountEquity
            ElseIf Math.Abs(price - atPips) > 5 Then
                o.Status = FXOrderStatus.Failed : o.CloseReason = FXOrderCloseReason.RejectOnOpenMarkedMoved
            Else
                Orders.Add(o)
                a.OrdersChanged = True
            End If
            Return o
        End SyncLock
    End Function

    ''' <summary>
    ''' Closes an open order at the current quote and adds its result to the balance.
    ''' </summary>
    Public Sub Close(ByVal o As Order, ByVal reason As FXOrderCloseReason)
        SyncLock Me
            If o.Status <> FXOrderStatus.Open Then Return
            o.ClosePips = ClosePrice(o)
            Value(o, o.ClosePips)
            o.Status = FXOrderStatus.Closed
            o.CloseReason = reason
            o.CloseDT = Date.UtcNow
            Dim a As ServerAccount = FindAccount(o.AccountID)
            a.Info.Balance += o.Result
            AddSettlement(a, "Trade " & o.OrderID & " " & o.CCYText, o.Result)
            a.OrdersChanged = True
        End SyncLock
    End Sub

    Public Sub AddSettlement(ByVal a As ServerAccount, ByVal description As String, ByVal amount As Decimal)
        Dim sum As Integer = If(a.Settlements.Count = 0, 0, a.Settlements(a.Settlements.Count - 1).RunningResult)
        a.Settlements.Add(New SettlementsReportItem With {.AccountID = a.Info.AccountID, .ID = a.Settlements.Count + 1, .DT = Date.UtcNow, _
            .Description = description, .Amount = CInt(amount), .RunningResult = sum + CInt(amount)})
    End Sub

    Public Function OrdersOf(ByVal accountID As Integer, ByVal status As FXOrderStatus) As Order()
        SyncLock Me
            Dim list As List(Of Order) = Orders.FindAll(Function(o) o.AccountID = accountID AndAlso o.Status = status)
            If status = FXOrderStatus.Open Then list.ForEach(Sub(o) Value(o, ClosePrice(o)))
            Return list.ToArray
        End SyncLock
    End Function

    ''' <summary>
    ''' Each second: an open order closes when its price reaches the min or max exit, or its
    ''' expiry has passed.
    ''' </summary>
    Private Sub WatchOrders(ByVal state As Object)
        SyncLock Me
            For Each o As Order In Orders.FindAll(Function(x) x.Status = FXOrderStatus.Open)
                Dim price As Integer = ClosePrice(o)
                If o.MinExit > 0 AndAlso price <= o.MinExit Then
                    Close(o, FXOrderCloseReason.MinExit)
                ElseIf o.MaxExit > 0 AndAlso price >= o.MaxExit Then
                    Close(o, FXOrderCloseReason.MaxExit)
                ElseIf o.Expire.ToUniversalTime < Date.UtcNow Then
                    Close(o, FXOrderCloseReason.Expire)
                End If
            Next
        End SyncLock
    End Sub
End Class
