Option Explicit On
Option Strict On
Imports FXClientControls.garletra.trade

''' <summary>
''' Stores CCYTradeControl items in the list inherited from CollectionBase and gives callers a typed
''' indexer and Add. Each read casts the stored item back to CCYTradeControl, and an out-of-range
''' index raises the base list's exception.
''' </summary>
Public Class CCYTradeControlsCollection
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal idx As Integer) As FXClientControls.CCYTradeControl
            Get
                Return CType(List.Item(idx), FXClientControls.CCYTradeControl)
            End Get
            Set(ByVal Value As FXClientControls.CCYTradeControl)
                List.Item(idx) = Value
            End Set
        End Property

        Public Sub Add(ByVal value As FXClientControls.CCYTradeControl)
            List.Add(value)
        End Sub

End Class
