Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TAlarm8.Alarm
        End Sub
    End Class
End Namespace
