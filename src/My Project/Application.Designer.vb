Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.服务器文件夹监控器.Form1
        End Sub
    End Class
End Namespace
