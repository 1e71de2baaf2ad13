''' <summary>
''' Callback contract for receiving quote, order, server-message, disconnect, expiry, exit and
''' trade-close notifications. Every member has the standard sender-plus-EventArgs shape. An
''' implementer's methods can therefore be attached with AddHandler to any event whose delegate has
''' the matching argument type.
''' </summary>
Public Interface IClientEngineConsole
    Sub OnQuoteUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub OnOrderUpdate(ByVal sender As Object, ByVal e As EventArgs)
    Sub OnNewServerMessages(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub OnNewOrderResult(ByVal sender As Object, ByVal e As FXClientControls.NewOrderEventArgs)
    Sub OnOrderClosedResult(ByVal sender As Object, ByVal e As FXClientControls.NewOrderEventArgs)
    Sub OnDisconnect(ByVal sender As Object, ByVal e As FXClientControls.DisconnectEventArgs)
    Sub OnOrderExitChange(ByVal sender As Object, ByVal e As FXClientControls.OrderExitChangeEventArgs)
    Sub OnOrderExpiryChange(ByVal sender As Object, ByVal e As FXClientControls.OrderExpiryChangeEventArgs)
    Sub OnServerMessage(ByVal sender As Object, ByVal e As FXClientControls.ServerMessageEventArgs)
    Sub OnTradeClosedResult(ByVal sender As Object, ByVal e As FXClientControls.TradeClosedEventArgs)
End Interface
