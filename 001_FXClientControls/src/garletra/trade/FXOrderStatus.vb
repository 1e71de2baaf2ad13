' Engine order states. Unlike TradeOrderStatus there is no Rejected, so Failed is 3 here but 4
' there.
Imports System.Xml.Serialization

Namespace garletra.trade

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")> _
    Public Enum FXOrderStatus

        Init

        Open

        Closed

        Failed
    End Enum

End Namespace
