Imports System.Management
Imports System.ComponentModel
Imports System.IO


Partial Public Class FrmOptional
    Inherits System.Windows.Forms.Form

#Region "登录名+密码+专享"
    Private Sub CmdSelPsdTxt_Click(sender As Object, e As EventArgs) Handles CmdSelPsdTxt.Click
        ' The login list is an enterprise-edition feature. Other editions only get the format
        ' explanation.
        If Not ZcYetIsEnt_Fri Then
            MsgBox("使用多用户【登录名+密码】功能是企业版才有的功能。" & vbCrLf & "如何使用呢？" & vbCrLf & "(1)将您Exe要使用的<登录名+密码>分成若干行(限500行内）存放在一个文本文件中，每行50个字符内，不允许空格，登录名和密码之间用|分隔;" & vbCrLf & "(2)点击此+号按钮选择该文本文件。",
                   vbExclamation, "温馨提示")
        Else
            OpenFileDialog1.Title = "选择一个由若干行【登录名+密码】构成的文本文件（每行限500个字符内，不允许空格，登录名和密码以|分隔，限500行）..."
            OpenFileDialog1.Filter = "【登录名+密码】文本文件（*.txt）|*.txt"
            OpenFileDialog1.Multiselect = False
            Dim mInfo As String = getSubKey("SetLoginDicPath", "")
            If mInfo IsNot Nothing AndAlso Len(mInfo) > 0 Then
                ' Reopen at the last imported file if it still exists. Otherwise start at the
                ' bundled login_form sample.
                If System.IO.File.Exists(mInfo) Then
                    OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(mInfo)
                    OpenFileDialog1.FileName = System.IO.Path.GetFileName(mInfo)
                Else
                    OpenFileDialog1.InitialDirectory = curEXEPath_Fri & "\login_form\"
                    OpenFileDialog1.FileName = "login_sample.txt"
                End If
            Else
                OpenFileDialog1.InitialDirectory = CStr(39)
                OpenFileDialog1.InitialDirectory = CStr(39)
                OpenFileDialog1.FileName = ""
            End If
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim CntData As Integer = FuckLoginDic(OpenFileDialog1.FileName)
                ' The count shown is distinct login names (Keys.Count), which can be smaller than
                ' the lines read. The second line appears only when at least one line gave sheet
                ' permissions.
                MsgBox("已经成功导入" & DicLoginPsdPair_Fri.Keys.Count.ToString & "对登录名+密码。" & vbCrLf & IIf(CntData > 0, "登录表指定了工作表权限，请确保要封装的工作簿没有工作簿密码", ""), vbInformation, "导入")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the login list from a text file and returns how many lines carried a third,
    ''' sheet-permission field. DicLoginPsdPair_Fri is emptied first, so each import replaces the
    ''' previous list. A repeated login name keeps the values from its last line.
    ''' </summary>
    Private Function FuckLoginDic(filePath As String) As Integer
        DicLoginPsdPair_Fri.Clear()
        Dim CntData As Integer
        Using reader As New StreamReader(filePath)
            While Not reader.EndOfStream
                Dim line As String = reader.ReadLine()
                ' Lines starting with an apostrophe are comments and are skipped.
                If Microsoft.VisualBasic.Left(line, 1) <> "'" Then
                    ' Only the first 500 characters of a line are used, so the pipe position below
                    ' always fits in an Int16.
                    If line.Length > 500 Then line = line.Substring(0, 500)
                    ' InStr is 1-based and gives 0 when there is no pipe. A value above 2
                    ' therefore needs at least two characters before the first pipe: "ab|x" gives
                    ' 3 and is kept, "a|x" gives 2 and is dropped.
                    Dim value As Int16 = InStr(line, "|")
                    If value > 2 Then
                        Dim fff() As String = line.Split("|"c)
                        ' Lines with one pipe or with three or more pipes fall into Case Else and
                        ' are ignored.
                        Select Case fff.Length
                            Case 2
                                ' With no permission field, the login's sheet entry is "0".
                                DicLoginPsdPair_Fri(fff(0)) = fff(1) : DicLoginCanOpenShtPair_Fri(fff(0)) = "0"
                            Case 3
                                DicLoginPsdPair_Fri(fff(0)) = fff(1)
                                ' Spaces are removed and full-width commas become ASCII commas
                                ' before RemoveNonNumeric runs. For example, "1， 2" becomes "1,2"
                                ' first.
                                Dim shts As String = RemoveNonNumeric(fff(2).Replace(" ", "").Replace("，", ","))
                                ' A permission field of "-1" is replaced by
                                ' EachShtThisWKVisible_Fri.
                                DicLoginCanOpenShtPair_Fri(fff(0)) = IIf(shts = "-1", EachShtThisWKVisible_Fri, shts)
                                ' This counts lines, not distinct logins. Two lines with the same
                                ' name both add to it.
                                CntData += 1
                            Case Else
                        End Select
                    End If
                End If
            End While
        End Using
        ' The path is saved only after the whole file was read. If reading throws, this and the
        ' password below are left unchanged.
        addSubKey("SetLoginDicPath", filePath, "")
        ' Every import issues a new random 16-character workbook password. The visible text,
        ' PassWordWK_Fri and the stored "qdPsdWk" value are kept equal.
        TxtPSDWk.Text = GenerateRandomString(16)
        PassWordWK_Fri = TxtPSDWk.Text
        addSubKey("qdPsdWk", Encrypt("(" & PassWordWK_Fri & ")", 3, ""), "")

        ' The trailing "!" shows on the radio button only while the imported list is non-empty.
        RdPsdNmMM.Text = "⑧登录名+⑨密码" & IIf(DicLoginPsdPair_Fri.Count > 0, "!", "")
        Return CntData
    End Function
    Private Sub RdPsdNmMM_CheckedChanged(sender As Object, e As EventArgs) Handles RdPsdNmMM.CheckedChanged
        CmdSelPsdTxt.Enabled = sender.Checked
    End Sub
    Private Sub RdPsdOnly_CheckedChanged_1(sender As Object, e As EventArgs) Handles RdPsdOnly.CheckedChanged
        TxtPsd1.Enabled = sender.Checked
        TxtPsd2.Enabled = sender.Checked
        If TxtPsd1.Visible Then TxtPsd1.Focus() : TxtPsd1.SelectionLength = Len(TxtPsd1.Text)
    End Sub
    ''' <summary>
    ''' Setting sender.Checked = False re-enters this handler with the box unchecked. That pass
    ''' disables both radio buttons before the first call exits. The message is suppressed until
    ''' LoadOK, so restored settings are reset silently on load.
    ''' </summary>
    Private Sub ChkQyPSD_CheckedChanged(sender As Object, e As EventArgs) Handles ChkQyPSD.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                If LoadOK Then MsgBox("[启用Exe打开密码]功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
                Exit Sub
            End If
        End If
        Dim v As Boolean = ChkQyPSD.Checked
        RdPsdNmMM.Enabled = v
        RdPsdOnly.Enabled = v
    End Sub
    Private Sub PicQdColor_Click(sender As Object, e As EventArgs) Handles PicQdColor.Click
        Dim MRGB As Color = PicQdColor_Fri
        Dim r As Integer = 0
        Dim g As Integer = 0
        Dim b As Integer = 0
        ' A saved "R,G,B" value, for example "255,128,0", overrides PicQdColor_Fri as the dialog's
        ' starting colour. The saved value needs all three parts.
        Dim sss As String = getSubKey("PicQdColorV", "")
        If InStr(sss, ",") > 0 Then
            ' 按逗号分隔字符串，获取每个颜色分量
            r = CInt(sss.Split(","c)(0))
            g = CInt(sss.Split(","c)(1))
            b = CInt(sss.Split(","c)(2))
            MRGB = Color.FromArgb(r, g, b)
        End If

        With ColorDialog1
            .Color = MRGB
            If .ShowDialog = DialogResult.OK Then
                PicQdColor.BackColor = .Color
                PicQdColor_Fri = .Color
                ' Saved in the same decimal "R,G,B" form that is read above.
                Dim MyColor As String = .Color.R.ToString & "," & .Color.G.ToString & "," & .Color.B.ToString
                addSubKey("PicQdColorV", MyColor, "")
            End If
        End With
    End Sub
#End Region
#Region "更多选项"
    ''' <summary>
    ''' Checking RdBTa undoes this choice for an unregistered edition. RdBTa's own handler then
    ''' runs.
    ''' </summary>
    Private Sub RdBTc_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTc.CheckedChanged '自定义标题
        If Not ZcYet_Fri Then
            RdBTa.Checked = True
            MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        End If

        TxtExeBiaoti.Enabled = RdBTc.Checked
        TxtExeBiaoti.Focus()

    End Sub
    Private Sub TxtExeBiaoti_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeBiaoti.MouseMove
        If sender.Enabled = True Then
            sender.Focus()
        End If
    End Sub
    Private Sub RdBTb_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTb.CheckedChanged '自定义标题
        If Not ZcYet_Fri Then
            RdBTa.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    Private Sub RdBTc2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTc2.CheckedChanged '自定义标题2
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "") : Exit Sub
        End If
        TxtExeBiaoti2.Enabled = RdBTc2.Checked
        TxtExeBiaoti2.Focus()
    End Sub
    Private Sub RdBTd2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTd2.CheckedChanged
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    Private Sub TxtExeBiaoti2_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeBiaoti2.MouseMove
        If TxtExeBiaoti2.Enabled = True Then TxtExeBiaoti2.Focus()
    End Sub
    Private Sub RdBTb2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTb2.CheckedChanged '自定义标题2
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    Private Sub CmdViewStyle_Click(sender As Object, e As EventArgs) Handles CmdViewStyle.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://docs.example/docx/style-guide", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try

    End Sub
    Private Sub CmdSeeSample_Click(sender As Object, e As EventArgs) Handles CmdSeeSample.Click
        Dim FilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\login_form\login_sample.txt"
        If File.Exists(FilePath) Then
            Try
                Dim rtn As Long = ShellExecute(Me.Handle, "open", FilePath, 0, 0, 1)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
            End Try
            Exit Sub
        Else
            MsgBox("范例文件已丢失，请重新安装《" & SoftName_Fri & "》" & vbCrLf & FilePath, vbExclamation, curEXEPath_Fri)
        End If
    End Sub
    Private Sub TxtHelpGoto_MouseMove(sender As Object, e As MouseEventArgs)
        If sender.Enabled = True Then sender.Focus()
    End Sub
    Private Sub FrmOptional_HelpButtonClicked(sender As Object, e As CancelEventArgs)
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "http://toolsite.example/WPS/help.html", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提醒")
        End Try
    End Sub
    ''' <summary>
    ''' An empty folder leaves the list untouched. A folder with one file only disables TxtYuanSu.
    ''' </summary>
    Private Sub addListYSu(directoryPath As String)
        Dim directoryInfo As New DirectoryInfo(directoryPath)
        Dim fileInfos As FileInfo() = directoryInfo.GetFiles()
        Dim fileCount As Integer = fileInfos.Length
        If fileCount = 0 Then Exit Sub
        If fileCount > 1 Then
            LstYuanSu.Items.Clear()
            ' Numbering counts .exe files even though they are not listed. So a.ico, b.exe, c.jpg
            ' appear as "1.a.ico" and "3.c.jpg".
            Dim cnti As Integer = 1
            For Each fileInfo As FileInfo In fileInfos
                If Path.GetExtension(fileInfo.Name).ToLower <> ".exe" Then LstYuanSu.Items.Add(cnti.ToString & "." & fileInfo.Name.Replace(directoryPath, ""))
                cnti += 1
            Next
            LstYuanSu.SelectedIndex = 0
            ' The Tag keeps the folder so the next folder dialog opens there.
            LstYuanSu.Tag = directoryPath
            TxtYuanSu.Enabled = True
            TxtYuanSu.Focus()
            TxtYuanSu.SelectionStart = 5
            TxtYuanSu.SelectionLength = 0
        Else
            TxtYuanSu.Enabled = False
        End If
    End Sub
    Private Sub CmdSelYUanSu_Click(sender As Object, e As EventArgs) Handles CmdSelYUanSu.Click
        If ZcYetIsEnt_Fri Then
            Dim folderDialog As New FolderBrowserDialog()
            With folderDialog
                .Description = "请将ico,chm,jpg等文件放置于同一文件夹中，然后选择此文件夹..."
                If LstYuanSu.Tag Is Nothing = False AndAlso Len(LstYuanSu.Tag.ToString) > 0 Then
                    .SelectedPath = LstYuanSu.Tag.ToString
                Else
                    .SelectedPath = curEXEPath_Fri & "\login_form\source material\"
                End If

                If .ShowDialog() = DialogResult.OK Then
                    ' A selected path ending in "\" is a drive root, which is refused.
                    If .SelectedPath.EndsWith("\") Then
                        MsgBox("不允许直接选择根\来处理！", MsgBoxStyle.Exclamation, .SelectedPath)
                        Exit Sub
                    End If
                    Dim directoryPath As String = .SelectedPath
                    Try
                        addListYSu(directoryPath)
                        ' The folder is remembered only if listing it did not throw.
                        addSubKey("YuanSuFilesPath", directoryPath, "")
                    Catch ex As UnauthorizedAccessException
                        MsgBox("没有权限访问目录: " & directoryPath, MsgBoxStyle.Exclamation, SoftName_Fri)
                    Catch ex As Exception
                        MsgBox("发生错误: " & ex.Message)
                    End Try
                Else
                    Exit Sub
                End If
            End With
        Else
            MsgBox("【替换启动界面元素和帮助】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 123456789 购买，感谢支持!", MsgBoxStyle.Exclamation, "温馨提示")
        End If
    End Sub
    Private Sub ChkYuanSu_CheckedChanged(sender As Object, e As EventArgs) Handles ChkYuanSu.CheckedChanged
        If ChkYuanSu.Checked Then
            If LoadOK Then
                ' Replacing splash elements needs either the background option or the open
                ' password. The check runs only after LoadOK, so saved settings are not rejected
                ' during load.
                If Not ChkQyPSD.Checked And Not ChkPic.Checked Then
                    ChkYuanSu.Checked = False
                    Exmsgbox("请先启用背景图/色，或先启用Exe打开密码", SoftName_Fri, 0, 5, "http://www.toolsite.example/")
                End If
            End If
        End If
        CmdSelYUanSu.Enabled = ChkYuanSu.Checked
        TxtYuanSu.Enabled = ChkYuanSu.Checked
    End Sub
    Private Sub TxtPsd1_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPsd1.KeyDown
        If e.KeyValue = Keys.Enter Then TxtPsd2.Focus()
    End Sub
#End Region
    Private Sub TxtPSDWk_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtPSDWk.MouseMove
        ' In login mode the workbook password comes from each import, so the box is locked against
        ' editing.
        If ChkQyPSD.Checked And RdPsdNmMM.Checked Then TxtPSDWk.Enabled = False
    End Sub
    Private Sub PicVideo2_Click(sender As Object, e As EventArgs) Handles PicVideo2.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://video.example/tutorial-2/", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    Private Sub PicVideo_Click(sender As Object, e As EventArgs) Handles PicVideo.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://video.example/tutorial-1/", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try


    End Sub
    Private Sub ChkNoCopyRange_CheckedChanged(sender As Object, e As EventArgs) Handles ChkNoCopyRange.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                MsgBox("【屏蔽单元格复制】功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
            Else

            End If
        Else

        End If
    End Sub
    Private Sub ChkVBE_CheckedChanged(sender As Object, e As EventArgs) Handles ChkVBE.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                MsgBox("【屏蔽VBE窗口】功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
            Else

            End If
        Else

        End If
    End Sub
    Private Sub ChkErB4StartPic_CheckedChanged(sender As Object, e As EventArgs) Handles ChkErB4StartPic.CheckedChanged
        ' Without the extra title, the second-title position option cannot be chosen, and
        ' positioning falls back to the password area.
        If sender.Checked = False Then
            RDSecondBiao.Enabled = False
            RDPsdPos.Checked = True
        Else
            RDSecondBiao.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Stored positions are fractions of PicImg's size. For a width of 400 and a fraction of 0.25,
    ''' the marker goes to x = 100 and the label reads "25.00%". The Double products are converted
    ''' to Integer implicitly.
    ''' </summary>
    Private Sub RDPsdPos_CheckedChanged(sender As Object, e As EventArgs) Handles RDSecondBiao.CheckedChanged, RDPsdPos.CheckedChanged
        If RDSecondBiao.Checked Then
            PicPlus.Location = New Point(PicImg.Width * QDPicL2_This, PicImg.Height * QDPicT2_This)
            lblPosPass.Text = "【二标】相对位(左" & (100 * QDPicL2_This).ToString("0.00") & "%,高" & (100 * QDPicT2_This).ToString("0.00") & "%)"
        Else
            PicPlus.Location = New Point(PicImg.Width * QDPicL_This, PicImg.Height * QDPicT_This)
            lblPosPass.Text = "【密码区】相对位(左" & (100 * QDPicL_This).ToString("0.00") & "%,高" & (100 * QDPicT_This).ToString("0.00") & "%)"
        End If
    End Sub

    Private Sub TrackBarErB_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarErB.ValueChanged
        lblTrackBarErBV.Text = TrackBarErB.Value.ToString
    End Sub

    Private Sub CmdShou_Click(sender As Object, e As EventArgs) Handles CmdShou.Click
        MsgBox("功能暂未开放。", MsgBoxStyle.Information, "注意")
        Dim fr As FomShou
    End Sub

    Private Sub TxtExeGroup_TextChanged(sender As Object, e As EventArgs) Handles TxtExeGroup.TextChanged

        ' Group authorisation depends on the cloud option on the main form. Any text typed while
        ' that option is off is cleared.
        If Not FrmMain.ChkCloud.Checked Then
            TxtExeGroup.Text = ""
            TxtExeGroup.Focus()
            Exmsgbox("分组授权功能需要【云】授权支持，请在封装前勾选", SoftName_Fri, 0, 5, "http://www.toolsite.example/WPS/")
        End If
    End Sub

    Private Sub TxtExeGroup_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeGroup.MouseMove
        TxtExeGroup.Focus()
    End Sub
End Class
