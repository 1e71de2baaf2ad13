Imports System.Configuration
Imports System.Reflection
Imports FXClientControls

''' <summary>
''' Test helpers for driving the client's forms against the server stand-in, on the port that
''' tests/run.sh wrote into the settings.
''' </summary>
Public Module Client
    Public ReadOnly Port As Integer = New Uri(CStr(New AppSettingsReader().GetValue("LoginService.url", GetType(String)))).Port

    ''' <summary>
    ''' Lets the forms handle their messages until the condition holds or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Raises a control's event through its On... method, as a mouse or key would.
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, Optional ByVal args As EventArgs = Nothing)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' An engine logged in as the Login window does it: platform, then trade engine.
    ''' </summary>
    Public Function LoggedIn(ByVal user As String, ByVal password As String) As TradeClientEngine
        Dim engine As New TradeClientEngine("EvdeLixTest" & Guid.NewGuid.ToString("N"), "1.0")
        engine.Session.LoginToTradePlatform(1, user, password, "EvdeLix", "1.0")
        engine.Session.LoginToTradeEngine(False)
        Return engine
    End Function

    ''' <summary>
    ''' The console for a logged-in account, shown and holding live quotes.
    ''' </summary>
    Public Function Console(ByVal engine As TradeClientEngine) As EvdeLix.TradeClientConsole
        ' The client's Main opens its own log before any form; the forms log through it.
        Dim log As NSpring.Logging.Logger = NSpring.Logging.Logger.CreateFileLogger(Environment.CurrentDirectory & "\Logs\{yyyy}{mm}{dd}EvdeLixTest_{category}.log")
        log.Open()
        GetType(EvdeLix.Login).Assembly.GetType("EvdeLix.Main").GetField("myLog").SetValue(Nothing, log)
        Dim form As New EvdeLix.TradeClientConsole(engine)
        form.Show()
        WaitFor(Function() Find(Of CCYTradeControl)(form, "CCYTrader1").SellPips > 0)
        Return form
    End Function
End Module

''' <summary>
''' While alive, answers each modal dialog the code shows with the given button (closing those
''' without one), typing Input, if any, into its text boxes, and records the dialogs' captions.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private WithEvents myTimer As New Timer With {.Interval = 100, .Enabled = True}
    Public ReadOnly Captions As New List(Of String)
    Public Button As String = "OK"
    Public Input As String = ""

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles myTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Captions.Add(f.Text)
            If Input <> "" Then
                For Each box As TextBox In AllControls(f).OfType(Of TextBox)()
                    box.Text = Input
                Next
            End If
            Dim choice As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = Button)
            If choice Is Nothing Then choice = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
            If choice Is Nothing Then f.Close() Else choice.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        myTimer.Dispose()
    End Sub
End Class
