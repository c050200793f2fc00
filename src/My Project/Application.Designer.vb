Namespace My

    'The application framework's start: the compiler's My template supplies Sub Main, which runs
    'this class, and the main window is the one created here.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CreateSpecs.frmMain
        End Sub
    End Class
End Namespace
