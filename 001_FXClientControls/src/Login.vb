Imports FXClientControls.garletra.trade
Imports System.Web.Mail
Imports System.Threading

#Region " Event Arguments Classes"

#Region " NewOrderEventArgs Class"

Public Class NewOrderEventArgs
	Inherits EventArgs
	Public NewOrder As garletra.trade.Order
End Class

#End Region

#Region " TradeClosedEventArgs Class"

Public Class TradeClosedEventArgs
	Inherits EventArgs
	Public CloseTradeResult As CloseTradeResultInfo
End Class

#End Region

#Region " DisconnectEventArgs Class"

Public Class DisconnectEventArgs
	Inherits System.EventArgs
	Public Message As String
	Public ex As System.Exception
	''' <summary>
	''' Stores the exception and message exactly as passed, with no checks on either.
	''' </summary>
	Public Sub New(ByVal e As System.Exception, ByVal msg As String)
		ex = e
		Message = msg
	End Sub
End Class

#End Region

#Region " ServerMessageEventArgs Class"

Public Class ServerMessageEventArgs
	Inherits EventArgs
	Public ServerMsg As ServerCommandMessage
End Class

#End Region

#Region " OrderExitChangeEventArgs Class"

Public Class OrderExitChangeEventArgs
	Inherits EventArgs
	Public OrderID As Integer
	Public NewMinExit As Integer
	Public NewMaxExit As Integer
End Class

#End Region

#Region " OrderExpiryChangeEventArgs Class"

Public Class OrderExpiryChangeEventArgs
	Inherits EventArgs
	Public OrderID As Integer
	Public NewExpiry As DateTime
End Class

#End Region

#Region " TradeClickEventArgs Class"

Public Class TradeClickEventArgs
	Inherits EventArgs
	Public Size As Integer
	Public CCY As Integer
	Public AtPips As Integer
	Public Sub New(ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer)
		Me.Size = size
		Me.CCY = ccy
		Me.AtPips = atPips
	End Sub
End Class

#End Region

#Region " TradeSizeChangeEventArgs Class"

Public Class TradeSizeChangeEventArgs
	Inherits EventArgs
	Public SizeIndex As Integer
	Public Sub New(ByVal sizeIndex As Integer)
		Me.SizeIndex = sizeIndex
	End Sub
End Class

#End Region

#Region " LoginCompleteEventArgs Class"

Public Class LoginCompleteEventArgs
	Inherits EventArgs
End Class

#End Region

#End Region

''' <summary>
''' Collects an account and password, saves them with the session's remember flags, and signs in
''' to the trading platform and then, when a trade engine is found, to that engine. InitForm
''' must run first, since it stores the shared TradeClientEngine whose Session every later step
''' reads. PrepForm fills the fields from the saved login info. btnLogin_Click saves the
''' entries, calls LoginToTradePlatform and branches on the result, handing off to RetryLogin
''' when the user asks to retry an unreachable sign-in server.
''' </summary>
Partial Public Class Login_base

	Public Delegate Sub AddStatusTextDelegate(ByVal [text] As String)
	''' <summary>
	''' A delegate bound to AddStatusText, in the form Control.Invoke accepts for running it on
	''' the form's own thread.
	''' </summary>
	Public AddStatusTextMarshaler As New AddStatusTextDelegate(AddressOf Me.AddStatusText)

	Private myEngine As TradeClientEngine

	Private myLoginService As New FXClientControls.garletra.login.Login
	Public AuthServerNotFoundMsg As New MsgBoxMessage("Unable to reach authentication server. Retry?", "Authentication server timeout", MsgBoxStyle.YesNo)
	Public AuthServerStillNotFoundMsg As New MsgBoxMessage("Still unable to establish a connection probably due to your local Firewall settings. Please make sure that this application are allowed access to the http protocol on port 80 in your Firewall settings.", "Netwrok Error", MsgBoxStyle.OKOnly)
	Public LoginFailed3TimesMsg As New MsgBoxMessage("You have enterend invalid login details 3 times. Please contact us for assistance.", "Login failed", MsgBoxStyle.OKOnly)
	Public LoginFailedMsg As New MsgBoxMessage("You have enterend invalid login details. Please try again", "Login failed", MsgBoxStyle.OKOnly)

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Every handler reads myEngine, so the engine must be set here before the user can press
	''' Login; the Catch block also relies on it being set.
	''' </summary>
	Public Overridable Sub InitForm(ByRef engine As TradeClientEngine)
		Me.myEngine = engine
		Try
			' SetBounds fixes the size at 460 by 327, and CenterToParent then replaces the
			' 100,100 position.
			Me.SetBounds(100, 100, 460, 327)
			Me.AcceptButton = Me.btnLogin
			Me.CancelButton = Me.btnCancel
			Me.CenterToParent()
			PrepForm()

			If System.Diagnostics.Debugger.IsAttached Then
				Me.txtPassword.Text = "test"
				Me.txtUsername.Text = "test"
			End If
			Me.btnLogin.Focus()
		Catch ex As Exception
			Me.myEngine.LogException(ex, "Login_Load")
			MsgBox(ex.ToString)
			myLog.Flush()
		End Try
	End Sub

	Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub

#Region " Initialize Login Form "

	Private Sub PrepForm()
		Try
			' Only the exact string "YES" restores a field; any other stored value, including
			' an empty one, clears the box and unticks its checkbox.
			If Me.myEngine.Session.GetLoginInfo(LoginInfoType.StorePassword) = "YES" Then
				chkRememberPassword.Checked = True
				txtPassword.Text = Me.myEngine.Session.GetLoginInfo(LoginInfoType.Password)
			Else
				chkRememberPassword.Checked = False
				txtPassword.Text = ""
			End If
			If Me.myEngine.Session.GetLoginInfo(LoginInfoType.StoreUserID) = "YES" Then
				chkRememberLogin.Checked = True
				txtUsername.Text = Me.myEngine.Session.GetLoginInfo(LoginInfoType.UserID)
			Else
				chkRememberLogin.Checked = False
				txtUsername.Text = ""
			End If
			' If anything above throws, the empty Catch leaves the fields as far as they were
			' filled and keeps the designer title.
			Me.Text = Application.ProductName & " Login v. " & System.Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString
		Catch ex As Exception
		End Try
	End Sub

#End Region

	''' <summary>
	''' Repeats the sign-in without prompts; any result other than TradeEngineFound closes the
	''' form without a message.
	''' </summary>
	Private Sub RetryLogin()
		Me.myEngine.Session.SetLoginInfo(0, txtUsername.Text, txtPassword.Text, chkRememberLogin.Checked, chkRememberPassword.Checked)
		Dim plr As PlatformLoginResult = myEngine.Session.LoginToTradePlatform(1, txtUsername.Text, txtPassword.Text, Application.ProductName, Application.ProductVersion)
		Select Case plr
			Case PlatformLoginResult.TradeEngineFound
				myEngine.Session.LoginToTradeEngine(False)
				Dim loginStatus As LoginResult = myEngine.Session.ClientSession.LoginStatus
				' AlreadyLoggedIn returns early and leaves the window open; every other status
				' after the engine login closes it.
				If loginStatus = LoginResult.AlreadyLoggedIn Then
					Return
				End If
				Me.Close()
			Case Else
				Me.Close()
		End Select
	End Sub

	Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
		' A Static local keeps its count across clicks for the life of this form instance and
		' is never reset.
		Static iFailed As Integer = 0
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			txtStatus.Text = ""
			Me.myEngine.Session.SetLoginInfo(0, txtUsername.Text, txtPassword.Text, chkRememberLogin.Checked, chkRememberPassword.Checked)

			Me.myEngine.Session.SetLoginInfo(0, txtUsername.Text, txtPassword.Text, chkRememberLogin.Checked, chkRememberPassword.Checked)
			Dim plr As PlatformLoginResult = myEngine.Session.LoginToTradePlatform(1, txtUsername.Text, txtPassword.Text, Application.ProductName, Application.ProductVersion)
			Select Case plr
				Case PlatformLoginResult.TradeEngineFound
					Me.Text = Application.ProductName & " " & myEngine.Session.TradeServiceType
					myEngine.Session.LoginToTradeEngine(False)
					Dim loginStatus As LoginResult = myEngine.Session.ClientSession.LoginStatus
					If loginStatus = LoginResult.AlreadyLoggedIn Then
						Return
					End If
					Me.Close()
				Case PlatformLoginResult.AuthServerNotFound
					' Yes re-checks the login service and retries once through RetryLogin; No
					' closes the form.
					If MsgBox(AuthServerNotFoundMsg.MsgBody, AuthServerNotFoundMsg.MsgStyle, AuthServerNotFoundMsg.MsgTitle) = MsgBoxResult.Yes Then
						If myEngine.Session.LoginServiceLocated() Then
							RetryLogin()
						Else
							MsgBox(AuthServerStillNotFoundMsg.MsgBody, AuthServerStillNotFoundMsg.MsgStyle, AuthServerStillNotFoundMsg.MsgTitle)
						End If
					Else
						Me.Close()
					End If
				Case PlatformLoginResult.LoginFailed
					iFailed += 1
					' The first two failures show the try-again message and the third shows
					' the final message and closes.
					If iFailed >= 3 Then
						MsgBox(LoginFailed3TimesMsg.MsgBody, LoginFailed3TimesMsg.MsgStyle, LoginFailed3TimesMsg.MsgTitle)
						Me.Close()
					Else
						MsgBox(LoginFailedMsg.MsgBody, LoginFailedMsg.MsgStyle, LoginFailedMsg.MsgTitle)
					End If
				Case Else
					' Unhandled results show the enum member's name as the message body.
					MsgBox(plr.ToString, MsgBoxStyle.OKOnly, "Login failed")
					Me.Close()
			End Select
		Catch ex As Exception
			' Exceptions are logged and the form stays open; Finally restores the cursor in
			' every case.
			Me.myEngine.LogException(ex, "btnLogin")
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub AddStatusText(ByVal [text] As String)
		' Prepends, so the newest line is on top: "A", then adding "B", gives "B" & vbCrLf &
		' "A".
		txtStatus.Text = [text] & vbCrLf & txtStatus.Text
		Debug.WriteLine(txtStatus.Text)
	End Sub
End Class
