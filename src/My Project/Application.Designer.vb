Namespace My
    ' The VB application framework opens this form when App.exe starts.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Form1
        End Sub
    End Class
End Namespace
