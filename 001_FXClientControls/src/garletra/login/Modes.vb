' Login mode values in the support service XML namespace; ServerSession stores Test.ToString, the
' text Test, as its engine type.
Imports System.Xml.Serialization

Namespace garletra.login

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine/Support")> _
    Public Enum Modes

        Unknown

        Test

        Demo

        Live
    End Enum

End Namespace
