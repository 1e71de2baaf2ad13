Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid

Partial Public Class TradeClientConsole_base
    Inherits System.Windows.Forms.Form
    Implements IClientEngineConsole

#Region "Vars"
    ''' <summary>
    ''' Array of the same trade-panel type as the four TradeControl fields declared below; nothing
    ''' in this class assigns it.
    ''' </summary>
    Private myTraders() As CCYTradeControl
    Private mySubZeroCellStyle As C1.Win.C1FlexGrid.CellStyle
    Private myCellStyle As C1.Win.C1FlexGrid.CellStyle
    ''' <summary>
    ''' Declared beside a ReaderWriterLock, which lets many threads read at once but only one write
    ''' at a time.
    ''' </summary>
    Private myIsOnline As Boolean = False
    Private myIsOnlineLock As New System.Threading.ReaderWriterLock
    Private myInHelpmode As Boolean = False
    Private myTradeControls As New Collection
    Private myIWantMyOrdersRefreshed As Boolean = False
#End Region

#Region "Constants"
    ''' <summary>
    ''' A Const is fixed at compile time, so changing this value means rebuilding the assembly.
    ''' </summary>
    Private Const myServerStatusPollerSleep As Integer = 1000
#End Region

#Region "MembersVars"
    Private myEngine_Base As TradeClientEngine

    ''' <summary>
    ''' A non-generic Hashtable, so its keys and values are typed Object and must be cast when read
    ''' back.
    ''' </summary>
    Private myGridImageMap As New Hashtable
    ''' <summary>
    ''' Default for FormBasetitle, used until a caller assigns a new title.
    ''' </summary>
    Private myBaseTitle As String = "Zalvetor"
#End Region

    ''' <summary>
    ''' Reads and writes myBaseTitle directly, with no check, so Nothing or an empty string is
    ''' stored as given.
    ''' </summary>
    Public Property FormBasetitle() As String
        Get
            Return Me.myBaseTitle
        End Get
        Set(ByVal Value As String)
            Me.myBaseTitle = Value
        End Set
    End Property

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates the child controls
        ' and adds them to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Any exception from disposing the components or the base form is caught and discarded, so
        ' Dispose never throws to its caller.
        Try
            ' When disposing is False the call comes from the finalizer, and the managed
            ' components container is left alone.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            ' Runs whether disposing is True or False, so the base form always gets to release its
            ' window handle.
            MyBase.Dispose(disposing)
        Catch ex As Exception
            ' ignore
        End Try

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields let this class or a derived class handle the controls' events with Handles
    ''' clauses; Protected gives derived classes access.
    ''' </summary>
    Protected WithEvents AccountPanel As System.Windows.Forms.Panel
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents Label5 As System.Windows.Forms.Label
    Protected WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents lblMaxTrade As System.Windows.Forms.Label
    Protected WithEvents lblEquity As System.Windows.Forms.Label
    Protected WithEvents lblOpenPL As System.Windows.Forms.Label
    Protected WithEvents lblBalance As System.Windows.Forms.Label
    Protected WithEvents lblAccountNo As System.Windows.Forms.Label
    Protected WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents tabOrders As System.Windows.Forms.TabPage
    Protected WithEvents tabClosed As System.Windows.Forms.TabPage
    Protected WithEvents tabChart As System.Windows.Forms.TabPage
    Protected WithEvents ClosedOrderGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Protected WithEvents myTabs As System.Windows.Forms.TabControl
    Protected WithEvents OrderGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Protected WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Protected WithEvents mnuTop As System.Windows.Forms.MainMenu
    Protected WithEvents mnuMain As System.Windows.Forms.MenuItem
    Protected WithEvents mnuMainLogin As System.Windows.Forms.MenuItem
    Protected WithEvents mnuMainLogout As System.Windows.Forms.MenuItem
    Protected WithEvents mnuMainExit As System.Windows.Forms.MenuItem
    Protected WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Protected WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Protected WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Protected WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Protected WithEvents FXChart As CCYChart
    Protected WithEvents TradeHistoryChart As C1.Win.C1Chart.C1Chart
    Protected WithEvents TradeControl1 As CCYTradeControl
    Protected WithEvents TradeControl2 As CCYTradeControl
    Protected WithEvents TradeControl4 As CCYTradeControl
    Protected WithEvents TradeControl3 As CCYTradeControl
    Protected WithEvents tabTradeHistory As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Friend, not Protected, so any code in the same assembly can reach this tab page.
    ''' </summary>
    Friend WithEvents tabAgent As System.Windows.Forms.TabPage
    Protected WithEvents grdAgentCommission As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents myTicker As Ticker
    ''' <summary>
    ''' The four corner buttons share the ButtonFXFlat type.
    ''' </summary>
    Protected WithEvents btnBottomRight As ButtonFXFlat
    Protected WithEvents btnBottomLeft As ButtonFXFlat
    Protected WithEvents btnTopRight As ButtonFXFlat
    Protected WithEvents btnTopLeft As ButtonFXFlat
End Class
