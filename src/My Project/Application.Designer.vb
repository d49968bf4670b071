Namespace My

    Partial Friend Class MyApplication

        ' The default instance, so that SmsForm reaches the running window as MainForm.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Automanager.MainForm
        End Sub
    End Class
End Namespace
