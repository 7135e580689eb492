Namespace My

    Partial Friend Class MyApplication

        ' The application framework starts here: frmMain's default instance is the main form, the
        ' same instance that modMain writes to.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Word_Helper.frmMain
        End Sub

    End Class

End Namespace
