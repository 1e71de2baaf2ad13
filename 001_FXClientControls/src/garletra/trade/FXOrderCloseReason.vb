' Trade engine close reasons. The first seven match TradeOrderCloseReason in name and order, so
' values 0 to 6 agree; BrokerRequest and the four RejectOnOpen entries have no client counterpart.
Imports System.Xml.Serialization

Namespace garletra.trade

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")> _
    Public Enum FXOrderCloseReason

        NoClose

        ErrUnknown

        MinExit

        MaxExit

        Expire

        AccountEquity

        CustomerRequest

        BrokerRequest

        RejectOnOpenMarkedMoved

        RejectOnOpenAccountEquity

        RejectOnOpenSystemError

        RejectOnOpenQuoteInvalid
    End Enum

End Namespace
