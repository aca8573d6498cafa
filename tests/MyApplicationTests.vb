''' <summary>
''' Runs the application with an idle handler that closes its first open form, counts SettingsSaving
''' events meanwhile, and checks that shutdown saved settings exactly once.
''' </summary>
Public Class MyApplicationTests
    
    <Fact>
    Public Sub ClosingTheMainWindowSavesMySettingsOnce()
        Dim saves As Integer = 0
        AddHandler Global.My.MySettings.Default.SettingsSaving, Sub(sender, e) saves += 1
        Dim application = Global.My.MyProject.Application
        AddHandler Global.System.Windows.Forms.Application.Idle, Sub(sender, e) application.OpenForms(0).Close()
        application.Run(New String() {})
        Assert.Equal(1, saves)
    End Sub
End Class
