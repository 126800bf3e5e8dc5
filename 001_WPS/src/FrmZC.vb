''' <summary>
''' Registration window for issuing user authorizations. On load it shows this computer's machine
''' code and a random four-digit check code. The cloud path builds a query string from the
''' identification code, the machine code, an optional group name, a use count, an expiry date and a
''' strict flag, sends it with GetHtmlStr, and passes the returned page to MakeHtml, unless the
''' reply is "OUTTIME". The local path compares EncryptSBM of the software identification code with
''' the first part of the pasted machine code before running Encrypt to produce a registration code.
''' The check code must match before a cloud request is sent, and is replaced after every
''' non-timeout reply.
''' </summary>
Public Class FrmZC
    '注册
    Private Sub FrmZC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The same machine code is prefilled into TxtJQM, so authorization targets this computer
        ' until another code is pasted in.
        Me.lblJQM.Text = YourJQM_Fri & "(点击复制)"
        Me.TxtJQM.Text = YourJQM_Fri

        '机器码
        Me.lblJQM2.Text = "此电脑机器码:" & YourJQM_Fri & "(点击复制)"
        Me.TxtSoftSBM.Text = MySoftSBM_Fri

        '校验码
        Dim rNum As New Random(GetRandomSeedbyGuid)
        ' Random.Next excludes its upper bound, so the check code falls between 1000 and 9998;
        ' CmdSQ_Click compares it with TxtJYM as exact text.
        Me.LbLHuman.Text = Format(rNum.Next(1000, 9999), "0000")

        ' TabPage3 is the tab opened first.
        Me.TabControl1.SelectedTab = Me.TabPage3


        Me.ToolTip1.ToolTipTitle = FrmMain.Text
    End Sub

    '贴入机器码
    Private Sub PicPasteJQM_Click(sender As Object, e As System.EventArgs)
        Me.TxtJQM.Text = Clipboard.GetText()
    End Sub

    '提示
    Private Sub Button1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If ZcYet_Fri Then
            ToolTip1.SetToolTip(sender, "给用户授权")
        Else
            ToolTip1.SetToolTip(sender, "确定")
        End If

    End Sub
    '提示
    Private Sub PicPasteJQM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PicPasteJQM_BD.MouseMove, PicPasteJQM.MouseMove
        ToolTip1.SetToolTip(sender, "贴入您会员用户的机器码")
    End Sub

    '提示
    Private Sub CmdJQM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdJQM_BD.MouseMove, CmdJQM.MouseMove
        ToolTip1.SetToolTip(sender, "点击制作一个机器码查询工具，请发给你的会员用户。")
    End Sub

    '复制机器码
    Private Sub lblJQM_Click(sender As System.Object, e As System.EventArgs) Handles lblJQM2.Click, lblJQM.Click
        ' Both machine code labels share this handler, and both copy the same YourJQM_Fri value
        ' rather than the text shown in TxtJQM.
        Clipboard.SetData(DataFormats.Text, YourJQM_Fri)
        MsgBox("机器码已被复制到剪切板，请发送给封装机团队。" & vbCrLf & "官网 www.packager.example QQ:10000000" & vbCrLf & YourJQM_Fri, MsgBoxStyle.Information)
    End Sub

    '云授权
    Private Sub CmdSQ_Click(sender As Object, e As System.EventArgs) Handles CmdSQ.Click
        ' These checks run on the untrimmed text, so a field holding only spaces passes them.
        If Me.TxtSBM.Text.Length = 0 Then
            Me.TxtSBM.Focus()
            MsgBox("授权依据是识别码+机器码，不能为空白", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Me.TxtJQM.Text.Length = 0 Then
            Me.TxtJQM.Focus()
            MsgBox("授权依据是识别码+机器码，不能为空白", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The comparison is on exact strings, so "0123" typed as "123" fails.
        If LbLHuman.Text <> Me.TxtJYM.Text Then
            Me.TxtJYM.Focus()
            MsgBox("为证明你不是机器人，需正确输入校验码！", MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        ' 产生随机序列号
        Dim rNum As New Random(GetRandomSeedbyGuid)
        ' Random serial between 100000 and 999998, sent as the rNum parameter.
        Dim n As String = Format(rNum.Next(100000, 999999), "000000")

        Dim I_YHCS As Int16 = 0
        ' Maps the dropdown index to the S parameter: index 0 gives -1, index 1 gives 0, and index
        ' 4 gives 3, i.e. from index 1 upward the value is the index minus one.
        Select Case Me.ComboCS.SelectedIndex
            Case 0 : I_YHCS = -1
            Case 1 : I_YHCS = 0
            Case Else : I_YHCS = Me.ComboCS.SelectedIndex - 1
        End Select

        ' F joins whichever of the escaped identification code, machine code and group name are
        ' ticked, in that order, without separators; T is the picked date with 23:59:59 appended
        ' so the authorization covers that whole day; K is A1 when strict is ticked, else A0.
        Dim strCX As String = "http://www.packager.example/user/REG/mohy.asp?U=" & Uri.EscapeDataString(YourJQM_Fri) & "&P=000000&F=" & IIf(Me.ChkFZSBM.Checked, Uri.EscapeDataString(Me.TxtSBM.Text), "") & IIf(Me.ChkJQM.Checked, Uri.EscapeDataString(Me.TxtJQM.Text), "") & IIf(Me.ChkExeGroup.Checked, Uri.EscapeDataString(Me.TxtExeGroup.Text), "") & "&S=" & I_YHCS.ToString & "&T=" & Me.DateTimePicker1.Value.ToString("yyyy-MM-dd") & " 23:59:59" & "&K=" & IIf(Me.ChkStrict.Checked, "A1", "A0") & "&rNum=" & n


        Debug.Print(strCX)

        Dim strHtml As String = GetHtmlStr(strCX)
        Debug.Print(strHtml)

        ' "OUTTIME" is matched case-insensitively; any other reply is treated as a page to
        ' display.
        If strHtml.ToUpper = "OUTTIME" Then
            Me.lblSQ.Text = "超时了，一会再试试看！"
        Else
            ' Points the returned image reference at the pics folder beside the running executable
            ' instead of a relative path.
            strHtml = strHtml.Replace("./sqbk_HY.jpg", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\pics\sqbk_HY.jpg")

            ' Centered blocks become left-aligned, and nine non-breaking spaces after each line
            ' break and paragraph end give the following text an indent.
            strHtml = strHtml.Replace("align=" & Chr(34) & "center" & Chr(34), "align=" & Chr(34) & "left" & Chr(34))
            strHtml = strHtml.Replace("<BR/>", "<BR/>" & RepeatString("&nbsp;", 9))
            strHtml = strHtml.Replace("</p>", "</p>" & RepeatString("&nbsp;", 9))


            MakeHtml(strHtml)

            ' A fresh check code after each reply means the same code cannot be reused for the
            ' next request.
            Dim rNumD As New Random(GetRandomSeedbyGuid)
            LbLHuman.Text = Format(rNumD.Next(1000, 9999), "0000")

        End If

    End Sub

    '查询已授权会员
    Private Sub CmdQueryBySBM_Click(sender As System.Object, e As System.EventArgs) Handles CmdQueryBySBM.Click
        ' Trimmed values are written back into the boxes, so the user sees exactly what is sent.
        Me.TxtSBM.Text = Me.TxtSBM.Text.Trim
        Me.TxtJQM.Text = Me.TxtJQM.Text.Trim

        If Me.TxtSBM.Text.Length = 0 Then
            Me.TxtSBM.Focus()
            MsgBox("此查询，识别码不能为空白", MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        ' J carries the identification code followed by the ticked machine code and group name,
        ' all escaped; unlike registration, an empty machine code is allowed here.
        Dim strCX As String = "http://www.packager.example/user/REG/seek_js.asp?J=" & Uri.EscapeDataString(Me.TxtSBM.Text)
        strCX += IIf(Me.ChkJQM.Checked, Uri.EscapeDataString(Me.TxtJQM.Text), "")
        strCX += IIf(Me.ChkExeGroup.Checked, Uri.EscapeDataString(Me.TxtExeGroup.Text), "")

        strCX += "&Q=1"

        Dim strHtml As String = GetHtmlStr(strCX)
        Debug.Print(strHtml)

        If strHtml.ToUpper = "OUTTIME" Then
            Me.lblSQ.Text = "超时了，一会再试试看！"
        Else
            MakeHtml(strHtml)
        End If

    End Sub

    Private Sub TxtSBM_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtSBM.MouseMove, TxtJQM.MouseMove, TxtJYM.MouseMove
        sender.focus()
    End Sub
    Private Sub TxtSoftSBM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtSoftSBM.MouseMove
        Me.TxtSoftSBM.Focus()
    End Sub

    '严格限制
    Private Sub ChkStrict_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkStrict.CheckedChanged
        ' Red highlights that strict limiting is off.
        Me.ChkStrict.ForeColor = IIf(Me.ChkStrict.Checked, Color.Black, Color.Red)
    End Sub

    '制作注册码
    Private Sub CmdBenDiZC_Click(sender As System.Object, e As System.EventArgs) Handles CmdBenDiZC.Click
        ' Only the text before the first "|" is compared; pasted text without "|" is compared
        ' whole, and empty input yields a one-element array rather than an error.
        If EncryptSBM(Me.TxtSoftSBM.Text) = Me.TxtJQM_BD.Text.Split("|")(0) Then
            ' The generated code is shown, copied and announced in one step, so a failing Encrypt
            ' call surfaces before anything reaches the clipboard.
            Me.TxtZCM_BD.Text = Encrypt(Me.TxtJQM_BD.Text, 2, "")
            Clipboard.SetText(Me.TxtZCM_BD.Text)
            MsgBox("恭喜，注册码已经成功生成,并放入剪切板，您可以贴给您的会员用户了。" & vbCrLf & Me.TxtZCM_BD.Text, MsgBoxStyle.Information, "恭喜")
        Else
            Me.TxtSoftSBM.Focus()
            MsgBox("您只能给您自己制作的Exe软件制作注册码。" & vbCrLf & "请先贴入软件要注册的机器码，再输入该软件的封装识别码！", MsgBoxStyle.Information, "本地注册码")
        End If
    End Sub

    '制作查询工具
    Private Sub CmdJQM_Click_1(sender As Object, e As System.EventArgs) Handles CmdJQM_BD.Click, CmdJQM.Click
        Try
            Dim src As String = System.IO.Path.Combine(curEXEPath_Fri, "tools\query_jqm.exe")
            ' The desktop folder comes from the WScript.Shell COM object; an existing copy there
            ' is overwritten.
            Dim dest As String = System.IO.Path.Combine(CreateObject("WScript.Shell").SpecialFolders("Desktop"), "WPS封装机_机器码查询工具.exe")
            If System.IO.File.Exists(src) Then
                System.IO.File.Copy(src, dest, True)
            End If
            ' Checked separately from the copy, so a tool left on the desktop earlier is still
            ' reported when the source file is absent.
            If System.IO.File.Exists(dest) Then
                MsgBox("查询工具已经制作完成，请在指定电脑上双击。工具位于：" & vbCrLf & dest, MsgBoxStyle.Information, SoftName_Fri)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try

    End Sub
    '本地注册，贴入机器码
    Private Sub PicPasteJQM_Click_1(sender As System.Object, e As System.EventArgs) Handles PicPasteJQM_BD.Click, PicPasteJQM.Click

        TxtJQM.Text = Clipboard.GetText()
        ' Keeps the cloud and local machine code boxes in step after a paste.
        TxtJQM_BD.Text = TxtJQM.Text
    End Sub

    Private Sub TxtZCM_BD_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtZCM_BD.MouseMove
        sender.focus()
    End Sub

    Private Sub TxtJQM_BD_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtJQM_BD.MouseMove
        sender.focus()
    End Sub

    Private Sub TxtExeGroup_TextChanged(sender As Object, e As System.EventArgs) Handles TxtExeGroup.TextChanged
        ' Assigning Text inside its own TextChanged handler re-enters it once; the second pass
        ' finds nothing left to trim or strip.
        Me.TxtExeGroup.Text = Trim(Me.TxtExeGroup.Text).Replace("|", "").Replace("\", "")
    End Sub

    Private Sub TxtExeGroup_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtExeGroup.MouseMove
        Me.TxtExeGroup.Focus()
    End Sub

    Private Sub ChkExeGroup_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkExeGroup.CheckedChanged
        If Me.ChkExeGroup.Checked Then
            ' Unticking here raises CheckedChanged again, but the Checked test stops it from
            ' recursing further.
            If Len(Trim(Me.TxtExeGroup.Text)) = 0 Then
                Me.ChkExeGroup.Checked = False
                Exmsgbox("请输入分组组名后再勾选", SoftName_Fri, 0, 5, "http://www.packager.example/")
            End If
        End If
    End Sub
End Class
