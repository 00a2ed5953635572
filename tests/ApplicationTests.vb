''' <summary>
''' Runs the application, closes its first open form once it is idle, and checks that the
''' settings-saving event was raised.
''' </summary>
Public Class ApplicationTests

    <Fact>
    Public Sub SavesSettingsWhenMainFormCloses()
        Dim saved = False
        AddHandler My.Settings.SettingsSaving, Sub() saved = True
        AddHandler Global.System.Windows.Forms.Application.Idle,
            Sub()
                If My.Application.OpenForms.Count > 0 Then My.Application.OpenForms(0).Close()
            End Sub
        ' Run blocks until the message loop ends, so the assertion below runs after shutdown.
        My.Application.Run(New String() {})
        Assert.True(saved)
    End Sub
End Class
