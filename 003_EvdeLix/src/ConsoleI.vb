Option Strict Off
Option Explicit On
''' <summary>
''' The constructor's InitializeComponent call recolours the inherited console and sets its button
''' captions and grid columns.
''' </summary>
Public Class ConsoleI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub OrderGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderGrid.Click

    End Sub
End Class
