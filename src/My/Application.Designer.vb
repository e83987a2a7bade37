Option Strict On
Option Explicit On


Namespace My

    ' The default ShutdownStyle, AfterMainFormCloses, ends the program when Form1 closes, after
    ' its FormClosing has saved the INI file.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SelveNo.Form1
        End Sub
    End Class
End Namespace
