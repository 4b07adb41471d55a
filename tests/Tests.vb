Public Class Tests
    <Fact>
    Public Sub SettingsIsOneSynchronizedInstance()
        Assert.Same(My.Settings, My.Settings)
        Assert.Same(My.MySettings.Default, My.Settings)
        Assert.True(My.Settings.IsSynchronized)
    End Sub
End Class
