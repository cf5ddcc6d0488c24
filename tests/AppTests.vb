''' <summary>
''' Runs the application once, closing its first open form when idle, and expects exactly one
''' settings save.
''' </summary>
Public Class AppTests

    <Fact>
    Public Sub ClosingTheMainWindowSavesTheSettingsOnce()
        Dim saves = 0
        ' The same instance matters, or the handler below would watch a different settings object.
        Assert.Same(My.Settings, My.Settings)
        AddHandler My.Settings.SettingsSaving, Sub() saves += 1
        AddHandler Application.Idle, Sub() If My.Application.OpenForms.Count > 0 Then My.Application.OpenForms(0).Close()
        My.Application.Run(New String() {})
        Assert.Equal(1, saves)
    End Sub
End Class
