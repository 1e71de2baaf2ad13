' Trade engine account kinds, serialized by name under the trade engine XML namespace.
Imports System.Xml.Serialization

Namespace garletra.trade

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")> _
    Public Enum FXAccountType

        Test

        Demo

        Customer

        Client
    End Enum

End Namespace
