Imports System.Threading

''' <summary>
''' 退出时代替 Excel/WPS 的“是否保存”窗口(已移到屏幕外的 ExitWindowHwnd_Fri)向用户提问，再把回答按键送给那个窗口
''' </summary>
Public Class FrmExit
    Private Sub AnswerExitWindow(ByVal keys As String)
        Me.Hide()
        Try
            Do
                If Not IsWindow(ExitWindowHwnd_Fri) Then Exit Do
                SetForegroundWindow(ExitWindowHwnd_Fri)
                SendKeys.SendWait(keys)
                Thread.Sleep(50)
                Application.DoEvents()
            Loop
        Catch ex As Exception
        End Try
        ExitWindowHwnd_Fri = IntPtr.Zero
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        DontWrite2Exe_Fri = False
        AnswerExitWindow("SY")
    End Sub

    Private Sub CmdNoSave_Click(sender As Object, e As EventArgs) Handles CmdNoSave.Click
        DontWrite2Exe_Fri = True
        AnswerExitWindow("N")
    End Sub

    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        AnswerExitWindow("{ESC}")
    End Sub
End Class
