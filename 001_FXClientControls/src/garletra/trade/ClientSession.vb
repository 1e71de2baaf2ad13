' Data classes for the trade engine's XML messages. Each type's XmlType attribute places it in the
' TradeEngine namespace, and XmlSerializer maps its public fields by name. ClientSession bundles a
' login result, an account id, an Account snapshot of money figures, a session GUID and a
' ServerCommandMessage with a title, text, buttons and a follow-up command. SettlementsReport has
' no fields.
Imports System.Xml.Serialization

Namespace garletra.trade

    ''' <summary>
    ''' The trade engine's reply to Login; its Account is the one the session goes on with.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class ClientSession

        ''' <summary>
        ''' The example host opens its trading console only when this equals LoginResult.OK.
        ''' </summary>
        Public LoginStatus As LoginResult

        Public AccountID As Integer

        Public Account As Account

        Public SessionGUID As System.Guid

        Public ServerMsg As ServerCommandMessage
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class Account

        Public AccountID As Integer

        Public WhiteLabelID As Integer

        Public AccountNo As Integer

        Public Balance As Decimal

        Public Equity As Decimal

        Public MaxTrade As Decimal

        Public OpenPL As Decimal

        Public CurrencySymbol As String

        Public OrdersHasChanged As Boolean
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class ServerCommandMessage

        Public MessageTitle As String

        Public MessageText As String

        Public Buttons As MessageButtons

        Public PostCommand As PostMessageCommand
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class SettlementsReport
    End Class

End Namespace
