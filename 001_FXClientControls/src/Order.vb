Imports web = FXClientControls.garletra.trade

''' <summary>
''' Client view of one trade: fixed entry data comes from the web order, and while the order is
''' open the live price is read from a shared TradeQuote, so pips, P/L and result are recomputed
''' on every read rather than stored.
''' </summary>
Public Class Order


    ''' <summary>
    ''' Status decides where the price comes from: Open reads the quote, and any other status
    ''' reads myClosePips.
    ''' </summary>
    Private myStatus As TradeOrderStatus
    Private myCCY As Integer
    Private myBS As TradeOrderType
    Private myOpenPips As Integer
    Private myClosePips As Integer = 0
    Private myMinExit As Integer = 0
    Private myMaxExit As Integer = 0
    Private myExpire As DateTime
    Private mySMS As Boolean
    Private myPLPip As Integer
    ''' <summary>
    ''' Derived only by the Size setter; see PipV.
    ''' </summary>
    Private myPipValue As Integer
    Private mySize As Integer
    ''' <summary>
    ''' myPrm is set only by SyncWithWebOrder and is subtracted in Result.
    ''' </summary>
    Private myProfitLoss, myPrm, myResult As Integer
    Private myDate, myOpenDT, myCloseDT As DateTime
    Private myOrderNo As Integer
    Private myOrderID As Integer
    Private myGUID As Guid

    Private myCloseReason As TradeOrderCloseReason

    ''' <summary>
    ''' Assigned only by the public constructor; CurrentPips, PLPip and QuoteIsValid dereference
    ''' it while the order is open.
    ''' </summary>
    Private myQuote As TradeQuote

    ''' <summary>
    ''' Defaults shared by every constructor: CCY -1, a MaxValue close time and NoClose mark an
    ''' order not yet placed or closed, and the IDs taken from Now.Millisecond lie in 0 to 999
    ''' until a web order supplies the real ID.
    ''' </summary>
    Private Sub New()
        myStatus = TradeOrderStatus.Init
        myCCY = -1
        myBS = TradeOrderType.B
        myOpenPips = 0
        myClosePips = 0
        myMinExit = 0
        myMaxExit = 0
        myExpire = Date.MaxValue
        mySMS = False
        myPLPip = 0
        myPipValue = 0
        mySize = 0
        myProfitLoss = 0
        myPrm = 0
        myResult = 0
        myDate = Date.UtcNow
        myOpenDT = Date.MinValue
        myCloseDT = Date.MaxValue
        myOrderNo = Now.Millisecond
        myOrderID = Now.Millisecond
        myCloseReason = TradeOrderCloseReason.NoClose
    End Sub

    Protected Sub New(ByVal bs As TradeOrderType, ByVal size As Integer, ByVal ccy As Integer, _
                      ByVal atPips As Integer, ByVal status As TradeOrderStatus)
        Me.New()
        myBS = bs
        Me.CCY = ccy
        OpenPips = atPips
        ' Stamped in UTC here; the public constructor later replaces it with the web order's
        ' open time.
        OpenDT = Date.UtcNow
        myStatus = status
        ' Assigned through the property rather than mySize, so myPipValue is derived as well.
        Me.Size = size
    End Sub

    ' dont use
    <obsolete("Dont use")> Protected Sub New(ByVal guid As Guid, ByVal orderID As Integer, ByVal status As Integer, ByVal buyOrSell As Integer, ByVal size As Integer, _
                      ByVal ccyID As Integer, ByVal openPips As Integer, ByVal closePips As Integer, _
                      ByVal minExit As Integer, ByVal maxExit As Integer, ByVal expire As DateTime, _
                      ByVal smsAlert As Boolean, ByVal openDT As DateTime)
        Me.New()

        myGUID = guid
        Me.OrderID = orderID
        ' Any code other than 1 becomes Closed.
        If status = 1 Then
            myStatus = TradeOrderStatus.Open
        Else
            myStatus = TradeOrderStatus.Closed
        End If

        ' CType to the enum does not check the value, so an undefined number is kept as it is.
        myBS = CType(buyOrSell, TradeOrderType)

        CCY = ccyID
        Me.OpenPips = openPips
        Me.OpenDT = openDT
        Me.MaxExit = maxExit
        Me.MinExit = minExit
        Me.Expire = expire
        Me.SMS = smsAlert
        Me.Size = size
    End Sub

    ''' <summary>
    ''' Builds from a web order: the protected constructor sets side, size, pair, entry pips and
    ''' status, SyncWithWebOrder then copies the remaining fields, and the quote is attached
    ''' last.
    ''' </summary>
    Public Sub New(ByVal q As TradeQuote, ByVal webOrder As web.Order)
        Me.New(CType(webOrder.BS, TradeOrderType), webOrder.Size, webOrder.CCY, webOrder.OpenPips, CType(webOrder.Status, TradeOrderStatus))
        Debug.WriteLine("Creating Order ")
        ' Must run after the chained constructor so that the web order's ID and times replace
        ' the placeholder ID and the local OpenDT stamp.
        Me.SyncWithWebOrder(webOrder)
        myQuote = q
        Debug.WriteLine("Order New Done" & Me.ToLogString(";"c))

    End Sub

    ''' <summary>
    ''' Refreshes the fields the server may change and leaves Status, BS, CCY, OpenPips and Size
    ''' alone; closing is done by CloseOrder. Times are converted to UTC, which leaves a value
    ''' already of Utc kind unchanged.
    ''' </summary>
    Public Sub SyncWithWebOrder(ByVal webOrder As web.Order)
        With webOrder
            myOrderID = .OrderID
            myOpenDT = .OpenDT.ToUniversalTime
            myCloseDT = .CloseDT.ToUniversalTime
            myCloseReason = CType(.CloseReason, TradeOrderCloseReason)
            myMaxExit = .MaxExit
            myMinExit = .MinExit
            myExpire = .Expire.ToUniversalTime
            myClosePips = webOrder.ClosePips
            myPrm = .Prm
        End With
    End Sub

    '============================================================
    ' Properties
    '============================================================
    Public Property OpenDT() As DateTime
        Get
            Return myOpenDT
        End Get
        Set(ByVal Value As DateTime)
            myOpenDT = Value
        End Set
    End Property

    Public Property CloseDT() As DateTime
        Get
            Return myCloseDT
        End Get
        Set(ByVal Value As DateTime)
            myCloseDT = Value
        End Set
    End Property

    Public ReadOnly Property StatusText() As String
        Get
            Return myStatus.ToString
        End Get
    End Property

    Public ReadOnly Property Status() As TradeOrderStatus
        Get
            Return myStatus
        End Get
    End Property

    Public ReadOnly Property CCYText() As String
        Get
            Return CType(myCCY, CCYID).ToString
        End Get
    End Property

    Public Property CCY() As Integer
        Get
            Return myCCY
        End Get
        Set(ByVal Value As Integer)
            myCCY = Value
        End Set
    End Property

    Public ReadOnly Property BS() As TradeOrderType
        Get
            Return myBS
        End Get
    End Property

    Public Property Size() As Integer
        Get
            Return mySize
        End Get
        Set(ByVal Value As Integer)
            mySize = Value
            ' Large sizes count in units of 10000 by integer division: 25000 gives 2 and 10000
            ' gives 1, while 9999 or less is used unchanged, so 5000 gives 5000.
            If Value > 9999 Then
                myPipValue = Value \ 10000
            Else
                myPipValue = Value
            End If
        End Set
    End Property

    Public Property OpenPips() As Integer
        Get
            Return myOpenPips
        End Get
        Set(ByVal Value As Integer)
            myOpenPips = Value
        End Set
    End Property

    Public Property ClosePips() As Integer
        Get
            Return myClosePips
        End Get
        Set(ByVal value As Integer)
            myClosePips = value
        End Set
    End Property

    ''' <summary>
    ''' A buy is valued at the quote's sell price and a sell at its buy price, the side each
    ''' would close on; once the order is no longer open, the stored close price is used.
    ''' </summary>
    Public ReadOnly Property CurrentPips() As Integer
        Get
            If Status = TradeOrderStatus.Open Then
                If BS = TradeOrderType.B Then
                    Return myQuote.SellPips
                Else
                    Return myQuote.BuyPips
                End If
            Else
                Return myClosePips
            End If
        End Get
    End Property

    Public Property MinExit() As Integer
        Get
            Return myMinExit
        End Get
        Set(ByVal Value As Integer)
            myMinExit = Value
        End Set
    End Property

    Public Property MaxExit() As Integer
        Get
            Return myMaxExit
        End Get
        Set(ByVal Value As Integer)
            myMaxExit = Value
        End Set
    End Property

    Public Property Expire() As DateTime
        Get
            Return myExpire
        End Get
        Set(ByVal Value As DateTime)
            myExpire = Value
        End Set
    End Property

    Public Property SMS() As Boolean
        Get
            Return mySMS
        End Get
        Set(ByVal Value As Boolean)
            mySMS = Value
        End Set
    End Property

    Public ReadOnly Property PLPip() As Integer
        Get
            ' Example: a buy opened at 12000 with the quote selling at 12035 gives 35, and a
            ' sell opened at 12000 with the quote buying at 12035 gives -35.
            If Status = TradeOrderStatus.Open Then
                If BS = TradeOrderType.B Then
                    Return CurrentPips - OpenPips
                Else
                    Return OpenPips - CurrentPips
                End If
            Else
                If BS = TradeOrderType.B Then
                    Return ClosePips - OpenPips
                Else
                    Return OpenPips - ClosePips
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property PipV() As Integer
        Get
            Return myPipValue
        End Get
    End Property

    ''' <summary>
    ''' PLPip times PipV: for example, 35 pips on size 20000 (PipV 2) gives 70. The product is
    ''' an Integer, so a result past its range raises OverflowException.
    ''' </summary>
    Public ReadOnly Property PL() As Integer
        Get
            Return (PLPip * PipV)
        End Get
    End Property

    ''' <summary>
    ''' Recomputed from PL and Prm on every read; it does not read the myResult value stored by
    ''' CloseOrder.
    ''' </summary>
    Public ReadOnly Property Result() As Integer
        Get
            Return PL - Prm
        End Get
    End Property

    Public ReadOnly Property Prm() As Integer
        Get
            Return myPrm
        End Get
    End Property

    Public Property OrderGUID() As Guid
        Get
            Return myGUID
        End Get
        Set(ByVal Value As Guid)
            myGUID = Value
        End Set
    End Property

    Public Property OrderID() As Integer
        Get
            Return myOrderID
        End Get
        Set(ByVal value As Integer)
            myOrderID = value
        End Set
    End Property
    Public Property CloseReason() As TradeOrderCloseReason
        Get
            Return myCloseReason
        End Get
        Set(ByVal value As TradeOrderCloseReason)
            myCloseReason = value
        End Set
    End Property

    Public ReadOnly Property QuoteIsValid() As Boolean
        Get
            ' And evaluates both sides; a price of 999 or below, including the initial 0,
            ' makes the quote count as invalid even when Valid is True.
            Return myQuote.Valid And CurrentPips > 999
        End Get
    End Property

    '============================================================
    ' Methods
    '============================================================
    Public Sub CloseOrder(ByVal webOrder As web.Order)
        ' Acts only on the first call; once the order is Closed, later calls change nothing.
        ' The existing close reason is kept when the web order reports ErrUnknown.
        With webOrder
            If Status <> TradeOrderStatus.Closed Then
                myStatus = TradeOrderStatus.Closed
                myClosePips = .ClosePips
                myCloseDT = .CloseDT.ToUniversalTime
                myProfitLoss = .Result
                myResult = .Result
                If .CloseReason <> web.FXOrderCloseReason.ErrUnknown Then
                    myCloseReason = CType(.CloseReason, TradeOrderCloseReason)
                End If
            End If
        End With
    End Sub


    ''' <summary>
    ''' Sets both bounds as given, with no check that newMin is not above newMax.
    ''' </summary>
    Public Sub ChangeMinMaxExit(ByVal newMin As Integer, ByVal newMax As Integer)
        myMinExit = newMin
        myMaxExit = newMax
    End Sub

    ''' <summary>
    ''' Fields appear in a fixed order separated by delim; Expire is written as a short time
    ''' only, so its date is lost.
    ''' </summary>
    Public Function ToLogString(Optional ByVal delim As Char = ";"c) As String
        Dim t As New Text.StringBuilder
        With t
            .Append(myGUID.ToString)
            .Append(delim)
            .Append(OrderID.ToString)
            .Append(delim)
            .Append(Status.ToString)
            .Append(delim)
            .Append(CCY.ToString)
            .Append(delim)
            .Append(BS.ToString)
            .Append(delim)
            .Append(OpenPips.ToString)
            .Append(delim)
            .Append(ClosePips.ToString)
            .Append(delim)
            .Append(MinExit.ToString)
            .Append(delim)
            .Append(MaxExit.ToString)
            .Append(delim)
            .Append(Expire.ToShortTimeString)
            .Append(delim)
            .Append(SMS.ToString)
            .Append(delim)
            .Append(mySize.ToString)
        End With
        Return t.ToString
    End Function
End Class

''' <summary>
''' Orders are keyed by the OrderID they had when added, so add an order after SyncWithWebOrder
''' has set its ID; a later OrderID change leaves the order under its old key.
''' </summary>
Public Class OrderCollection
    Inherits System.Collections.DictionaryBase
    Public Sub Add(ByVal order As Order)
        ' A second order with the same ID throws ArgumentException from the underlying
        ' Hashtable.
        Dictionary.Add(order.OrderID, order)
    End Sub
    Public Sub Remove(ByVal key As Integer)
        Dictionary.Remove(key)
    End Sub
    Default Public Property Item(ByVal orderID As Integer) As Order
        Get
            SyncLock Me
            End SyncLock
            ' An ID that is not present returns Nothing rather than throwing.
            Return DirectCast(Dictionary.Item(orderID), Order)
        End Get
        Set(ByVal Value As Order)
            Dictionary.Item(orderID) = Value
        End Set
    End Property
    Public Function Contains(ByVal orderID As Integer) As Boolean
        Return Dictionary.Contains(orderID)
    End Function
    Public Function Orders() As ICollection
        ' Live view of the stored orders, not a copy, so it reflects later Add and Remove
        ' calls.
        Return Dictionary.Values
    End Function
End Class
