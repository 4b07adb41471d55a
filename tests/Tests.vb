''' <summary>
''' Checks that My.Settings is one shared, synchronized default instance, and that running the
''' application and closing its window raises SettingsSaving once. Turning SaveMySettingsOnExit off
''' stops that save on a second run. The helper closes the first open form on the first idle event.
''' </summary>
Public Class Tests
    <Fact>
    Public Sub SettingsIsOneSynchronizedInstance()
        Assert.Same(My.Settings, My.Settings)
        Assert.Same(My.MySettings.Default, My.Settings)
        Assert.True(My.Settings.IsSynchronized)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowSavesOnceAndNotWhenSaveOnExitIsOff()
        Dim saves = 0
        AddHandler My.Settings.SettingsSaving, Sub() saves += 1
        RunAndCloseTheWindow()
        Assert.Equal(1, saves)
        ' This setting stays off afterwards, so it is set only after the first run has been
        ' counted.
        My.Application.SaveMySettingsOnExit = False
        RunAndCloseTheWindow()
        Assert.Equal(1, saves)
    End Sub

    Private Shared Sub RunAndCloseTheWindow()
        Dim close As EventHandler = Sub()
                                        ' The handler removes itself first, because Idle fires
                                        ' repeatedly and later idle events would otherwise close
                                        ' forms again.
                                        RemoveHandler Application.Idle, close
                                        Application.OpenForms(0).Close()
                                    End Sub
        AddHandler Application.Idle, close
        My.Application.Run(New String() {})
    End Sub
End Class
