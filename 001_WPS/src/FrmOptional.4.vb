Imports System.IO
Partial Public Class FrmOptional
    Inherits System.Windows.Forms.Form

    Private Sub SaveSetWhenHide() '入口3	 
        If ChkReadOnly.Checked Then
            PackReadOnly_Fri = "1"
        Else
            PackReadOnly_Fri = "0"
        End If

        If RDRegistWhoA.Checked Then M_INI.addSubKey("ExeRegistWho", "A", "")
        If RDRegistWhoB.Checked Then M_INI.addSubKey("ExeRegistWho", "B", "")

        ' Login passwords cannot stay on without a password mode selected. This must run before
        ' Ava_qdPsd is written below.
        If RdPsdOnly.Checked = False And RdPsdNmMM.Checked = False Then ChkQyPSD.Checked = False

        M_INI.addSubKey("SaveReadOnlyExe_ExcelFZJ", PackReadOnly_Fri, "")

        ' "n" is set first and the radios below override it only when enabled. ChkSaveProhi
        ' disables both radios, so while it is checked "n" stands. With neither case true, the
        ' previous value is kept.
        If ChkSaveProhi.Checked Then UserSaveAs_Fri = "n"

        If RDSaveF.Enabled And RDSaveF.Checked Then
            UserSaveAs_Fri = "1"
        End If

        If RDSaveNoF.Enabled And RDSaveNoF.Checked Then
            UserSaveAs_Fri = "0"
        End If

        M_INI.addSubKey("UserSaveAs", UserSaveAs_Fri.ToString, "")
        If ChkQyPSDCombo.Checked Then
            M_INI.addSubKey("qdLoginPsdChkCombo", "Y", "")
        Else
            M_INI.addSubKey("qdLoginPsdChkCombo", "N", "")
        End If

        If ChkBackupExe.Enabled And ChkBackupExe.Checked Then
            ' Suffix added after UserSaveAs was stored, so the store holds one character while
            ' UserSaveAs_Fri carries two, e.g. "1e" or "nn".
            UserSaveAs_Fri = UserSaveAs_Fri & "e"
        Else
            UserSaveAs_Fri = UserSaveAs_Fri & "n"
        End If
        If ChkNoBeepWhenFZ.Checked Then
            M_INI.addSubKey("BeepWhenFZ", "Y", "")
        Else
            M_INI.addSubKey("BeepWhenFZ", "N", "")
        End If
        If ChkNoBeepWhenExitExe.Checked Then
            M_INI.addSubKey("BeepWhenExitExe", "Y", "")
        Else
            M_INI.addSubKey("BeepWhenExitExe", "N", "")
        End If
        If ChkQyPSD.Checked Then
            M_INI.addSubKey("Ava_qdPsd", "1", "")
        Else
            M_INI.addSubKey("Ava_qdPsd", "0", "")
        End If

        If ChkBackupExe.Checked Then
            M_INI.addSubKey("SaveExe_ExcelFZJ", "1", "")
        Else
            M_INI.addSubKey("SaveExe_ExcelFZJ", "0", "")
        End If
        ' Output folder codes 3 to 9, saved with ExeExtra2Dir below.
        If RDMyDocu.Checked Then lblSave2Where.Tag = "3"
        If RDDesktop.Checked Then lblSave2Where.Tag = "4"
        If RDProgramm.Checked Then lblSave2Where.Tag = "5"
        If RDThisDir.Checked Then lblSave2Where.Tag = "6"
        If RDExe.Checked Then lblSave2Where.Tag = "7"
        If RDLastArea.Checked Then lblSave2Where.Tag = "8"
        If RDXlsmPath.Checked Then lblSave2Where.Tag = "9"

        If ChkVBE.Checked Then
            M_INI.addSubKey("NoShowVBE", "1", "")
        Else
            M_INI.addSubKey("NoShowVBE", "0", "")
        End If


        If ChkZipQdPic.Checked Then
            M_INI.addSubKey("ZipQdPic", "1", "")
        Else
            M_INI.addSubKey("ZipQdPic", "0", "")
        End If


        If ChkNoCopyRange.Checked Then
            M_INI.addSubKey("NoRangeCopy", "1", "")

        Else
            M_INI.addSubKey("NoRangeCopy", "0", "")
        End If


        If ChkDir.Checked Then
            M_INI.addSubKey("ExtraDirChk", "1", "")

        Else
            M_INI.addSubKey("ExtraDirChk", "0", "")
        End If

        If ChkPic.Checked Then
            M_INI.addSubKey("qdPicChk", "1", "")

        Else
            M_INI.addSubKey("qdPicChk", "0", "")
        End If
        ' Stored as "-1" when nothing is selected.
        M_INI.addSubKey("qdPicLongSide", ComboLongSide.SelectedIndex.ToString, "")

        If RDSecondBiao.Checked Then
            ' The label shows whichever point the marker radio selects.
            lblPosPass.Text = "指定点:" & (100 * QDPicL2_This).ToString("0.00") & "%," & (100 * QDPicT2_This).ToString("0.00") & "%)"
        Else
            lblPosPass.Text = "指定点:" & (100 * QDPicL_This).ToString("0.00") & "%," & (100 * QDPicT_This).ToString("0.00") & "%)"
        End If


        M_INI.addSubKey("ErBiao4StartPic", IIf(ChkErB4StartPic.Checked, "1", "0"), "")
        M_INI.addSubKey("ErBiaoFont", ComboErBFont.SelectedIndex.ToString, "")
        M_INI.addSubKey("ErBiaoFontSize", TrackBarErB.Value.ToString, "")
        ' Seven comma-separated fields in this order: L, T, L2, T2, second-marker flag, font
        ' index, font size.
        lblPosPass.Tag = QDPicL_This & "," & QDPicT_This & "," & QDPicL2_This & "," & QDPicT2_This & "," & IIf(ChkErB4StartPic.Checked, "1", "0") & "," & ComboErBFont.SelectedIndex.ToString & "," & TrackBarErB.Value.ToString
        M_INI.addSubKey("qdPicLT", QDPicL_This & "," & QDPicT_This, "")
        M_INI.addSubKey("qdPicLT2", QDPicL2_This & "," & QDPicT2_This, "")


        Dim strSrcDIR As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\tmp\"
        ' The temporary folder under My Documents is created on first use.
        If Directory.Exists(strSrcDIR) = False Then Directory.CreateDirectory(strSrcDIR)
        Dim qdPicDst As String = Path.Combine(strSrcDIR, "start_pic.jpg")

        ' Read back just after ZipQdPic was written above, so it matches the current ChkZipQdPic
        ' state. Every other path copies the picture unresized.
        Dim ZipOK As String = M_INI.getSubKey("ZipQdPic", "")

        Dim strPicSrc As String = M_INI.getSubKey("LastqdPic", "")
        If Not strPicSrc Is Nothing AndAlso Len(strPicSrc) > 0 Then
            If File.Exists(strPicSrc) Then
                If ChkZipQdPic.Checked Then
                    If Not ZipOK Is Nothing Then
                        If ZipOK = "1" Then
                            ' The old start picture is removed before resizing; the plain copies
                            ' overwrite it.
                            If File.Exists(qdPicDst) Then File.Delete(qdPicDst)
                            Dim k As Integer = 0
                            Select Case ComboLongSide.SelectedIndex
                                Case 0
                                    k = 0
                                Case 1
                                    k = 456
                                Case Is > 1 '第3,4,5,6,7
                                    ' Long side passed to the resize: index 0 gives 0, index 1
                                    ' gives 456, from index 2 up it steps by 50, e.g. index 2
                                    ' gives 500 and index 4 gives 600.
                                    k = 450 + (ComboLongSide.SelectedIndex - 1) * 50
                            End Select

                            Call ResizeImageAndSave(strPicSrc, qdPicDst, k)
                        Else
                            File.Copy(strPicSrc, qdPicDst, True)
                        End If
                    Else
                        File.Copy(strPicSrc, qdPicDst, True)
                    End If
                Else
                    File.Copy(strPicSrc, qdPicDst, True)
                End If
            End If
        End If

        If Len(Trim(TxtExeGroup.Text)) > 0 Then
            TxtExeGroup.Text = Trim(TxtExeGroup.Text).Replace("|", "").Replace("\", "")
        End If

        M_INI.addSubKey("QueryExitExe", ComboQuery.SelectedIndex.ToString, "")
        If Not lblSave2Where.Tag Is Nothing Then
            ' Folder code plus ":" when ChkSave2Where is checked, ";" otherwise, e.g. "4:" for the
            ' desktop. With no folder radio checked the Tag keeps its earlier value, or nothing is
            ' written if it was never set.
            M_INI.addSubKey("ExeExtra2Dir", lblSave2Where.Tag.ToString & IIf(ChkSave2Where.Checked, ":", ";"), "")
        End If

        ' Blanks slots 1 to 20 so rules removed since the last save leave no old path behind.
        For i As Short = 1 To 20
            YuanSuFilesPath_Fri(i.ToString) = ""
        Next


        Dim YuanshiIcoPath As String = FrmMain.rtIcobox1.Text
        If ChkYuanSu.Checked And Len(TxtYuanSu.Text) > 0 And LstYuanSu.Items.Count > 0 Then

            Dim arrRTBOX As String() = TxtYuanSu.Text.Split(vbCrLf)
            '循环读取文本框的所使用的待替换的元素的规则
            For Each line As String In arrRTBOX
                ' Each rule is "name|value". Names and values are trimmed before use, so stray
                ' line-break characters around them do not matter.
                Dim st As String() = line.Split("|")
                If st.Length >= 2 Then
                    Dim strIndex As String = st(1).Trim

                    If Len(strIndex) > 0 Then
                        If Not IsNumeric(strIndex) Then '不是序号的，检查一下是二次弹窗，三次弹窗，可能会有哪些。
                            Select Case st(0).Trim
                                Case "帮助④"
                                    YuanSuFilesPath_Fri(4) = strIndex
                                Case "链接⑦"
                                    YuanSuFilesPath_Fri(7) = strIndex
                            End Select

                            ' A non-numeric value is kept as given only for 帮助④ and 链接⑦, without a
                            ' file check. For other names it is ignored.
                            Continue For '不是序号，使用了自定文件，暂不检查是否包含，其他的后续处理
                        End If
                        ' Clamps the number into 1..Count, e.g. "0" becomes 1 and 25 with 10 items
                        ' becomes 10.
                        If CInt(strIndex) > LstYuanSu.Items.Count Then strIndex = LstYuanSu.Items.Count.ToString
                        If CInt(strIndex) < 1 Then strIndex = "1"

                        strIndex = LstYuanSu.Items(CInt(strIndex) - 1)
                        ' List items look like "n.file". Text after the first "." is kept; with no
                        ' "." the whole item stays.
                        strIndex = Mid(strIndex, InStr(strIndex, ".") + 1) '去掉序号

                        If Len(strIndex) > 1 Then
                            If strIndex.ToLower.EndsWith(".exe") Then '用exe 替换exe
                                Continue For
                            End If
                            Dim epath As String = Path.Combine(LstYuanSu.Tag.ToString(), strIndex)
                            Select Case st(0).Trim
                                Case "图标③"
                                    If strIndex.ToLower.EndsWith(".ico") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(3) = epath
                                        End If
                                    End If
                                Case "帮助④"

                                    If File.Exists(epath) Then
                                        YuanSuFilesPath_Fri(4) = epath

                                    End If
                                Case "继续⑤"
                                    ' 继续⑤ and 改密⑥ accept only jpg, png or bmp; 图标③ needs .ico. A
                                    ' missing file leaves the slot as it was.
                                    If strIndex.ToLower.EndsWith(".jpg") Or strIndex.ToLower.EndsWith(".png") Or strIndex.ToLower.EndsWith(".bmp") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(5) = epath

                                        End If
                                    End If

                                Case "改密⑥"
                                    If strIndex.ToLower.EndsWith(".jpg") Or strIndex.ToLower.EndsWith(".png") Or strIndex.ToLower.EndsWith(".bmp") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(6) = epath

                                        End If
                                    End If

                                Case "链接⑦"
                                    If File.Exists(epath) Then
                                        YuanSuFilesPath_Fri(7) = epath
                                    End If
                            End Select
                        End If
                    End If
                End If
                '序号指定的
            Next
            '未指定的
            AutoIcoAppened_UserDir_Fri = ""
            Dim isYuanReplace2Ico As Boolean = False
            If Not YuanSuFilesPath_Fri.ContainsKey(3) Then
                isYuanReplace2Ico = True
            Else
                If Len(YuanSuFilesPath_Fri(3).Trim) = 0 Then
                    isYuanReplace2Ico = True
                End If
            End If
            ' With no icon rule, the original icon is copied into the replacement folder. Slot 3
            ' then holds only the file name, not the full path the rules store.
            If isYuanReplace2Ico Then '如果原图标替换了，则不用自动加的。这里我们要将原文件拷贝一份 
                Dim FilNameIco = Path.GetFileName(YuanshiIcoPath)
                If IO.File.Exists(YuanshiIcoPath) Then '复制到自定目录去
                    AutoIcoAppened_UserDir_Fri = Path.Combine(LstYuanSu.Tag.ToString(), FilNameIco)
                    File.Copy(YuanshiIcoPath, AutoIcoAppened_UserDir_Fri, True)
                    YuanSuFilesPath_Fri(3) = FilNameIco
                End If
            End If

        Else
            If File.Exists(YuanshiIcoPath) Then
                If FrmMain.ChkICO.Checked Then
                    YuanSuFilesPath_Fri(3) = Path.GetFileName(YuanshiIcoPath)
                End If
            Else
                ' Without replacement and without an original icon file, all slots are cleared,
                ' including any set above.
                YuanSuFilesPath_Fri.Clear()
            End If

        End If
        M_INI.addSubKey("ChkYuanSu", IIf(ChkYuanSu.Checked And ChkYuanSu.Enabled, "1", "0"), "")
        ' "!" and tabs are removed and line breaks become tabs, so the rule text fits one stored
        ' value.
        M_INI.addSubKey("YourYuanSu_Text", TxtYuanSu.Text.Replace("!", "").Replace(vbTab, "").Replace(vbCrLf, vbTab), "")

    End Sub
    Private Sub ChkPic_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPic.CheckedChanged
        If sender.Checked = True Then

            If ZcYet_Fri = False Then
                ' Unlicensed: the box is unchecked only in trial mode. The message shows only
                ' after loading so restored settings raise no box. Exit Sub leaves the picture
                ' controls as they were.
                If ZcJY_Try_Fri Then sender.Checked = False
                If LoadOK Then MsgBox("此功能是专业版（及以上）才有的功能。", vbExclamation + vbOKOnly, "温馨提示")
                Exit Sub
            End If

        End If
        Me.CmdSelPic.Enabled = ChkPic.Checked
        Me.CmdSelPic.Visible = ChkPic.Checked
        ComboLongSide.Visible = ChkPic.Checked
        PicQdColor.Visible = Not ChkPic.Checked
    End Sub
    Private Sub CmdSelPic_Click(sender As Object, e As EventArgs) Handles CmdSelPic.Click
        AddPic()
    End Sub

    Private Sub CmdJixu_Click(sender As Object, e As EventArgs) Handles CmdJixu.Click
        ' Settings are stored before validation, so they are saved even when ClickJixu stops and
        ' the form stays open.
        SaveSetWhenHide() '入口3
        ClickJixu()
    End Sub
    Private Sub ClickJixu() ''入口3	 
        ' An empty title falls back to the workbook file name without extension.
        If TxtExeBiaoti.Text.Trim.Length = 0 Then
            TxtExeBiaoti.Text = IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        M_INI.addSubKey("ExeBiaotiStr", TxtExeBiaoti.Text, "")
        If RdBTa.Checked Then
            M_INI.addSubKey("ExeBiaoti", "a", "")
            ' Letter of the chosen style, then ":" and its text, e.g. "c:My Title". "b:" carries
            ' no text.
            HowShowExeBT_Fri = "a:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If RdBTb.Checked Then
            M_INI.addSubKey("ExeBiaoti", "b", "")
            HowShowExeBT_Fri = "b:"
        End If
        If RdBTc.Checked Then
            M_INI.addSubKey("ExeBiaoti", "c", "")
            HowShowExeBT_Fri = "c:" & TxtExeBiaoti.Text.Trim
        End If
        M_INI.addSubKey("ExeBiaotiStr2", TxtExeBiaoti2.Text, "")
        If RdBTa2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "a", "")
            HowShowExeBT2_Fri = "a:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If RdBTb2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "b", "")
            HowShowExeBT2_Fri = "b:"
        End If
        If RdBTc2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "c", "")
            HowShowExeBT2_Fri = "c:" & TxtExeBiaoti2.Text.Trim
        End If
        If RdBTd2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "d", "")
            HowShowExeBT2_Fri = "d:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If

        If ChkYuanSu.Checked And ChkYuanSu.Enabled Then
            If LstYuanSu.Items.Count = 0 Or YuanSuFilesPath_Fri Is Nothing Then
                MsgBox("您勾选了替换元素，请选择用于替换的文件所在的目录！", vbExclamation + vbOKOnly)
                Exit Sub
            End If
        End If

        If RdPsdOnly.Checked Then
            TxtPsd1.Text = TxtPsd1.Text.Trim
            TxtPsd2.Text = TxtPsd2.Text.Trim
            ' Both entries are trimmed first, so the six-character minimum ignores outer spaces.
            If TxtPsd1.Text.Length < 6 Then
                TxtPsd1.Focus()
                MsgBox("您勾选了需要打开文件密码，请输入6位以上的密码！", vbExclamation + vbOKOnly)
                Exit Sub
            Else
                If Not (TxtPsd1.Text = TxtPsd2.Text) Then
                    TxtPsd2.Focus()
                    MsgBox("两次输入的密码不一致！", vbExclamation + vbOKOnly)
                    Exit Sub
                Else
                    M_INI.addSubKey("qdPsdChk", "Y", "")
                End If
            End If
        Else
            M_INI.addSubKey("qdPsdChk", "N", "")

        End If
        ' Empty while its box is disabled, which ChkSaveProhi causes. Login mode below uses the
        ' text even then.
        PassWordWK_Fri = IIf(TxtPSDWk.Enabled, TxtPSDWk.Text, "")
        If ChkQyPSD.Checked And RdPsdNmMM.Checked Then
            If DicLoginPsdPair_Fri.Count = 0 Then
                MsgBox("没有可用的登录+密码，请要使用【登录+密码】，请点击【+】按钮选择包含有登录+密码组合的文本文件...", vbExclamation + vbOKOnly, RdPsdNmMM.Text)
                Exit Sub
            Else
                M_INI.addSubKey("qdLoginPsdChk", "Y", "")
                PassWordWK_Fri = TxtPSDWk.Text
            End If
        Else
            M_INI.addSubKey("qdLoginPsdChk", "N", "")

        End If


        ' Wrapped in parentheses before encrypting, so an empty password is stored as the
        ' encryption of "()".
        M_INI.addSubKey("qdPsdWk", Encrypt("(" & PassWordWK_Fri & ")", 3, ""), "")

        PassWordSht_Fri = IIf(TxtPSDSht.Enabled, TxtPSDSht.Text, "")
        M_INI.addSubKey("qdPsdSht", Encrypt("(" & PassWordSht_Fri & ")", 3, ""), "")

        WPS_Cloud_DiskStrA_Fri = txtWangP1.Text
        M_INI.addSubKey("WPS_Cloud_Disk.A", WPS_Cloud_DiskStrA_Fri, "")
        WPS_Cloud_DiskStrAa_Fri = txtWangP2.Text
        M_INI.addSubKey("WPS_Cloud_Disk.Aa", WPS_Cloud_DiskStrAa_Fri, "")


        If ChkDir.Checked Then
            ' Only warns; saving continues.
            If ListBox1.Items.Count > 999 Then MsgBox("最多支持同时封装1000个文件！", vbExclamation + vbOKOnly)
            If Not ZcYetIsEnt_Fri Then
                ' Unchecking fires ChkDir_CheckedChanged, which disables the group's controls.
                ChkDir.Checked = False
                MsgBox("封装【附带文件夹】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        End If
        M_INI.addSubKey("qdPsd", Encrypt(TxtPsd1.Text, 3, ""), "")
        ' The form is only hidden, so its controls keep their values for the next showing.
        lblHide.Text = "1"
        ' 只是隐藏，但实际还是存在的
        Me.Hide()

    End Sub


    Private Sub TxtPsd1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtPsd1.MouseMove, TxtPsd2.MouseMove
        sender.Focus()
    End Sub

    Private Sub ChkDir_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDir.CheckedChanged
        For Each ctrl As Control In GrpMoreFles.Controls
            ctrl.Enabled = ChkDir.Checked
        Next
        ' Re-enabled after the loop so the box can always be turned back on.
        ChkDir.Enabled = True
    End Sub

    Private Sub RdPsdOnly_CheckedChanged(sender As Object, e As EventArgs)
        If sender.Checked = True AndAlso Not ZcYet_Fri Then
            ' Unchecking re-enters this handler with Checked False and takes the Else branch,
            ' which disables the password fields.
            sender.Checked = False
            If LoadOK Then
                MsgBox("【设置Exe打开密码】功能是专业版、企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        Else
            TxtPsd1.Enabled = RdPsdOnly.Checked
            TxtPsd2.Enabled = RdPsdOnly.Checked
            lblPosPass.Visible = RdPsdOnly.Checked
            lblPicPos.Visible = RdPsdOnly.Checked
            PicPlus.Visible = RdPsdOnly.Checked
        End If

    End Sub


    Private Sub PicImg_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PicImg.MouseMove
        ' Shown as a percent of the picture, e.g. X 150 on a width of 300 gives 50.00%.
        lblPicPos.Text = "左" & (100 * e.X / PicImg.Width).ToString("0.00") & "%,高" & (100 * e.Y / PicImg.Height).ToString("0.00") & "%"
        ' Centres the label under PicK.
        lblPicPos.Left = PicK.Left + (PicK.Width - lblPicPos.Width) / 2
    End Sub

    Private Sub PicImg_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PicImg.MouseUp


        If Not ZcYetIsEnt_Fri Then
            If LoadOK Then
                MsgBox("【指定密码框在启动图中的位置】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        Else
            If RDSecondBiao.Checked Then
                ' Stored as a fraction from 0 to 1 of the picture size, e.g. 150 of 300 gives 0.5.
                ' Only the display multiplies by 100.
                QDPicL2_This = e.X / sender.width
                QDPicT2_This = e.Y / sender.height
                lblPosPass.Text = "【二标】相对位(左" & (100 * QDPicL2_This).ToString("0.00") & "%,高" & (100 * QDPicT2_This).ToString("0.00") & "%)"
            Else
                QDPicL_This = e.X / sender.width
                QDPicT_This = e.Y / sender.height
                lblPosPass.Text = "【密码区】相对位(左" & (100 * QDPicL_This).ToString("0.00") & "%,高" & (100 * QDPicT_This).ToString("0.00") & "%)"
            End If
            PicPlus.Location = New Point(e.X, e.Y)
            PicPlus.BringToFront()
        End If
    End Sub

    Private Sub CmdChakan_Click(sender As Object, e As EventArgs) Handles CmdChakan.Click
        Try
            Dim Res As Long = ShellExecute(0, "open", "pics\fjml.jpg", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation + vbOKOnly, vbNullString)
        End Try
    End Sub


    Private Sub RDXlsmPath_CheckedChanged(sender As Object, e As EventArgs) Handles RDXlsmPath.CheckedChanged
        If RDXlsmPath.Checked Then
            If File.Exists(lblXlsm.Text) Then
                Dim V_O_Dir As String = System.IO.Path.GetDirectoryName(lblXlsm.Text)
                ' GetDirectoryName of a file at a drive root ends with "\", so a root folder is
                ' refused.
                If V_O_Dir.EndsWith("\") Then MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, V_O_Dir) : Exit Sub

                Call LstFlesInDir(V_O_Dir)

            End If
        End If
    End Sub

    Private Sub RDSaveNoF_CheckedChanged(sender As Object, e As EventArgs) Handles RDSaveNoF.CheckedChanged
        If RDSaveNoF.Checked Then
            If Not ZcYet_Fri Then
                ' Checking ChkSaveProhi disables both save radios through its own handler.
                ChkSaveProhi.Checked = True
                If LoadOK Then
                    MsgBox("【表格导出】功能是企业版、专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
                End If
                Exit Sub
            End If
        End If
    End Sub

    Private Sub RDSaveF_CheckedChanged(sender As Object, e As EventArgs) Handles RDSaveF.CheckedChanged
        If RDSaveNoF.Checked Then
            If Not ZcYet_Fri Then
                ChkSaveProhi.Checked = True
                If LoadOK Then
                    MsgBox("【表格导出】功能是企业版、专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
                End If
                Exit Sub
            End If
        End If
    End Sub

    Private Sub ChkSaveProhi_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSaveProhi.CheckedChanged

        RDSaveF.Enabled = Not ChkSaveProhi.Checked
        RDSaveNoF.Enabled = Not ChkSaveProhi.Checked
        TxtPSDWk.Enabled = Not ChkSaveProhi.Checked
        TxtPSDSht.Enabled = Not ChkSaveProhi.Checked

    End Sub

    Private Sub ChkReadOnly_CheckedChanged(sender As Object, e As EventArgs) Handles ChkReadOnly.CheckedChanged
        ' This message has no LoadOK check, so it can show during loading too. Unlicensed, nothing
        ' else changes.
        If Not ZcYet_Fri Then
            MsgBox("使用多用户【登录名+密码】功能是专业版（及以上）才有的功能。", vbExclamation + vbOKOnly, "温馨提示")
            Exit Sub
        End If

        If ChkReadOnly.Checked Then
            ComboQuery.Enabled = False
            ChkSaveProhi.Checked = True
            ChkBackupExe.Checked = False
            ChkBackupExe.Checked = False
            ChkBackupExe.Checked = False
            GrpSaveAs.Enabled = False
        Else
            ComboQuery.Enabled = True
            GrpSaveAs.Enabled = ZcYet_Fri
        End If
        ' Runs last and decides GrpSaveAs.Enabled alone: on only when licensed and the workbook
        ' has VBA code. The values set in the branches above do not survive.
        If Not ZcYet_Fri Or Not HaveVBACODE_Fri Then GrpSaveAs.Enabled = False Else GrpSaveAs.Enabled = True
        GrpSaveAs.Visible = ZcYet_Fri
    End Sub
End Class
