Namespace My
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        ' In batch mode FormStartup closes itself in its Load; under Mono the run loop then fails
        ' to show the disposed form, after the batch job has written its output.
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As Global.System.ObjectDisposedException When Global.SSolver.SubMain.Command_Line_App
            End Try
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SSolver.FormStartup
        End Sub
    End Class
End Namespace
