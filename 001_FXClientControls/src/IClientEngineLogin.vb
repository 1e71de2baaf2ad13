''' <summary>
''' Contract for receiving login completion, plus a nested delegate of the same signature.
''' </summary>
Public Interface IClientEngineLogin

    Sub OnLoginComplete(ByVal sender As Object, ByVal e As LoginCompleteEventArgs)
    Delegate Sub OnLoginCompleteEventHandler(ByVal sender As Object, ByVal e As LoginCompleteEventArgs)
End Interface
