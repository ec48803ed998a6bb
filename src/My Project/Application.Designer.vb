Namespace My
    Partial Friend Class MyApplication
        ' The main window is the default instance that every dialog reads and writes as Form1.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.List64.Form1
        End Sub
        ' Read by the compiler-made Sub Main. Without it Mono sizes a bordered AutoSize label one
        ' text line short and draws no line that does not fit, so MsgForm loses its last line.
        Protected Shared Shadows ReadOnly Property UseCompatibleTextRendering As Boolean = True
    End Class
End Namespace
