Imports FXClientControls.garletra.trade
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid
Imports System.Threading

''' <summary>
''' Starts the client: it hooks the UI-thread and app-domain unhandled-exception events, opens a
''' daily file log, then runs the login window and, only if that login is OK with a positive
''' account ID, runs the trading console. Both forms share one TradeClientEngine, so the console
''' uses the session the login left on it. Whatever happens, the poller is stopped and the log
''' flushed before exit. Helpers pull a web-service name from exception text and turn server command
''' messages into dialogs.
''' </summary>
Module Main

    Public AppReturnCode As Integer = 0

    Private WithEvents currAppDomain As AppDomain

    Public myLog As NSpring.Logging.Logger
    Dim myEngine As FXClientControls.TradeClientEngine
    Public OnDeveloperMachine As Boolean = False
    Public TradeSizeModePipValue As Boolean = True

    Public DateMax As DateTime = DateTime.Parse("Feb 1,9000", Globalization.CultureInfo.InvariantCulture)
    Public DateMin As DateTime = DateTime.Parse("Feb 1, 1000", Globalization.CultureInfo.InvariantCulture)

    <STAThread()> _
    Sub main(ByVal cmdArgs() As String)

        ' Registered before any form runs, so exceptions raised on the Windows Forms message loop
        ' reach the logger.
        AddHandler Application.ThreadException, AddressOf Application_ThreadException
        ' Assigning the WithEvents field is what connects currAppDomain_UnhandledException to this
        ' domain's event.
        currAppDomain = AppDomain.CurrentDomain

        ' The brace tokens are left unexpanded here for the logger to fill in, so output goes to a
        ' dated file under Logs in the current directory.
        Dim logFilePath As String = System.Environment.CurrentDirectory & "\Logs\{yyyy}{mm}{dd}" & Application.ProductName & "_{category}"
        myLog = NSpring.Logging.Logger.CreateFileLogger(logFilePath & ".log")
        myLog.IsBufferingEnabled = False
        myLog.Open()
        If cmdArgs.Length > 0 Then

        End If

        myLog.Flush()

        myEngine = New FXClientControls.TradeClientEngine(Application.ProductName, Application.ProductVersion)
        Thread.CurrentThread.Name = "MainThread"

        Try

            ' Application.Run blocks until the login form closes, and the outcome is then read
            ' back from the shared engine.
            Application.Run(New Login(myEngine))
            If myEngine.Session.ClientSession IsNot Nothing Then
                If myEngine.Session.ClientSession.LoginStatus = LoginResult.OK Then
                    If myEngine.Session.Account.AccountID > 0 Then
                        ' A second message loop on the same thread, started only after the login
                        ' loop has ended. ConsoleClosed ends it.
                        Dim console As New TradeClientConsole(myEngine)
                        AddHandler console.Disposed, AddressOf ConsoleClosed
                        console.Show()
                        Application.Run()
                        RemoveHandler Application.Idle, AddressOf ExitConsoleLoop
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Debug.WriteLine("EOP: " & ex.ToString())
        Finally
            ' Runs on every path, including a failed or abandoned login, so the engine's poller is
            ' always stopped.
            myEngine.StopPoller()
            myLog.Flush()

        End Try
        Application.Exit()

    End Sub

    ''' <summary>
    ''' From the console's close (Disposed, which Mono raises on every close) until its message loop
    ''' has ended, each idle moment outside a dialog asks the loop to end. Under Mono a DoEvents still
    ''' running (a refresh queued before the poller stopped, or the one that ran the lost-server
    ''' exit) takes the quit message sent while it runs, so one request is not enough.
    ''' </summary>
    Private Sub ConsoleClosed(ByVal sender As Object, ByVal e As EventArgs)
        AddHandler Application.Idle, AddressOf ExitConsoleLoop
    End Sub

    Private Sub ExitConsoleLoop(ByVal sender As Object, ByVal e As EventArgs)
        If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal) Then Application.ExitThread()
    End Sub

    ''' <summary>
    ''' If logging the exception fails, that second failure is logged under its own label instead.
    ''' </summary>
    Public Sub Application_ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Try
            FXClientControls.Main.LogExceptionInfo(e.Exception, "Application ThreadException")
        Catch ex As Exception
            FXClientControls.Main.LogExceptionInfo(ex, "AppThreadException")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Only the first match's capture is returned, and a message with no "--&gt; name:" part gives
    ''' an empty string.
    ''' </summary>
    Public Function GetWSException(ByVal ex As Exception) As String
        ' get which WS threw the error
        ' System.Web.Services.Protocols.SoapException: Server was unable to process request. --> WS_BUSY:
        Dim matches As MatchCollection = Regex.Matches(ex.Message, "--> ([^:]+):")

        If matches.Count >= 1 Then
            Return matches(0).Groups(1).Value
        End If

        Return ("")

    End Function
    ''' <summary>
    ''' Shows a modal dialog whose buttons follow serverMsg.Buttons, then acts on PostCommand, where
    ''' only ExitApp has any effect.
    ''' </summary>
    Public Sub ProcessServerMsg(ByVal serverMsg As ServerCommandMessage)
        Dim dr As DialogResult

        Select Case serverMsg.Buttons
            Case MessageButtons.OKCancel
                dr = MessageBox.Show(serverMsg.MessageText, serverMsg.MessageTitle, MessageBoxButtons.OKCancel)
            Case MessageButtons.OKOnly
                dr = MessageBox.Show(serverMsg.MessageText, serverMsg.MessageTitle, MessageBoxButtons.OK)
            Case MessageButtons.YesNo
                dr = MessageBox.Show(serverMsg.MessageText, serverMsg.MessageTitle, MessageBoxButtons.YesNo)
            Case Else
                dr = MessageBox.Show(serverMsg.MessageText, serverMsg.MessageTitle, MessageBoxButtons.OK)
        End Select

        Select Case serverMsg.PostCommand
            Case PostMessageCommand.ExitApp
                ' Ends the whole process at once with exit code 0.
                System.Environment.Exit(0)
            Case PostMessageCommand.[Continue]
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Writes the message with the thread's name and OS thread ID, for example
    ''' "tick:MainThread/1234".
    ''' </summary>
    Public Sub DebugThreadID(ByVal msg As String)
        Try
            Debug.WriteLine(msg & ":" & System.Threading.Thread.CurrentThread.Name & "/" & System.AppDomain.GetCurrentThreadId)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Catches exceptions that escape any thread, and the empty Catch keeps a logging failure from
    ''' throwing inside this handler.
    ''' </summary>
    Private Sub currAppDomain_UnhandledException(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs) Handles currAppDomain.UnhandledException
        Try
            FXClientControls.Main.LogExceptionInfo(CType(e.ExceptionObject, Exception), "AppDomain Unhandled exception")
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Module
