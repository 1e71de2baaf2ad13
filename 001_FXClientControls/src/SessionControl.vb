Imports web = FXClientControls.garletra.trade

''' <summary>
''' User control that holds the login and trade service proxies and announces connection and login
''' changes through three events.
''' </summary>
Public Class SessionControl
    Inherits System.Windows.Forms.UserControl

    Public Event OnDisconnected(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnConnected(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnLoggedIn(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Both proxies are declared without initialisation, so they are Nothing until assigned.
    ''' </summary>
    Dim myLoginService As garletra.login.Login
    Dim myTradeService As web.TradeService

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Sub Login(ByVal userID As String, ByVal pwd As String)

    End Sub

    Public Sub Logout()

    End Sub

    Delegate Sub OnLoggedInDelegate()
    ''' <summary>
    ''' Each marshaler wraps its private handler as a parameterless delegate, the form
    ''' Control.Invoke or BeginInvoke accepts for moving a call onto the control's UI thread.
    ''' </summary>
    Dim OnLoggedInMarshaler As New OnLoggedInDelegate(AddressOf LoggedIn)
    Private Sub LoggedIn()


    End Sub

    Delegate Sub OnConnectedDelegate()
    Dim OnConnectedMarshaler As New OnConnectedDelegate(AddressOf Connected)
    Private Sub Connected()

    End Sub


    Delegate Sub OnDisconnectedDelegate()
    Dim OnDisconnectedMarshaler As New OnDisconnectedDelegate(AddressOf Disconnected)

    Private Sub Disconnected()

    End Sub
    Private Sub SessionControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
