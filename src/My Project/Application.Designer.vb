Namespace My

    ''' <summary>
    ''' The start: the saved settings are restored and their database opened, else the first-run
    ''' database settings are asked for; the back office signs a user in; then the app setting Mode
    ''' picks the main window.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not RestoreConfig(gApplicationFolderName) Then e.Cancel = Not mdlStartUpCheckFirstTimeRun.CheckFirstTimeRun(False)
            ' The back office opens for a signed-in user (File > Logout restarts into this sign-in);
            ' Cancel ends the program. User mode asks before each task instead.
            If Not e.Cancel AndAlso clsAppconfigSettings.ReadSetting("Mode") <> "User" Then e.Cancel = (New frmAuthentication).ShowDialog() <> DialogResult.OK
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            g_strMode = clsAppconfigSettings.ReadSetting("Mode")
            If g_strMode = "User" Then
                Me.MainForm = Global.frmUserParent
            Else
                Me.MainForm = Global.frmMainParent
            End If
        End Sub

    End Class

End Namespace
