Imports System.Reflection
Imports System.Reflection.Assembly
Imports FXClientControls


''' <summary>
''' Shows a fixed-size dialog that pre-fills the account number and password from the session's
''' saved login info. On Login it stores the entered values and remember choices in the session,
''' then runs a two-stage login: platform authentication first, and trade engine login only if the
''' platform answers TradeEngineFound. An unreachable login server asks the user whether to retry, checks that the
''' login service can be located, and repeats the sequence once through RetryLogin. A failed stage
''' closes the form, and so does a successful engine login, for Main to open the console. The engine passed to the
''' constructor is the only route to the session and to exception logging.
''' </summary>
Public Class Login

    ''' <summary>
    ''' Keeps the caller's engine reference, which every login call and exception log in this form
    ''' goes through.
    ''' </summary>
    Public Sub New(ByRef engine As TradeClientEngine)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        myEngine = engine

    End Sub

#Region " Members "
    Private myEngine As TradeClientEngine
    Private myLoginService As New garletra.login.Login
#End Region

#Region " Properties "

#End Region

#Region " Events/Methods "
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlLink.Text = "Copyright © EvdeLix 2006 All Rights Reserved"
        ' LinkArea takes a start index and a length, so only the 7 characters starting at index 12
        ' of the text above, the name, are clickable; editing that text shifts which characters those are.
        ctlLink.LinkArea = New System.Windows.Forms.LinkArea(12, 7)
        ctlLink.Links.Item(0).LinkData = "www.evdelix.com"

        Try
            ' Bounds are set before CenterToParent so that centring uses the final 460 by 327
            ' size.
            Me.SetBounds(100, 100, 460, 327)
            ' Enter clicks Login and Esc clicks Cancel from anywhere on the form.
            Me.AcceptButton = btnLogin
            Me.CancelButton = btnCancel
            Me.CenterToParent()
            Me.PrepForm()
            Me.btnLogin.Focus()
        Catch ex As Exception
            ' A failure here is logged, shown in full to the user and the log flushed, but the
            ' form still opens.
            myEngine.LogException(ex, "Login_Load")
            MsgBox(ex.ToString())
            Main.myLog.Flush()
        End Try

    End Sub
    ' Perform the form's start-up procedures
    Private Sub PrepForm()
        ' Handle saved password
        If myEngine.Session.GetLoginInfo(FXClientControls.LoginInfoType.StorePassword) = "YES" Then
            chkRememberPassword.Checked = True
            txtPassword.Text = myEngine.Session.GetLoginInfo(FXClientControls.LoginInfoType.Password)
        Else
            chkRememberPassword.Checked = False
            txtPassword.Text = ""
        End If

        ' Handle saved username
        If myEngine.Session.GetLoginInfo(FXClientControls.LoginInfoType.StoreUserID) = "YES" Then
            chkRememberLogin.Checked = True
            txtUsername.Text = myEngine.Session.GetLoginInfo(FXClientControls.LoginInfoType.UserID)
            ' With the account number already filled in, focus goes to the password box so the
            ' user only has to type that.
            Me.ActiveControl = txtPassword
        Else
            chkRememberLogin.Checked = False
            txtUsername.Text = ""
            txtUsername.Focus()
        End If

        ' Handle form text
        Me.Text = "Login v. " + System.Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString

    End Sub

    Private Sub RetryLogin()
        ' Repeats the button handler's login sequence after a timeout; here any platform result
        ' other than TradeEngineFound, including a second AuthServerNotFound, closes the form with no message.
        myEngine.Session.SetLoginInfo(0, Me.txtUsername.Text, Me.txtPassword.Text, Me.chkRememberLogin.Checked, Me.chkRememberPassword.Checked)
        Dim lr As PlatformLoginResult = myEngine.Session.LoginToTradePlatform(1, _
                                                                    txtUsername.Text, _
                                                                    txtPassword.Text, _
                                                                    System.Windows.Forms.Application.ProductName, _
                                                                    System.Windows.Forms.Application.ProductVersion)

        Select Case lr
            Case PlatformLoginResult.TradeEngineFound
                myEngine.Session.LoginToTradeEngine(False)
                Select Case myEngine.Session.ClientSession.LoginStatus
                    ' An OK engine status closes the form too, so Main goes on to the console.
                    Case FXClientControls.garletra.trade.LoginResult.OK
                        Me.Close()
                    Case Else
                        ' Login failed
                        Me.Close()
                End Select
            Case Else
                ' Login failed
                Me.Close()
        End Select
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        Try
            ' The Finally block restores the default cursor, so it resets even when a login call
            ' throws.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            txtStatus.Text = ""
            ' Credentials and both remember choices are handed to the session before either login
            ' call, on every attempt.
            myEngine.Session.SetLoginInfo(0, Me.txtUsername.Text, Me.txtPassword.Text, Me.chkRememberLogin.Checked, Me.chkRememberPassword.Checked)

            ' The platform login receives the application's product name and version; only a
            ' TradeEngineFound answer moves on to the trade engine.
            Dim lr As PlatformLoginResult = myEngine.Session.LoginToTradePlatform(1, _
                                                                    txtUsername.Text, _
                                                                    txtPassword.Text, _
                                                                    System.Windows.Forms.Application.ProductName, _
                                                                    System.Windows.Forms.Application.ProductVersion)

            Select Case lr
                Case PlatformLoginResult.TradeEngineFound
                    myEngine.Session.LoginToTradeEngine(False)
                    Select Case myEngine.Session.ClientSession.LoginStatus
                        Case FXClientControls.garletra.trade.LoginResult.OK
                            Me.Close()
                        Case Else
                            ' Login failed
                            Me.Close()
                    End Select
                Case PlatformLoginResult.AuthServerNotFound

                    ' No closes the form; Yes retries only if the login service can be located
                    ' again.
                    If MsgBox("Unable to reach authentication server. Retry?", MsgBoxStyle.YesNo, "Authentication server timeout") = MsgBoxResult.Yes Then

                        If myEngine.Session.LoginServiceLocated() Then
                            RetryLogin()
                        Else
                            ' The form stays open after this message, so the user can press Login
                            ' again.
                            MsgBox("Still unable to establish a connection probably due to your local Firewall settings. Please make sure that this application are allowed access to the http protocol on port 80 in your Firewall settings.", MsgBoxStyle.OkOnly, "Network Error")
                        End If
                    Else
                        Me.Close()
                    End If
                Case Else
                    ' The result's enum member name is the only failure detail shown before the
                    ' form closes.
                    MsgBox(lr.ToString, MsgBoxStyle.OkOnly, "Login failed")
                    Me.Close()
            End Select
        Catch ex As Exception
            ' Exceptions are only logged; the form stays open and the user sees no message.
            myEngine.LogException(ex, "btnLogin")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Delegate Sub AddStatusTextDelegate(ByVal text As String)
    ''' <summary>
    ''' Exposes AddStatusText as a delegate, so code holding the form can call it indirectly, for
    ''' example through Control.Invoke.
    ''' </summary>
    Public AddStatusTextMarshaler As New AddStatusTextDelegate(AddressOf AddStatusText)
    
    Private Sub AddStatusText(ByVal text As String)
        ' The newest text goes on top: with "B" shown, adding "A" gives "A", a line break, then
        ' "B".
        txtStatus.Text = text + vbCrLf + txtStatus.Text
        Debug.WriteLine(txtStatus.Text)
    End Sub

    Private Sub btnLogin_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.MouseEnter
        ' Hover colour; the MouseLeave handlers restore the designer's base colour of 231, 241,
        ' 229.
        btnLogin.BackColor = System.Drawing.Color.FromArgb(168, 199, 150)
    End Sub

    Private Sub btnLogin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.MouseLeave
        btnLogin.BackColor = System.Drawing.Color.FromArgb(231, 241, 229)
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.BackColor = System.Drawing.Color.FromArgb(168, 199, 150)
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.BackColor = System.Drawing.Color.FromArgb(231, 241, 229)
    End Sub

    Private Sub ctlLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ctlLink.LinkClicked
        ' Opens the site with the system's default handler for http links.
        System.Diagnostics.Process.Start("http://www.evdelix.com")
    End Sub


    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' Any failure to start the browser is ignored.
        Try
            System.Diagnostics.Process.Start("http://www.evdelix.com")

        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
