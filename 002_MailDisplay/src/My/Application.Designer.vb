Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Mail_Display.Form1
            AddHandler Me.MainForm.Disposed, AddressOf MainForm_Disposed
        End Sub

        ' The form's tray icon goes with the form, as on Windows, where the icon joins the form's
        ' components; under Mono it does not, and an icon left to the finalizer stalls the exit.
        Private Sub MainForm_Disposed(sender As Object, e As System.EventArgs)
            CType(sender, Global.Mail_Display.Form1).NotifyIcon1.Dispose()
        End Sub
    End Class
End Namespace
