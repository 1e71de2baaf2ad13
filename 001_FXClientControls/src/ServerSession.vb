' Connects a client to the trading back end in two stages. LoginToTradePlatform probes the login
' services, authenticates and resolves the trade engine URL. LoginToTradeEngine then opens a
' session on that engine and fills the shared SOAP header. TradeServiceProxy hands out proxies
' carrying that URL and header, so calls made before an OK engine login carry an empty header.
' Logout resets the header, the login proxy and the online flag. Remember-login choices and trade
' sizes are kept as strings under a per-user registry key passed to the constructor.
Imports FXClientControls.garletra
Imports FXClientControls.garletra.trade
Public Class ServerSession
    ''' <summary>
    ''' Result of the engine login. Its LoginStatus decides whether the header gets filled, and its
    ''' AccountID is what Logout sends to the server.
    ''' </summary>
    Private mySession As trade.ClientSession
    Private myServerAccount As Account

    ''' <summary>
    ''' Subkey path under HKEY_CURRENT_USER where every registry read and write of this class goes.
    ''' </summary>
    Private myRegRootKey As String
    ''' <summary>
    ''' SOAP header attached to each proxy from TradeServiceProxy; it holds an account ID, validity
    ''' and session GUID only after an OK engine login.
    ''' </summary>
    Dim mySessionHeader As New trade.ClientSoapHeader
    Dim myLoginService As New login.Login
    ''' <summary>
    ''' Engine URL used by TradeServiceProxy until a login replaces it with the assigned engine or a
    ''' test-engine URL.
    ''' </summary>
    Dim myTradeServiceUrl As String = "http://trading.fxbroker.example/test/trade.asmx"
    ''' <summary>
    ''' Reply from the last platform login. LoginToTradeEngine reuses its UserID and Password, so
    ''' LoginToTradePlatform must have run first.
    ''' </summary>
    Dim myLoginReply As login.LoginReply
    Dim myIsOnline As Boolean = False
    Dim myTradeEngineType As String = ""
    ''' <summary>
    ''' Candidate login service URLs, tried in order. The constructor replaces the whole list with
    ''' one entry when the application config defines it.
    ''' </summary>
    Dim myLoginURLs() As String = {"http://203.0.113.12/login/login.asmx", "http://core.fxbroker.example/login/login.asmx"}

    Public Sub New(ByVal rootRegKey As String)
        Try
            myRegRootKey = rootRegKey
            ' No session exists yet, so Logout only resets the header, the login proxy and the
            ' online flag.
            Logout()
        Finally
        End Try
        Try
            ' When the LoginService.url key is absent, the settings reader throws and the empty
            ' catch keeps the default list.
            myLoginURLs = New String() {CStr(New System.Configuration.AppSettingsReader().GetValue("LoginService.url", GetType(String)))}
        Catch ex As Exception
        End Try
    End Sub
    ReadOnly Property ClientSession() As ClientSession
        Get
            Return mySession
        End Get
    End Property
    ReadOnly Property TradeServiceURL() As String
        Get
            Return myTradeServiceUrl
        End Get
    End Property
    ''' <summary>
    ''' Builds a new proxy on every read from the current URL and header, with the timeout in
    ''' milliseconds. If creating the proxy throws, the catch lets the property return Nothing.
    ''' </summary>
    ReadOnly Property TradeServiceProxy(Optional ByVal timeout As Integer = 5000) As TradeService
        Get
            Try
                TradeServiceProxy = New TradeService
                TradeServiceProxy.Url = TradeServiceURL
                TradeServiceProxy.ClientSoapHeaderValue = mySessionHeader
                TradeServiceProxy.Timeout = timeout
            Catch ex As Exception

            End Try

        End Get
    End Property
    ReadOnly Property TradeServiceHeader() As trade.ClientSoapHeader
        Get
            Return mySessionHeader
        End Get
    End Property


    ReadOnly Property TradeServiceType() As String
        Get
            Return myTradeEngineType
        End Get
    End Property
    Property Account() As Account
        Get
            Return myServerAccount
        End Get
        Set(ByVal Value As Account)
            SyncLock Me
                myServerAccount = Value
            End SyncLock
        End Set
    End Property
    ''' <summary>
    ''' Asks the server to end the current session if there is one, ignoring any failure. It then
    ''' starts over with an empty header, a fresh login proxy (dropping any URL set by
    ''' LoginServiceLocated) and the offline flag. mySession and the account are left as they were.
    ''' </summary>
    Sub Logout()
        Dim tSrv As TradeService
        SyncLock Me
            Try

                tSrv = TradeServiceProxy
                Try
                    If Not mySession Is Nothing Then tSrv.Logout(mySession.AccountID)
                Catch ex As Exception

                End Try
                mySessionHeader = New trade.ClientSoapHeader
                myLoginService = New login.Login
                myIsOnline = False

            Finally

            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' Saves the remember choices as YES/NO, the strings StoredUserLoginInfo tests for. An
    ''' unchecked choice also blanks the stored user name or password, and a kept password is stored
    ''' only after ProtectPassword.
    ''' </summary>
    Sub SetLoginInfo(ByVal accNo As Integer, ByVal uid As String, ByVal pwd As String, ByVal storeUid As Boolean, ByVal storePwd As Boolean)
        If storeUid Then
            SetRegValue("RememberLogin", "YES")
            SetRegValue("UserName", uid)
        Else
            SetRegValue("RememberLogin", "NO")
            SetRegValue("UserName", "")
        End If
        If storePwd Then
            SetRegValue("RememberPassword", "YES")
            SetRegValue("Password", ProtectPassword(pwd))
        Else
            SetRegValue("RememberPassword", "NO")
            SetRegValue("Password", "")
        End If
    End Sub
    ''' <summary>
    ''' Reads one stored login field. Flags come back as raw YES/NO text, and a missing value comes
    ''' back as an empty string.
    ''' </summary>
    Function GetLoginInfo(ByVal type As LoginInfoType) As String

        Dim ret As String = ""
        Select Case type
            Case LoginInfoType.Password
                ret = UnprotectPassword(GetRegValue("Password"))
            Case LoginInfoType.StorePassword
                ret = GetRegValue("RememberPassword")
            Case LoginInfoType.StoreUserID
                ret = GetRegValue("RememberLogin")
            Case LoginInfoType.UserID
                ret = GetRegValue("UserName")
            Case Else
                ret = ""
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Fires Hello at every login URL at once without waiting. Replies reach only debug output,
    ''' through LoginServiceComplete, and the function itself returns Nothing.
    ''' </summary>
    Function ValidLoginURL(Optional ByVal timeout As Integer = 5000) As String

        Dim aResult(myLoginURLs.GetUpperBound(0)) As IAsyncResult

        Try
            Dim j As Integer
            For j = aResult.GetLowerBound(0) To aResult.GetUpperBound(0)
                Dim svc As New login.Login
                svc.Url = myLoginURLs(j)
                System.Diagnostics.Debug.WriteLine("Starting Hello to " & svc.Url & " - " & svc.Timeout)
                aResult(j) = svc.BeginHello(AddressOf LoginServiceComplete, svc)
            Next
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.ToString)
        End Try

    End Function

    Private Sub LoginServiceComplete(ByVal ar As IAsyncResult)
        Dim svc As login.Login = ar.AsyncState
        Try
            System.Diagnostics.Debug.WriteLine("Hello to " & svc.Url & " returned " & svc.EndHello(ar))
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Hello to " & svc.Url & " FAILED " & ex.GetType.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Looks for a responding login service in two passes: first 5000 ms per URL, then, if none
    ''' answered, 10000 ms per URL. The first URL whose Hello returns True is copied to
    ''' myLoginService. With two URLs that all time out, the caller waits about 2×5 + 2×10 = 30
    ''' seconds. An exception ends the current pass early.
    ''' </summary>
    Function LoginServiceLocated() As Boolean
        Dim svc As login.Login
        Dim ret As Boolean = False
        Try
            Dim j As Integer
            For j = myLoginURLs.GetLowerBound(0) To myLoginURLs.GetUpperBound(0)
                svc = New login.Login
                svc.Url = myLoginURLs(j)
                svc.Timeout = 5000
                ret = svc.Hello
                If ret Then
                    myLog.Log("Login Service located at " & svc.Url)
                    myLoginService.Url = svc.Url
                    Exit For
                Else
                    myLog.Log("Login Service Failed (after 5000ms) at " & svc.Url)
                End If
            Next

        Catch ex As Exception
            myLog.Log("LoginServiceLocator failed for " & svc.Url)
            LogExceptionInfo(ex, "LoginServiceLocator")
        End Try
        If Not ret Then
            Try
                Dim j As Integer
                For j = myLoginURLs.GetLowerBound(0) To myLoginURLs.GetUpperBound(0)
                    svc = New login.Login
                    svc.Url = myLoginURLs(j)
                    svc.Timeout = 10000
                    ret = svc.Hello
                    If ret Then
                        myLog.Log("Login Service located at " & svc.Url)
                        myLoginService.Url = svc.Url
                        Exit For
                    Else
                        myLog.Log("Login Service Failed (after 10000ms) at " & svc.Url)
                    End If
                Next

            Catch ex As Exception
                myLog.Log("LoginServiceLocator failed for " & svc.Url)
                LogExceptionInfo(ex, "LoginServiceLocator")
            End Try
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Runs the platform stage of login: find a login service, authenticate, then check the
    ''' assigned engine, returning the outcome of the first step that fails.
    ''' </summary>
    Function LoginToTradePlatform(ByVal accNo As Integer, _
                                      ByVal user As String, _
                                      ByVal pass As String, _
                                      ByVal appName As String, _
                                      ByVal appVersion As String) As PlatformLoginResult

        Dim tService As New trade.TradeService

        Dim ok As Boolean = False
        Dim res As PlatformLoginResult
        Try
            Dim j As Integer
            ' Probing with myLoginService itself leaves its Url on the responding service, or on
            ' the last one tried if none answered.
            For j = myLoginURLs.GetLowerBound(0) To myLoginURLs.GetUpperBound(0)
                myLoginService.Url = myLoginURLs(j)
                myLoginService.Timeout = 5000
                ok = myLoginService.Hello
                If ok Then
                    Debug.WriteLine("LoginService: " & myLoginService.Url)
                    Exit For
                Else
                    myLog.Log("Login Service Failed (after 5000ms) at " & myLoginService.Url)
                End If
            Next

        Catch ex As Exception
            myLog.Log("LoginServiceLocator failed for " & myLoginService.Url)
            LogExceptionInfo(ex, "LogintoTradePlatform")
        End Try
        Try
            If ok Then
                Dim lReq As New login.LoginRequest()
                res = PlatformLoginResult.TradeEngineFound
                lReq.AppName = appName
                lReq.AppVersion = appVersion.ToString
                lReq.Password = pass
                lReq.UserID = user
                myLoginReply = myLoginService.Login(lReq)
                If Not myLoginReply Is Nothing Then
                    If myLoginReply.LoginOK Then
                        myTradeEngineType = myLoginReply.UserLocation.ToString
                        tService = New trade.TradeService
                        ' The engine address is the reply's ServerURLBase joined directly to its
                        ' TradeService path. It is stored only when that engine answers Hello.
                        tService.Url = myLoginReply.ServerURLBase & myLoginReply.TradeService
                        If tService.Hello Then
                            myTradeServiceUrl = tService.Url
                            Debug.WriteLine("Assigned to :" & myLoginReply.ServerURLBase)
                            res = PlatformLoginResult.TradeEngineFound
                        Else
                            res = PlatformLoginResult.TradeEngineNotFound
                        End If
                    Else
                        res = PlatformLoginResult.LoginFailed
                    End If
                Else
                    res = PlatformLoginResult.AuthServerFailed
                End If
            Else
                res = PlatformLoginResult.AuthServerNotFound
                myLog.Log("AuthServerNotFound: " & Application.ProductName & "/" & Application.ProductVersion & "/" & myLoginService.Url)
            End If


            ' This test override applies whatever the result above was. With a debugger attached,
            ' the engine type becomes Test but the stored URL is unchanged, because
            ' LoginToTradeEngine probes the local engine itself; without a debugger, the stored
            ' URL switches to the test engine. And evaluates both sides, so if no reply was ever
            ' stored, reading UserID throws and the catch returns the result already chosen.
            If myLoginReply.UserID = "test" And Debugger.IsAttached Then
                Debug.WriteLine("Going Local TestEngine")
                myTradeEngineType = login.Modes.Test.ToString
                tService = New trade.TradeService
                tService.Url = "http://localhost/FXTradeEngine/trade.asmx"
                res = PlatformLoginResult.TradeEngineFound
            Else
                If myLoginReply.UserID = "test" Then
                    Debug.WriteLine("Going To TestEngine")
                    myTradeEngineType = login.Modes.Test.ToString
                    tService = New trade.TradeService
                    tService.Url = "http://trading.fxbroker.example/test/trade.asmx"
                    myTradeServiceUrl = tService.Url
                    res = PlatformLoginResult.TradeEngineFound
                End If

            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            LogExceptionInfo(ex, "No comment")
        End Try

        ' res starts at zero, SystemError, and keeps it only if an exception hits before any
        ' branch assigns a result.
        Return res
    End Function

    ''' <summary>
    ''' Opens an engine session with the credentials from the last platform login. With reLogin, the
    ''' previous session is logged out first and failures are ignored.
    ''' </summary>
    Sub LoginToTradeEngine(Optional ByVal reLogin As Boolean = False)
        Dim tService As TradeService = TradeServiceProxy()
        Try
            Try
                Try
                    If reLogin Then
                        Try
                            tService.Logout(mySession.AccountID)
                        Catch ex As Exception

                        End Try

                    End If
                    ' With user test and a debugger attached, try the local engine and keep it
                    ' only if Hello answers; otherwise fall back to the stored URL.
                    If myLoginReply.UserID = "test" And Debugger.IsAttached Then
                        Debug.WriteLine("Going til local test engine")
                        Dim tmpTradeServiceUrl As String = tService.Url
                        Try
                            tService.Url = "http://localhost/FXTradeEngine/trade.asmx"
                            If tService.Hello Then
                                myTradeServiceUrl = tService.Url
                            Else
                                tService.Url = TradeServiceURL
                            End If
                        Catch ex As Exception
                            tService.Url = TradeServiceURL

                        End Try

                    End If
                    mySession = tService.Login(myLoginReply.UserID, myLoginReply.Password)
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                    ' A failed first attempt is retried once. If the retry throws too, the outer
                    ' catch shows the network message and returns with the header and online flag
                    ' unchanged.
                    mySession = tService.Login(myLoginReply.UserID, myLoginReply.Password)
                End Try
            Catch loginEx As Exception
                MsgBox("Unable to connect to Server, probably due to network congestion. Please retry later.", MsgBoxStyle.OkOnly, "Login Failed")
                Debug.WriteLine("SessCreate failed:" & tService.Url & "/" & loginEx.ToString)
                LogExceptionInfo(loginEx, "No comment")
                Exit Sub
            End Try
            ' The header is replaced before the status check, so after any outcome other than OK,
            ' later proxies carry an empty header.
            mySessionHeader = New trade.ClientSoapHeader
            Select Case mySession.LoginStatus

                Case LoginResult.OK

                    Try
                        myServerAccount = mySession.Account
                        mySessionHeader.AccountID = mySession.Account.AccountID
                        mySessionHeader.AccountValid = True
                        mySessionHeader.SessionID = mySession.SessionGUID
                        tService.ClientSoapHeaderValue = mySessionHeader
                        Debug.WriteLine("mySession Header attached")
                        myIsOnline = True
                    Catch ex As Exception

                    End Try


                ' Answering Yes logs the account out on the server but leaves this instance
                ' offline; the user must start the login again.
                Case LoginResult.AlreadyLoggedIn
                    Dim msg As String = "This Account is already logged in. If you would like to terminate the current login, click Yes and login again.Select No to login to another Account."
                    If MsgBox(msg, MsgBoxStyle.YesNo, "Account already in use") = MsgBoxResult.Yes Then
                        If tService.Logout(mySession.AccountID) Then
                            MsgBox("Your account is now logged out, please login again")
                        Else
                            MsgBox("We where unable to terminate the current login for your account. Please contact our support derpartment for further information.")
                        End If
                    End If
                Case Else
                    MsgBox("Invalid login information, please retry")
            End Select

            If Not mySession.ServerMsg Is Nothing Then

            End If
            Exit Sub

        Catch ex As Exception
            LogExceptionInfo(ex, "No comment")
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Set True by an OK engine login and False by Logout; the setter lets callers change it under
    ''' the same lock.
    ''' </summary>
    Property IsOnline() As Boolean
        Get
            Return myIsOnline
        End Get
        Set(ByVal Value As Boolean)
            SyncLock Me
                myIsOnline = Value
            End SyncLock
        End Set
    End Property


    Sub StoreTradeSize(ByVal name As String, ByVal value As String)
        SetRegValue(name, value)
    End Sub
    ''' <summary>
    ''' Returns the stored size when it parses to a positive integer, otherwise defaultValue. For
    ''' example, "250" returns 250. "0" or "-5" returns the default and leaves the registry alone.
    ''' An empty or non-numeric value makes CInt throw, so the default is written back and returned.
    ''' </summary>
    Function GetTradeSize(ByVal name As String, Optional ByVal defaultValue As Integer = 0) As Integer
        Dim tSize As String = GetRegValue(name)
        Try
            If CInt(tSize) > 0 Then
                Return CInt(tSize)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            SetRegValue(name, CStr(defaultValue))
            Return defaultValue
        End Try
        Return defaultValue
    End Function
    ''' <summary>
    ''' CreateSubKey opens the key or creates it, so the first write works on a fresh profile;
    ''' errors from SetValue are swallowed.
    ''' </summary>
    Private Sub SetRegValue(ByVal valName As String, ByVal val As String)
        Dim key As Microsoft.Win32.RegistryKey
        Try
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(myRegRootKey)
            key.SetValue(valName, val)
        Catch ex As Exception

        Finally
            key.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the stored string, or an empty string when the value is missing. If the root key
    ''' does not exist yet, a subkey named after the value is created under the root path and read
    ''' instead, which also yields an empty string.
    ''' </summary>
    Private Function GetRegValue(ByVal valName As String) As String
        Dim key As Microsoft.Win32.RegistryKey
        Try
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(myRegRootKey)
            If key Is Nothing Then
                key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(myRegRootKey & "\" & valName)
            End If
            GetRegValue = key.GetValue(valName, "")
        Catch ex As Exception

        Finally
            key.Close()
        End Try
    End Function


End Class


''' <summary>
''' Event data for a login state change, bundling the engine session, the platform result, the raw
''' login reply and a status text.
''' </summary>
Public Class LoginStatusChangeArgs
    Inherits EventArgs
    Public Session As trade.ClientSession
    Public PlatformLoginResult As PlatformLoginResult
    Public ServerLoginResult As login.LoginReply
    Public Status As String
End Class
