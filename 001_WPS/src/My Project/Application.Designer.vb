Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WPS封装机.FrmMain
        End Sub
    End Class
End Namespace
