' Chart currency pair values, serialized by name under the chart engine XML namespace set by the
' XmlType attribute.
Imports System.Xml.Serialization

Namespace garletra.chart

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/ChartEngine")> _
    Public Enum ChartQuoteCCY

        EURUSD

        GBPUSD

        USDJPY

        EURJPY
    End Enum

End Namespace
