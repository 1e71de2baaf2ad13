''' <summary>
''' Current sell and buy prices of one currency pair in integer pips, with an age counter and a
''' tradeable flag that Order reads while a position is open.
''' </summary>
Public Class TradeQuote
    Private myCCY As Integer
    Private myAge As Integer
    Private mySellPips As Integer
    Private myBuyPips As Integer
    Private myChangeCount As Integer
    ''' <summary>
    ''' False until Change or SyncWithWebQuote sets it, or QuoteSet.Tradeable overrides it for
    ''' every quote.
    ''' </summary>
    Private myValid As Boolean = False

    ''' <summary>
    ''' Change runs with valid False, so a quote built here always starts as not tradeable; if
    ''' both prices are 0, Change sees no difference and ChangeCount stays 0.
    ''' </summary>
    Public Sub New(ByVal ccy As Integer, ByVal sellPips As Integer, ByVal buyPips As Integer, Optional ByVal age As Integer = 0)
        Me.new(ccy)
        myAge = age
        Change(sellPips, buyPips, False)
    End Sub

    Public Sub New(ByVal ccy As Integer)
        myCCY = ccy
        myAge = 0
        mySellPips = 0
        myBuyPips = 0
        myChangeCount = 0
    End Sub

    '============================================================
    Public Shared Function PipFactor(ByVal ccy As Integer) As Integer
        ' -1 stays as the result for any ccy not listed, so callers that scale by it must
        ' handle a negative factor.
        PipFactor = -1

        Select Case ccy
            Case CInt(CCYID.EURUSD), CInt(CCYID.GBPUSD), CInt(CCYID.USDCHF), _
                 CInt(CCYID.EURGBP), CInt(CCYID.EURCHF), CInt(CCYID.GBPCHF)
                PipFactor = 10000
            Case CInt(CCYID.CHFJPY)
                PipFactor = 100

            Case CInt(CCYID.USDJPY), CInt(CCYID.GBPJPY), CInt(CCYID.EURJPY)
                PipFactor = 100
        End Select
    End Function

    ''' <summary>
    ''' Returns 1, 2 or 3 for the listed pairs and -1 otherwise; the groups match those in
    ''' PipFactor, except that CHFJPY is split from the other JPY pairs.
    ''' </summary>
    Public Shared Function DecimalPos(ByVal ccy As Integer) As Integer
        Select Case ccy
            Case CInt(CCYID.EURUSD), CInt(CCYID.GBPUSD), CInt(CCYID.USDCHF), _
                 CInt(CCYID.EURGBP), CInt(CCYID.EURCHF), CInt(CCYID.GBPCHF)
                Return 1
            Case CInt(CCYID.CHFJPY)
                Return 2

            Case CInt(CCYID.USDJPY), CInt(CCYID.GBPJPY), CInt(CCYID.EURJPY)
                Return 3
        End Select
        Return -1
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on the six-letter code; it returns the matching CCYID value,
    ''' and -1 for anything else, including Nothing.
    ''' </summary>
    Public Shared Function CCYIDFromName(ByVal ccyName As String) As Integer
        Dim id As Integer = -1

        Select Case ccyName
            Case "EURUSD" : id = CInt(CCYID.EURUSD)
            Case "GBPUSD" : id = CInt(CCYID.GBPUSD)
            Case "USDJPY" : id = CInt(CCYID.USDJPY)
            Case "USDCHF" : id = CInt(CCYID.USDCHF)
            Case "GBPJPY" : id = CInt(CCYID.GBPJPY)
            Case "GBPCHF" : id = CInt(CCYID.GBPCHF)
            Case "EURGBP" : id = CInt(CCYID.EURGBP)
            Case "EURCHF" : id = CInt(CCYID.EURCHF)
            Case "EURJPY" : id = CInt(CCYID.EURJPY)
            Case "CHFJPY" : id = CInt(CCYID.CHFJPY)
        End Select
        Return id
    End Function


    Public Shared Function CCYNameFromCCYID(ByVal ccy As Integer) As String
        ' Preset through the function name so that an unknown ccy falls out of the Select and
        ' returns "N/A".
        CCYNameFromCCYID = "N/A"

        Select Case ccy
            Case CInt(CCYID.EURUSD) : Return "EURUSD"
            Case CInt(CCYID.GBPUSD) : Return "GBPUSD"
            Case CInt(CCYID.USDJPY) : Return "USDJPY"
            Case CInt(CCYID.USDCHF) : Return "USDCHF"
            Case CInt(CCYID.GBPJPY) : Return "GBPJPY"
            Case CInt(CCYID.GBPCHF) : Return "GBPCHF"
            Case CInt(CCYID.EURGBP) : Return "EURGBP"
            Case CInt(CCYID.EURCHF) : Return "EURCHF"
            Case CInt(CCYID.EURJPY) : Return "EURJPY"
            Case CInt(CCYID.CHFJPY) : Return "CHFJPY"
        End Select
    End Function

    '============================================================
    ' Properties
    '============================================================
    Public ReadOnly Property SellPips() As Integer
        Get
            Return mySellPips
        End Get
    End Property
    Public ReadOnly Property BuyPips() As Integer
        Get
            Return myBuyPips
        End Get
    End Property

    Public ReadOnly Property Age() As Integer
        Get
            Return myAge
        End Get
    End Property

    Public Property Valid() As Boolean
        Get
            Return myValid
        End Get
        Set(ByVal Value As Boolean)
            myValid = Value
        End Set
    End Property

    '============================================================
    ' Methods
    '============================================================
    Public Sub Change(ByVal sellPips As Integer, ByVal buyPips As Integer, ByVal valid As Boolean)
        ' Only a price change updates anything: a call with the same prices but a different
        ' valid flag is ignored. For example, Change(12000, 12003, True) on an invalid quote
        ' already at 12000/12003 leaves it invalid.
        If buyPips <> myBuyPips Or sellPips <> mySellPips Then
            myAge = 0
            myChangeCount += 1
            myBuyPips = buyPips
            mySellPips = sellPips
            myValid = valid
        End If
    End Sub

    ''' <summary>
    ''' Unlike Change, this copies the tradeable flag from CanBeTraded on every call, even when
    ''' prices are unchanged; age and ChangeCount move only on a price change.
    ''' </summary>
    Public Sub SyncWithWebQuote(ByVal webQ As garletra.trade.AccountQuote)
        If webQ.BuyPips <> myBuyPips Or webQ.SellPips <> mySellPips Then
            myAge = 0
            myChangeCount += 1
            myBuyPips = webQ.BuyPips
            mySellPips = webQ.SellPips
        End If
        myValid = webQ.CanBeTraded
    End Sub

    ''' <summary>
    ''' Age grows by secs on each call and is reset to 0 by a price change, so it measures time
    ''' since the last new price in whatever unit the caller ticks.
    ''' </summary>
    Public Sub IncreaseAge(Optional ByVal secs As Integer = 1)
        myAge += secs
    End Sub
End Class


''' <summary>
''' Holds one TradeQuote per currency index, created once in the constructor and never replaced,
''' so a reference obtained from Quote stays current.
''' </summary>
Public Class QuoteSet
    Public Const CCYCount As Short = 10
    ''' <summary>
    ''' Declared with upper bound CCYCount, so it has 11 slots, indexes 0 to 10, one more than
    ''' the ten names CCYIDFromName knows.
    ''' </summary>
    Private myQuotes(CCYCount) As TradeQuote
    Private myMinQAge As Integer = 99999
    Private myMaxQAge As Integer = 0

    Public Sub Tradeable(ByVal yes As Boolean)
        ' Locks the array while setting every quote's Valid; the indexers below read without
        ' this lock.
        SyncLock myQuotes
            For i As Integer = 0 To myQuotes.GetUpperBound(0)
                myQuotes(i).Valid = yes
            Next
        End SyncLock
    End Sub

    Public Sub New()
        Dim i As Integer
        For i = 0 To CCYCount
            myQuotes(i) = New TradeQuote(i)
        Next
    End Sub

    ''' <summary>
    ''' Default indexer returns the sell price; any ccyID outside 0 to 10 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property SellPips(ByVal ccyID As Integer) As Integer
        Get
            Return myQuotes(ccyID).SellPips
        End Get
    End Property
    Public ReadOnly Property BuyPips(ByVal ccyID As Integer) As Integer
        Get
            Return myQuotes(ccyID).BuyPips
        End Get
    End Property
    Public ReadOnly Property Quote(ByVal ccyID As Integer) As TradeQuote
        Get
            Return myQuotes(ccyID)
        End Get
    End Property
End Class
