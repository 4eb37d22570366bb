Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' PleaseWait shows while the settings are opened and the main window starts; InitSettings
        ''' hides it.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Global.EldaRix.PleaseWait.Start()
            Global.System.Windows.Forms.Application.DoEvents()
            Global.EldaRix.frmMain.InitDataRoot()
            Me.MainForm = Global.EldaRix.frmMain
        End Sub

    End Class

End Namespace
