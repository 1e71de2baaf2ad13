' Checks that LogExceptionInfo writes into a dated log file under the current directory's Logs
' folder, named from the engine's "LogCheck" name. It checks that the inner exception gets its own
' "INNER:" line, and that no new line of a thrown exception's trace holds two "native offset"
' markers.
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
        ' Each frame of a deeper trace gets a line of its own.
        Dim thrower As Action = Sub() Throw New Exception("two frames")
        ' Only lines added after this count are searched, so text from the first call cannot
        ' affect the check.
        Dim before As Integer = File.ReadAllLines(logFile).Length
        Try
            thrower()
        Catch ex As Exception
            FXClientControls.Main.LogExceptionInfo(ex)
        End Try
        ' A line with one "native offset" splits into 2 parts; more than 2 parts would mean two
        ' frames were joined on one line.
        Assert.DoesNotContain(File.ReadAllLines(logFile).Skip(before), Function(line) line.Split({"native offset"}, StringSplitOptions.None).Length > 2)
    End Sub
End Class
