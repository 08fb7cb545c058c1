''' <summary>
''' Starts the application with an idle handler that exits at once, then checks that My.Settings
''' raised SettingsSaving exactly once.
''' </summary>
Public Class AppTests
    <Fact>
    Public Sub ClosingTheWindowSavesSettingsOnce()
        Dim saves = 0
        Assert.Same(Global.My.MySettings.Default, Global.My.Settings)
        AddHandler Global.My.Settings.SettingsSaving, Sub() saves += 1
        ' Idle fires once the message loop is running, so Main starts up and shuts down without
        ' user input.
        AddHandler System.Windows.Forms.Application.Idle, Sub() System.Windows.Forms.Application.Exit()
        Global.My.MyApplication.Main({})
        Assert.Equal(1, saves)
    End Sub
End Class
