' A password-change dialog: the user types the new password twice, and Enter moves from the first
' box to the second, then confirms. A password containing "|", a blank one or a mismatch is
' rejected. When the shared login dictionary has users, the encoded login string is rebuilt with
' every user's fields re-encrypted; otherwise the password is kept in YourPassword_Fri. On success
' lblResult gets "OK:" plus the password and the form hides. On load, the icon, tooltip title and
' background colour come from shared values.
Imports System.IO
Public Class FrmModifyPsd

    '当用户点击"OK"按钮后，用户文本框中的新密码会赋值给lblResult.Text，同时隐藏FrmModify窗体；
    '随后，在主窗体中：FrmModify.lblResult.Text会获取这个值，从而实现修改密码的操作。


    '加密密码及用户名
    Private Sub RebulidLoginPassWord()
        '如果有成员，则重建编码字符串
        '1、获取默认字符串并转换为byte()
        Dim RyptPos As Int16 = InStr(LoginPassWord_Fri, "_")
        ' Keeps the text before the first underscore, e.g. "abc_xyz" gives position 4 and prefix
        ' "abc"; its Base64 bytes serve as the encryption key.
        Dim RestString As String = Strings.Left(LoginPassWord_Fri, RyptPos - 1)
        Dim RestString_Tmp As String = RestString
        Dim StringBueStr() As Byte = Convert.FromBase64String(RestString_Tmp)
        '2、构造用户登录面字符串：用户名及密码,密码是加密后的
        DicLoginPsdPair_Fri(Me.lblUser.Text) = TxtOpenPass.Text
        ' The string restarts from the prefix, so every user entry is rewritten and none is
        ' appended to old text.
        Dim YoulogString As String = RestString & "_"
        For Each strKey As String In DicLoginPsdPair_Fri.Keys
            ' Each name, password and sheet list is encrypted on its own and followed by ChrW(7), as
            ' the packager writes it and FuzhiDic reads it: "P_" & E(user) & ChrW(7) & E(pwd) & ChrW(7) & E(sheets) & ChrW(7).
            YoulogString = YoulogString & EncryptString(strKey, StringBueStr) & ChrW(7) & EncryptString(DicLoginPsdPair_Fri(strKey), StringBueStr) & ChrW(7) & EncryptString(DicLoginCanOpenShtPair_Fri(strKey), StringBueStr) & ChrW(7)
        Next
        ' The shared encoded string is replaced only after all entries are built.
        LoginPassWord_Fri = YoulogString
    End Sub
    '单击“确定”按钮
    Private Sub ClickCmdOK()
        '不得包含"|"符号
        If InStr(Me.TxtOpenPass.Text, "|") > 0 Then
            MsgBox("本软件要求密码中不能包括竖号(|)！", vbExclamation, "注意")
            Exit Sub
        End If
        ' Whitespace-only input stops here, before the two boxes are compared.
        If Me.TxtOpenPass.Text.Trim = "" Then
            Me.TxtOpenPass.Focus()
            MsgBox("两次输入的密码不一致！", vbExclamation, "注意")
            Exit Sub
        End If
        If Me.TxtOpenPass.Text = Me.TxtOpenPass2.Text Then
            '1、如果有成员，则重建编码字符串(LoginPassWord_Fri)并更新字典(DicLoginPsdPair_Fri)
            '2、如果没有，则暂存新密码变量
            If DicLoginPsdPair_Fri IsNot Nothing AndAlso DicLoginPsdPair_Fri.Count > 0 Then
                ' The dictionary was already updated with this user's password inside the rebuild,
                ' not here.
                RebulidLoginPassWord()
            Else
                YourPassword_Fri = Me.TxtOpenPass.Text  '更新密码
            End If
            lblResult.Text = "OK:" + Me.TxtOpenPass.Text
            ' Hiding rather than closing keeps the form instance, so the caller can still read
            ' lblResult.
            Me.Hide()
        Else
            TxtOpenPass2.Focus()
            MsgBox("两次输入的密码不一致！", vbExclamation, "注意")
        End If
    End Sub
    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        ClickCmdOK()
    End Sub


    '更改窗体图标
    Private Sub ChangeFormIcon(iconPath As String)
        Try
            ' A missing or unreadable icon leaves the default icon; failures are only written to
            ' the console.
            If File.Exists(iconPath) Then
                Me.Icon = New Icon(iconPath)
                Console.WriteLine("图标已成功更新")
            Else
                Console.WriteLine("图标文件不存在")
            End If
        Catch ex As Exception
            Console.WriteLine("更改图标时出错: " & ex.Message)
        End Try
    End Sub
    Private Sub FrmModifyPsd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '载入窗体图标
        ChangeFormIcon(ExeWinFstIcoSaved_Fri)
        ToolTip1.ToolTipTitle = ExcelBiaoTi_Fri
        '居中
        lblBiaoti.TextAlign = ContentAlignment.MiddleCenter
        lblBiaoti.AutoSize = True
        ' The shared value must hold "R,G,B", e.g. "240,248,255" gives a light blue background.
        Dim RStr As Integer = PicQdColorValue_Fri.Split(",")(0)
        Dim GStr As Integer = PicQdColorValue_Fri.Split(",")(1)
        Dim BStr As Integer = PicQdColorValue_Fri.Split(",")(2)
        Me.BackColor = Color.FromArgb(RStr, GStr, BStr)
    End Sub
    '文本框中鼠标聚焦;鼠标移动到输入窗体上，就可立即输入
    Private Sub TxtOpenPass_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtOpenPass.MouseMove
        Me.TxtOpenPass.Focus()
    End Sub
    Private Sub TxtOpenPass2_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtOpenPass2.MouseMove
        Me.TxtOpenPass2.Focus()
    End Sub

    '在密码框中按Enter键，跳到TxtOpenPass2
    Private Sub TxtOpenPass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtOpenPass.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Selecting the second box's text lets the next keystrokes replace it.
            Me.TxtOpenPass2.SelectionStart = 0
            Me.TxtOpenPass2.SelectionLength = Me.TxtOpenPass2.Text.Length
            Me.TxtOpenPass2.Focus()
        End If
    End Sub
    '在密码2的框中按：enter:
    Private Sub TxtOpenPass2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtOpenPass2.KeyPress
        If e.KeyChar = ChrW(13) Then
            ClickCmdOK()
        End If
    End Sub
    '标题居中
    Private Sub FrmModifyPsd_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Recomputed on each paint so the title stays centred after resizing, e.g. width 400 and
        ' label 150 give x 125.
        lblBiaoti.Location = New Point((Me.Width - lblBiaoti.Width) / 2, 20)
    End Sub
End Class
