' Checks order profit, pip value, result, quote validity, closing rules and the order collection,
' using web orders opened at 12000 pips. It also checks how quotes change, sync with web quotes
' and are marked tradeable as a set.
Imports FXClientControls
Imports Xunit
Imports web = FXClientControls.garletra.trade

Public Class OrderTests
    Private Shared Function OpenOrder(ByVal quote As TradeQuote, ByVal bs As web.FXOrderType, Optional ByVal size As Integer = 30000, Optional ByVal prm As Integer = 0) As Order
        ' OrderID 5 and OpenPips 12000 are the fixed base for every derived figure below.
        Dim w As New web.Order With {.OrderID = 5, .BS = bs, .Size = size, .CCY = 0, .OpenPips = 12000, .Status = web.FXOrderStatus.Open, .Prm = prm}
        Return New Order(quote, w)
    End Function

    <Fact>
    Public Sub ProfitInPipsFollowsTheQuoteWhileOpenAndTheClosePriceAfter()
        Dim quote As New TradeQuote(0, 12035, 12038)
        Dim buy As Order = OpenOrder(quote, web.FXOrderType.B)
        Dim sell As Order = OpenOrder(quote, web.FXOrderType.S)
        ' A buy is valued at the sell price (12035 − 12000 = 35), and a sell at the buy price
        ' (12000 − 12038 = −38).
        Assert.Equal(35, buy.PLPip)
        Assert.Equal(-38, sell.PLPip)
        buy.CloseOrder(New web.Order With {.ClosePips = 11990, .CloseReason = web.FXOrderCloseReason.CustomerRequest})
        sell.CloseOrder(New web.Order With {.ClosePips = 11990, .CloseReason = web.FXOrderCloseReason.CustomerRequest})
        ' After closing, the close price rules: the buy gets 11990 − 12000 = −10 and the sell gets
        ' +10.
        Assert.Equal(-10, buy.PLPip)
        Assert.Equal(10, sell.PLPip)
    End Sub

    <Fact>
    Public Sub PipValueComesFromTheSizeAndResultIsProfitLessCosts()
        Dim quote As New TradeQuote(0, 12010, 12013)
        Assert.Equal(3, OpenOrder(quote, web.FXOrderType.B, 39999).PipV)
        Assert.Equal(5000, OpenOrder(quote, web.FXOrderType.B, 5000).PipV)
        Dim order As Order = OpenOrder(quote, web.FXOrderType.B, 20000, 7)
        ' Size 20000 at sell 12010: 10 pips × pip value 2 = 20, and the result 13 is 20 minus the
        ' premium of 7.
        Assert.Equal(20, order.PL)
        Assert.Equal(13, order.Result)
    End Sub

    <Fact>
    Public Sub QuoteIsValidNeedsAValidQuoteAbove999()
        Dim quote As New TradeQuote(0, 12010, 12013)
        Dim order As Order = OpenOrder(quote, web.FXOrderType.B)
        ' A new quote starts invalid, whatever its prices.
        Assert.False(order.QuoteIsValid)
        quote.Valid = True
        Assert.True(order.QuoteIsValid)
        ' 999 is not above 999, so the order rejects the quote even though it is flagged valid.
        quote.Change(999, 1002, True)
        Assert.False(order.QuoteIsValid)
    End Sub

    <Fact>
    Public Sub CloseOrderActsOnceAndKeepsTheReasonOnErrUnknown()
        Dim order As Order = OpenOrder(New TradeQuote(0, 12010, 12013), web.FXOrderType.B)
        order.CloseReason = TradeOrderCloseReason.MinExit
        ' An ErrUnknown reason does not overwrite the reason already set.
        order.CloseOrder(New web.Order With {.ClosePips = 11950, .CloseReason = web.FXOrderCloseReason.ErrUnknown})
        Assert.Equal(TradeOrderStatus.Closed, order.Status)
        Assert.Equal(TradeOrderCloseReason.MinExit, order.CloseReason)
        ' A second close is ignored: ClosePips stays 11950 and MinExit stays.
        order.CloseOrder(New web.Order With {.ClosePips = 12100, .CloseReason = web.FXOrderCloseReason.MaxExit})
        Assert.Equal(11950, order.ClosePips)
        Assert.Equal(TradeOrderCloseReason.MinExit, order.CloseReason)
    End Sub

    <Fact>
    Public Sub OrderCollectionFindsOrdersByIdAndAnswersNothingForOthers()
        Dim orders As New OrderCollection
        Dim order As Order = OpenOrder(New TradeQuote(0), web.FXOrderType.S)
        orders.Add(order)
        ' The indexer looks orders up by OrderID, not by position.
        Assert.Same(order, orders(5))
        Assert.True(orders.Contains(5))
        ' An unknown ID returns Nothing rather than throwing.
        Assert.Null(orders(6))
        ' Adding an order whose ID is already present throws.
        Assert.Throws(Of ArgumentException)(Sub() orders.Add(order))
    End Sub
End Class

Public Class QuoteTests
    <Fact>
    Public Sub ChangeIgnoresACallWithTheSamePrices()
        Dim quote As New TradeQuote(0, 12000, 12003)
        ' Unchanged prices make the call do nothing, including the validity flag.
        quote.Change(12000, 12003, True)
        Assert.False(quote.Valid)
        quote.Change(12001, 12004, True)
        Assert.True(quote.Valid)
    End Sub

    <Fact>
    Public Sub SyncWithWebQuoteAlwaysCopiesCanBeTraded()
        Dim quote As New TradeQuote(0, 12000, 12003)
        quote.SyncWithWebQuote(New web.AccountQuote With {.SellPips = 12000, .BuyPips = 12003, .CanBeTraded = True})
        Assert.True(quote.Valid)
        ' CanBeTraded is copied even when False, and the new prices are taken as well.
        quote.SyncWithWebQuote(New web.AccountQuote With {.SellPips = 12005, .BuyPips = 12008, .CanBeTraded = False})
        Assert.False(quote.Valid)
        Assert.Equal(12008, quote.BuyPips)
    End Sub

    <Fact>
    Public Sub TradeableMarksEveryQuote()
        Dim quotes As New QuoteSet
        quotes.Tradeable(True)
        ' Index CCYCount is valid, so the set spans 0 through CCYCount inclusive.
        Assert.True(quotes.Quote(0).Valid AndAlso quotes.Quote(QuoteSet.CCYCount).Valid)
        quotes.Tradeable(False)
        Assert.False(quotes.Quote(3).Valid)
    End Sub
End Class
