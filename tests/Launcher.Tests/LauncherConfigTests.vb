Imports EvdeLix
Imports Xunit

Public Class LauncherConfigTests
    <Fact>
    Public Sub PhaseResetsVersionsAndPostUpdateCommandAsItsSelectSays()
        Dim config As New LauncherConfig(0)
        Dim none As String = New Version(0, 0, 0, 1).ToString
        config.UpdateVersion = "2.0.0.0" : config.RequiredVersion = "1.5.0.0" : config.PostUpdateExeCommand = "run"
        ' UpdateDetected clears the update version and command but keeps the required version.
        config.Phase = UpdatePhase.UpdateDetected
        Assert.Equal(none, config.UpdateVersion)
        Assert.Equal("1.5.0.0", config.RequiredVersion)
        Assert.Equal("", config.PostUpdateExeCommand)

        config.UpdateVersion = "2.0.0.0" : config.PostUpdateExeCommand = "run"
        config.Phase = UpdatePhase.UpdateCompleted
        Assert.Equal("2.0.0.0", config.UpdateVersion)
        Assert.Equal("run", config.PostUpdateExeCommand)

        ' LookingForUpdate clears all three.
        config.Phase = UpdatePhase.LookingForUpdate
        Assert.Equal(none, config.UpdateVersion)
        Assert.Equal(none, config.RequiredVersion)
        Assert.Equal("", config.PostUpdateExeCommand)

        config.UpdateVersion = "2.0.0.0"
        ' Setting the phase it already has resets nothing, so the new version stays.
        config.Phase = UpdatePhase.LookingForUpdate
        Assert.Equal("2.0.0.0", config.UpdateVersion)
    End Sub
End Class
