Namespace My
    ' The application framework's start: the My template supplies Main, and this opens Form1.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ThermSampleVB.Form1
        End Sub
    End Class
End Namespace
