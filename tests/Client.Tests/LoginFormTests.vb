Imports FXClientControls
Imports Xunit

Public Class LoginFormTests
    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub LoginWindowPrefillsTheRememberedAccountOnlyWhenAsked()
        Dim engine As New TradeClientEngine("EvdeLixLoginTest", "1.0")
        engine.Session.SetLoginInfo(0, "1001", "secret", True, True)
        Using form As New EvdeLix.Login(engine)
            form.Show()
            Assert.Equal("1001", Field(form, "txtUsername").Text)
            Assert.Equal("secret", Field(form, "txtPassword").Text)
        End Using
        engine.Session.SetLoginInfo(0, "1001", "secret", False, False)
        Using form As New EvdeLix.Login(engine)
            form.Show()
            Assert.Equal("", Field(form, "txtUsername").Text)
            Assert.Equal("", Field(form, "txtPassword").Text)
        End Using
    End Sub
End Class
