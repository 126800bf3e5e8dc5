''' <summary>
''' Registration dialog that shows the machine code stored in lblJQM.Tag, lets the user copy it out
''' and paste a registration code in, then compares that code with Encrypt of the machine code.
''' ZCYet_Fri records whether the check passed, and ExitZcFormCode_Fri tells the caller how the form
''' was left: 0 from load or Button2, 1 after a successful registration, 2 from CmdGo or CmdGoGo.
''' </summary>
Public Class FrmZC
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ExitZcFormCode_Fri = 0
        Me.Close()  '退出..

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Exact, case-sensitive string match against the encrypted machine code.
        If TxtZCM.Text = Encrypt(lblJQM.Tag.ToString, 2, "") Then
            ZCYet_Fri = True    '已注册（防止修改源码绕过）
            MsgBox("【" & YourJQM_Fri & "】您已经成功注册。", MsgBoxStyle.Information, "恭喜")
            ExitZcFormCode_Fri = 1

            ' Hide rather than Close leaves the form undisposed after success.
            Me.Hide()  '退出..
        Else
            ZCYet_Fri = False    '未注册（防止修改源码绕过）
            MsgBox("请重新贴入正确的注册码。", MsgBoxStyle.Exclamation, "注意")

        End If

    End Sub



    Private Sub lblJQM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblJQM.Click, lblJQM_Tip.Click
        Clipboard.SetData(DataFormats.Text, lblJQM.Tag.ToString) '复制..
        ' Chr(7) acts as the line separator inside GivenWords_Fri.
        MsgBox("机器码已被复制到剪切板。" & vbCrLf & GivenWords_Fri.Replace(Chr(7), vbCrLf), MsgBoxStyle.Information, lblJQM.Tag.ToString)

    End Sub

    Private Sub PicLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogin.Click
        TxtZCM.Text = Clipboard.GetText '粘贴
    End Sub

    Private Sub CmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGo.Click, CmdGoGo.Click
        ExitZcFormCode_Fri = 2
        Me.Hide()

    End Sub

    Private Sub FrmZC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ExitZcFormCode_Fri = 0
        ' Pressing Enter takes the CmdGo path, setting exit code 2 without registering.
        Me.AcceptButton = CmdGo    '按CMD
        ToolTip1.ToolTipTitle = System.IO.Path.GetFileNameWithoutExtension(YourExePath_Fri) '设置标题
    End Sub

End Class
