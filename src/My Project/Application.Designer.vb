Namespace My
    ' The start: signs in through the launcher, points the framework's SQL helper at the database named
    ' in App.config and opens the start screen with the launcher embedded.
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = CreateStartScreen()
        End Sub

        Friend Shared Sub ConnectDatabase()
            RKbaseCommon.MSSqlHelper.GlobalMSSqlHelper = New RKbaseCommon.MSSqlHelper(Global.System.Configuration.ConfigurationManager.ConnectionStrings("ERP").ConnectionString)
        End Sub

        Friend Shared Function CreateStartScreen() As Global.StartScreen.frmMain
            ConnectDatabase()
            Dim main As New Global.StartScreen.frmMain
            main.Launcher = New Global.Launcher.frmMain With {.UserName = SettingStr("UserName"), .Password = SettingStr("Password")}
            Return main
        End Function
    End Class
End Namespace
