' Checks that ServerSession keeps login info, account and trade sizes under a registry key of the
' current user. A fresh key per test keeps earlier runs from leaking into the values read.
Imports FXClientControls
Imports Xunit

Public Class ServerSessionTests
    <Fact>
    Public Sub LoginInfoIsRememberedOnlyWhenAsked()
        Dim key As String = "SOFTWARE\EvdeLixTests\" & Guid.NewGuid.ToString("N")
        Dim session As New ServerSession(key)
        ' Only the user ID is to be remembered, so the password reads back as "".
        session.SetLoginInfo(0, "1001", "secret", True, False)
        Assert.Equal("YES", session.GetLoginInfo(LoginInfoType.StoreUserID))
        Assert.Equal("1001", session.GetLoginInfo(LoginInfoType.UserID))
        Assert.Equal("NO", session.GetLoginInfo(LoginInfoType.StorePassword))
        Assert.Equal("", session.GetLoginInfo(LoginInfoType.Password))
        ' A remembered password reads back, but is not stored as it was typed.
        session.SetLoginInfo(0, "1001", "secret", True, True)
        Assert.Equal("secret", session.GetLoginInfo(LoginInfoType.Password))
        ' The raw registry value is compared, to show the stored form differs from the typed
        ' password.
        Assert.NotEqual("secret", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key).GetValue("Password"))
    End Sub

    <Fact>
    Public Sub AccountIsSetBeforeAnyLogin()
        Dim session As New ServerSession("SOFTWARE\EvdeLixTests\" & Guid.NewGuid.ToString("N"))
        session.Account = New garletra.trade.Account
        Assert.NotNull(session.Account)
    End Sub

    <Fact>
    Public Sub TradeSizeIsStoredAndFallsBackToTheDefault()
        Dim session As New ServerSession("SOFTWARE\EvdeLixTests\" & Guid.NewGuid.ToString("N"))
        Assert.Equal(3, session.GetTradeSize("CCYTrader1", 3))
        ' Returning 3 despite the new default 5 shows that the first read kept its default.
        Assert.Equal(3, session.GetTradeSize("CCYTrader1", 5))
        ' The size is given as text and read back as the number 4.
        session.StoreTradeSize("CCYTrader2", "4")
        Assert.Equal(4, session.GetTradeSize("CCYTrader2", 1))
    End Sub
End Class
