Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' The splash runs the start-up checks on this thread before the input form is made;
        ''' an expired program ends there.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Using splash As New Global.BriraVik.Splash
                splash.Show()
            End Using
            Me.MainForm = Global.BriraVik.My.Forms.UI
        End Sub
    End Class

End Namespace
