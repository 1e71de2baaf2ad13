' Chart time resolutions from Hour to Month, serialized by name under the chart engine XML
' namespace.
Imports System.Xml.Serialization

Namespace garletra.chart

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/ChartEngine")> _
    Public Enum ChartQuoteResolution

        Hour

        Day

        Week

        Month
    End Enum

End Namespace
