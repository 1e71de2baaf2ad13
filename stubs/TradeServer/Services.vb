' Part of the server stand-in (see Server.vb): the operations of the four services, each a public
' method named and with parameters named as the proxies send them.
Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports FXClientControls.garletra
Imports FXClientControls.garletra.trade
Imports EvdeLix.garletra.updater

Public Class LoginService
    Private ReadOnly myMarket As Market
    Private ReadOnly myBaseUrl As String

    Public Sub New(ByVal market As Market, ByVal baseUrl As String)
        myMarket = market
        myBaseUrl = baseUrl
    End Sub

    Public Function Hello() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' A known user with the right password gets its account and this server's trade address.
    ''' </summary>
    Public Function Login(ByVal request As login.LoginRequest) As login.LoginReply
        Dim a As ServerAccount = myMarket.Accounts.Find(Function(x) x.UserID = request.UserID AndAlso x.Password = request.Password)
        If a Is Nothing Then Return New login.LoginReply With {.LoginOK = False, .ServerAvailable = True}
        Return New login.LoginReply With {.LoginOK = True, .ServerAvailable = True, .AccountID = a.Info.AccountID, .UserID = a.UserID, _
            .Password = a.Password, .UserLocation = a.Mode, .ServerURLBase = myBaseUrl, .TradeService = "trade/trade.asmx"}
    End Function
End Class

Public Class TradeEngineService
    Private ReadOnly myMarket As Market

    Public Sub New(ByVal market As Market)
        myMarket = market
    End Sub

    Private Function Live(ByVal a As ServerAccount) As Boolean
        Return a.SessionID <> Guid.Empty AndAlso a.LastSeen > Date.UtcNow.AddSeconds(-60)
    End Function

    ''' <summary>
    ''' The account of a headered call; its session must be the one Login gave.
    ''' </summary>
    Private Function Caller(ByVal header As ClientSoapHeader) As ServerAccount
        Dim a As ServerAccount = myMarket.FindAccount(If(header Is Nothing, 0, header.AccountID))
        If a.SessionID = Guid.Empty OrElse a.SessionID <> header.SessionID Then Throw New UnauthorizedAccessException("No valid session")
        a.LastSeen = Date.UtcNow
        Return a
    End Function

    Public Function Hello() As Boolean
        Return True
    End Function

    Public Function Login(ByVal userID As String, ByVal pass As String) As ClientSession
        SyncLock myMarket
            Dim a As ServerAccount = myMarket.Accounts.Find(Function(x) x.UserID = userID AndAlso x.Password = pass)
            If a Is Nothing Then Return New ClientSession With {.LoginStatus = LoginResult.ErrUnknown}
            If Live(a) Then Return New ClientSession With {.LoginStatus = LoginResult.AlreadyLoggedIn, .AccountID = a.Info.AccountID}
            a.SessionID = Guid.NewGuid
            a.LastSeen = Date.UtcNow
            a.OrdersChanged = True
            a.MessagesSeen.Clear()
            Return New ClientSession With {.LoginStatus = LoginResult.OK, .AccountID = a.Info.AccountID, .Account = a.Info, .SessionGUID = a.SessionID}
        End SyncLock
    End Function

    Public Function Logout(ByVal accountID As Integer) As Boolean
        myMarket.FindAccount(accountID).SessionID = Guid.Empty
        Return True
    End Function

    ''' <summary>
    ''' Server time, the quotes, and the account with its open result; the orders flag is cleared
    ''' once reported.
    ''' </summary>
    Public Function GetStatus(ByVal header As ClientSoapHeader) As AccountStatusInfo
        SyncLock myMarket
            Dim a As ServerAccount = Caller(header)
            Dim openPL As Integer = 0
            For Each o As Order In myMarket.OrdersOf(a.Info.AccountID, FXOrderStatus.Open)
                openPL += o.Result
            Next
            a.Info.OpenPL = openPL
            a.Info.Equity = a.Info.Balance + openPL
            a.Info.OrdersHasChanged = a.OrdersChanged
            a.OrdersChanged = False
            Return New AccountStatusInfo With {.ServerTimeUTC = Date.UtcNow, .Quotes = myMarket.Quotes, .AccountInfo = a.Info, _
                .OrdersHasChanged = a.Info.OrdersHasChanged, .TradingEnabled = True, _
                .GetServerMessages = myMarket.Messages.Exists(Function(m) Not a.MessagesSeen.Contains(m.MessageID))}
        End SyncLock
    End Function

    Public Function GetServerMessages(ByVal accID As Integer, ByVal wlID As Integer) As TradeClientMessage()
        SyncLock myMarket
            Dim a As ServerAccount = myMarket.FindAccount(accID)
            Dim waiting As List(Of TradeClientMessage) = myMarket.Messages.FindAll(Function(m) Not a.MessagesSeen.Contains(m.MessageID))
            waiting.ForEach(Sub(m) a.MessagesSeen.Add(m.MessageID))
            Return waiting.ToArray
        End SyncLock
    End Function

    Public Function GetAllOpenOrders(ByVal accID As Integer) As Order()
        Return myMarket.OrdersOf(accID, FXOrderStatus.Open)
    End Function

    Public Function GetAllClosedOrders(ByVal accID As Integer) As Order()
        Return myMarket.OrdersOf(accID, FXOrderStatus.Closed)
    End Function

    Public Function NewOrder(ByVal header As ClientSoapHeader, ByVal accID As Integer, ByVal bs As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer) As Order
        Return myMarket.Open(Caller(header), bs, size, ccy, atPips)
    End Function

    Private Function OpenOrder(ByVal accID As Integer, ByVal orderID As Integer) As Order
        Return myMarket.Orders.Find(Function(o) o.OrderID = orderID AndAlso o.AccountID = accID AndAlso o.Status = FXOrderStatus.Open)
    End Function

    Public Function CloseTrade(ByVal accID As Integer, ByVal orderID As Integer, ByVal atPips As Integer) As CloseTradeResultInfo
        SyncLock myMarket
            Dim o As Order = OpenOrder(accID, orderID)
            If o Is Nothing Then Return New CloseTradeResultInfo With {.AccountID = accID, .TradeID = orderID, .ClosedOK = False, .Msg = "Trade " & orderID & " is not open"}
            myMarket.Close(o, FXOrderCloseReason.CustomerRequest)
            Return New CloseTradeResultInfo With {.AccountID = accID, .TradeID = orderID, .ClosedOK = True, .Msg = "Trade " & orderID & " closed at " & o.ClosePips}
        End SyncLock
    End Function

    Public Function SetExit(ByVal accID As Integer, ByVal orderID As Integer, ByVal minExit As Integer, ByVal maxExit As Integer) As Order
        SyncLock myMarket
            Dim o As Order = OpenOrder(accID, orderID)
            If o Is Nothing Then Throw New ArgumentException("Trade " & orderID & " is not open")
            o.MinExit = minExit
            o.MaxExit = maxExit
            myMarket.FindAccount(accID).OrdersChanged = True
            Return o
        End SyncLock
    End Function

    Public Function SetExpire(ByVal accID As Integer, ByVal orderID As Integer, ByVal newExpire As Date) As Order
        SyncLock myMarket
            Dim o As Order = OpenOrder(accID, orderID)
            If o Is Nothing Then Throw New ArgumentException("Trade " & orderID & " is not open")
            o.Expire = newExpire.ToUniversalTime
            myMarket.FindAccount(accID).OrdersChanged = True
            Return o
        End SyncLock
    End Function

    ''' <summary>
    ''' The running result over the closed orders, in the order they closed.
    ''' </summary>
    Public Function GetTradeHistory(ByVal accountID As Integer) As TradeHistoryPoint()
        Dim closed As New List(Of Order)(myMarket.OrdersOf(accountID, FXOrderStatus.Closed))
        closed.Sort(Function(x, y) x.CloseDT.CompareTo(y.CloseDT))
        Dim points As New List(Of TradeHistoryPoint)
        Dim sum As Integer = 0
        For Each o As Order In closed
            sum += o.Result
            points.Add(New TradeHistoryPoint With {.AccountID = accountID, .OrderID = o.OrderID, .CloseDT = o.CloseDT, .Result = o.Result, .RunningResult = sum})
        Next
        Return points.ToArray
    End Function

    Public Function GetSettlementsReportItems(ByVal accID As Integer) As SettlementsReportItem()
        SyncLock myMarket
            Return myMarket.FindAccount(accID).Settlements.ToArray
        End SyncLock
    End Function

    Public Function FundAccount(ByVal header As ClientSoapHeader, ByVal accID As Integer, ByVal amount As Integer) As Account
        SyncLock myMarket
            Dim a As ServerAccount = Caller(header)
            a.Info.Balance += amount
            myMarket.AddSettlement(a, "Deposit", amount)
            Return a.Info
        End SyncLock
    End Function

    ''' <summary>
    ''' The client sends the new password as the second argument.
    ''' </summary>
    Public Function UpdateAccount(ByVal header As ClientSoapHeader, ByVal accID As Integer, ByVal firstName As String, ByVal lastName As String) As Boolean
        Dim a As ServerAccount = Caller(header)
        If String.IsNullOrEmpty(firstName) Then Return False
        a.Password = firstName
        Return True
    End Function

    ''' <summary>
    ''' One summary per customer whose agent is the account, with the customer's closed orders as
    ''' details and a commission of half a unit per pip value traded.
    ''' </summary>
    Public Function GetAccountAgentTradeCommissionReport(ByVal agentAccountID As Integer) As AccountAgentTradeCommissionReport
        SyncLock myMarket
            Dim agent As ServerAccount = myMarket.FindAccount(agentAccountID)
            Dim summaries As New List(Of AccountAgentTradeCommissionSummary)
            For Each c As ServerAccount In myMarket.Accounts.FindAll(Function(x) x.AgentAccountID = agentAccountID)
                Dim s As New AccountAgentTradeCommissionSummary With {.AccountID = c.Info.AccountID, .CustomerAccountNo = c.Info.AccountNo, _
                    .CustomerName = c.Name, .Country = c.Country, .AgentAccountID = agentAccountID, .AgentAccountNo = agent.Info.AccountNo, _
                    .AgentName = agent.Name, .TrainingAllowanceDT = Date.UtcNow}
                Dim details As New List(Of AccountAgentTradeCommissionDetails)
                For Each o As Order In myMarket.OrdersOf(c.Info.AccountID, FXOrderStatus.Closed)
                    Dim d As New AccountAgentTradeCommissionDetails With {.AccountID = c.Info.AccountID, .AgentAccountID = agentAccountID, _
                        .OrderID = o.OrderID, .ClosePips = o.ClosePips, .CloseDT = o.CloseDT, .TradeSize = o.Size, .CCYTitle = o.CCYText, _
                        .Commission = Market.PipValue(o.Size) / 2D}
                    details.Add(d)
                    If o.OpenDT < s.TrainingAllowanceDT Then s.TrainingAllowanceDT = o.OpenDT
                    s.CommissionTotal += d.Commission
                    If o.CloseDT > Date.UtcNow.AddDays(-7) Then s.CommissionLastWeek += d.Commission
                    If o.CloseDT > Date.UtcNow.AddMonths(-1) Then s.CommissionLastMonth += d.Commission
                    s.TradeSizeAvg += o.Size
                Next
                s.TradeCount = details.Count
                If details.Count > 0 Then s.TradeSizeAvg \= details.Count
                s.Details = details.ToArray
                summaries.Add(s)
            Next
            Return New AccountAgentTradeCommissionReport With {.Summary = summaries.ToArray}
        End SyncLock
    End Function
End Class

Public Class ChartEngineService
    Private ReadOnly myMarket As Market

    Public Sub New(ByVal market As Market)
        myMarket = market
    End Sub

    ''' <summary>
    ''' The pair's sell prices over the last hour, day, week or month, in 120 to 180 steps.
    ''' </summary>
    Public Function GetChartQuotes(ByVal ccy As chart.ChartQuoteCCY, ByVal res As chart.ChartQuoteResolution) As chart.QuotePoint()
        Dim id As Integer = FXClientControls.TradeQuote.CCYIDFromName(ccy.ToString)
        Dim span As TimeSpan = {TimeSpan.FromHours(1), TimeSpan.FromDays(1), TimeSpan.FromDays(7), TimeSpan.FromDays(30)}(res)
        Dim steps As Integer = {120, 144, 168, 180}(res)
        Dim points As New List(Of chart.QuotePoint)
        Dim now As Date = Date.UtcNow
        For i As Integer = steps To 0 Step -1
            Dim at As Date = now - TimeSpan.FromTicks((span.Ticks \ steps) * i)
            points.Add(New chart.QuotePoint With {.CCY = id, .Scale = FXClientControls.TradeQuote.PipFactor(id), .QuoteDT = at, .Pips = myMarket.SellPips(id, at)})
        Next
        Return points.ToArray
    End Function
End Class

Public Class UpdaterService
    Private ReadOnly myFolder As String

    Public Sub New(ByVal folder As String)
        myFolder = folder
    End Sub

    Public Function Hello() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The files in the application's folder, with their size, date and assembly version.
    ''' </summary>
    Public Function GetUpdateFileInfo(ByVal AppName As String) As FileUpdateInfo()
        Dim folder As String = Path.Combine(myFolder, Path.GetFileName(AppName))
        Dim files As New List(Of FileUpdateInfo)
        If Not Directory.Exists(folder) Then Return files.ToArray
        For Each f As FileInfo In New DirectoryInfo(folder).GetFiles
            Dim version As String = ""
            Try
                version = AssemblyName.GetAssemblyName(f.FullName).Version.ToString
            Catch ex As Exception
            End Try
            files.Add(New FileUpdateInfo With {.AppName = Path.GetFileName(AppName), .FileName = f.Name, .FileSize = CInt(f.Length), _
                .FileDate = f.LastWriteTimeUtc, .FileVersion = version})
        Next
        Return files.ToArray
    End Function

    ''' <summary>
    ''' The bytes of "app\file"; only files inside the update folder are served.
    ''' </summary>
    Public Function DownloadUpdate(ByVal fileName As String) As FileUpdateInfo
        Dim cut As Integer = fileName.IndexOf("\"c)
        Dim target As String = Path.Combine(myFolder, Path.GetFileName(fileName.Substring(0, cut)), Path.GetFileName(fileName.Substring(cut + 1)))
        Dim bytes As Byte() = File.ReadAllBytes(target)
        Return New FileUpdateInfo With {.AppName = fileName.Substring(0, cut), .FileName = Path.GetFileName(target), .FileSize = bytes.Length, .FileBytes = bytes, _
            .FileDate = File.GetLastWriteTimeUtc(target)}
    End Function
End Class
