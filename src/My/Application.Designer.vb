Option Strict On
Option Explicit On

Namespace My

    ' The application framework: StartScreen shows while the update check runs, and the main
    ' window is created once it has set ModuleLorriRel.ProgramStart.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Do Until Global.LORRIREL.ModuleLorriRel.ProgramStart
                Global.System.Threading.Thread.Sleep(50)
                Global.System.Windows.Forms.Application.DoEvents()
            Loop
            Me.MainForm = Global.LORRIREL.FormLorriRel_Main
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.LORRIREL.StartScreen
        End Sub
    End Class
End Namespace
