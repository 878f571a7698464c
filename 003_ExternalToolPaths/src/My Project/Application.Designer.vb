Namespace My

    Partial Friend Class MyApplication

        'The window the program starts with; the dialogs reach it as Form1.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ExternalToolPaths.Form1
        End Sub
    End Class
End Namespace
