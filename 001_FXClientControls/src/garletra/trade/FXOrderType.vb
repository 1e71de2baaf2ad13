' Engine order kinds B and S, in the same order as TradeOrderType.
Imports System.Xml.Serialization

Namespace garletra.trade

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")> _
    Public Enum FXOrderType

        B

        S
    End Enum

End Namespace
