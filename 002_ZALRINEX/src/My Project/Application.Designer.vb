Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZALRINEX.FrmZALRINEX
        End Sub

        '主窗体在 Load 中已关闭(不能打开时)：Mono 仍要显示它，这里让程序正常退出
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If TypeOf e.Exception Is ObjectDisposedException AndAlso (MainForm Is Nothing OrElse MainForm.IsDisposed) Then e.ExitApplication = True
        End Sub
    End Class
End Namespace
