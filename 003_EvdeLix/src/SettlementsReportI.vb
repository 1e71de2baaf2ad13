Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
''' <summary>
''' All settlements report behaviour is inherited, and InitializeComponent only creates the
''' component container.
''' </summary>
Public Class SettlementsReportI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
