Namespace My
    Partial Friend Class MyApplication
        ' The main window is the default instance that every dialog reads and writes as Form1.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.List64.Form1
        End Sub
    End Class
End Namespace
