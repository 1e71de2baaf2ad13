Imports System.IO
Imports FXClientControls
Imports Xunit

Public Class LoggingTests
    <Fact>
    Public Sub LineLoggedThroughLogExceptionInfoLandsInTheDatedFile()
        Dim engine As New TradeClientEngine("LogCheck", "1.0")
        FXClientControls.Main.LogExceptionInfo(New Exception("outer", New Exception("marker 7741")))
        Dim logFile As String = Path.Combine(Environment.CurrentDirectory, "Logs", Date.Now.ToString("yyyyMMdd") & "LogCheckFX_default.log")
        Assert.Contains("INNER: System.Exception: marker 7741", File.ReadAllText(logFile))
    End Sub
End Class
