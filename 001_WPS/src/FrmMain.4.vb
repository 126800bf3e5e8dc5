Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "选择文件及封装部分等"

#Region "封装部分"
    ''' <summary>
    ''' Runs the options dialog modally and packs. Afterwards the icon picker is hidden and the back
    ''' picture is shown beside the result label.
    ''' </summary>
    Private Sub CmdFZJ_Click(sender As Object, e As EventArgs) Handles CmdFZJ.Click
        '点击封装按钮
        BeginFZJ(False)

        CmdIcoSel.Visible = False
        ' Placed one pixel right of lblMK at rtbox1's height. Clicking it runs ClickPicLastStep to
        ' return to the first step.
        PicLastStep.Location = New Point(lblMK.Location.X + lblMK.Width + 1, rtbox1.Location.Y)
        PicLastStep.Visible = True
        PicLastStep.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns "OK" once the tool has exited; its exit code is not inspected. "Err:" is returned
    ''' only when starting or waiting on the process throws.
    ''' </summary>
    Private Function ModifyZALRINEX_Ico(exeWjm As String, icoWjm As String) As String
        Try
            Dim process As New Process()
            Dim psi As New ProcessStartInfo(curEXEPath_Fri & "\tools\modify_exe_ico.exe", """" & exeWjm & """ --set-icon """ & icoWjm & """")
            psi.CreateNoWindow = True
            psi.UseShellExecute = False
            psi.RedirectStandardError = True
            process.StartInfo = psi
            process.Start()
            process.WaitForExit()
            Return "OK"
        Catch ex As Exception
            Return "Err:" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' TF True shows FrmOptional without waiting and marks it with lblHide "9". The rest of this
    ''' method then reads that form's controls as they stand when Show returns. lblHide "0" after
    ''' the dialog means the user aborted.
    ''' </summary>
    Private Sub BeginFZJ(TF As Boolean)
        '开始封装
        Dim frm As New FrmOptional
        frm.lblXlsm.Text = rtbox1.Text
        frm.Icon = Me.Icon
        frm.Location = Me.Location
        If TF Then
            frm.lblHide.Text = "9"
            frm.Show() '他是用来隐藏的
        Else
            Me.Hide()
            frm.ShowDialog()
            Me.Show()
        End If

        If frm.lblHide.Text = "0" Then
            lblMK.Text = "封装被终止!"
        Else
            ' Static keeps the count across calls, so the button caption shows how many packs have
            ' succeeded this session.
            Static IsFZTime As Short = 0
            lblMK.Text = "开始封装..."
            Dim xlsmWjm As String = rtbox1.Text
            M_INI.addSubKey("PackedFile", xlsmWjm, "")
            ' The existing file name is kept and an extension is added. For example, "book.xlsm"
            ' with no VBA or JS code becomes "book.xlsm.xlsx" in the app data folder.
            xlsmWjm = Path.Combine(FzjAppDataPath_Fri, Path.GetFileName(xlsmWjm) & IIf(HaveVBACODE_Fri Or HaveJSACODE_Fri, ".xlsm", ".xlsx"))
            If ExtraFlesDic_This IsNot Nothing Then ExtraFlesDic_This.Clear()
            FZList_This.Clear()
            FZList_This.Add(xlsmWjm)
            ' Each entry maps a source path to a tag: "1:" plus a name for the workbook, "2:" plus
            ' the picture tag for the start picture, and a destination path for extra files. A
            ' repeated key overwrites the earlier entry.
            ExtraFlesDic_This.Item(xlsmWjm) = "1:" & Path.GetFileName(xlsmWjm)
            If frm.ChkPic.Checked Then
                Dim PicFolder$ = (Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\tmp\")
                Dim startPicFile$ = Path.Combine(PicFolder, "start_pic.jpg")
                If File.Exists(startPicFile) Then
                    ExtraFlesDic_This.Item(startPicFile) = "2:" & frm.lblPosPass.Tag.ToString()
                    FZList_This.Add(startPicFile)
                End If
            End If
            If frm.ChkDir.Checked Then
                If frm.ListBox1.Items.Count > 0 Then
                    If frm.ListBox1.Tag IsNot Nothing Then
                        '列表不能为空
                        ExtraFilesPath_Fri = frm.ListBox1.Tag.ToString()
                        ' The prefix is ExeExtra2Dir followed by the text after the last
                        ' backslash. "C:\data\pics" gives "pics", but a path ending in "\" gives
                        ' "".
                        Dim ppFrm$ = M_INI.getSubKey("ExeExtra2Dir", "") & Mid(ExtraFilesPath_Fri, 1 + InStrRev(ExtraFilesPath_Fri, "\"))
                        For i As Integer = 0 To frm.ListBox1.Items.Count - 1
                            ' Item names are appended directly to the folder path, so they must
                            ' already be relative to it. Files that no longer exist are skipped
                            ' without notice.
                            If File.Exists(ExtraFilesPath_Fri & frm.ListBox1.Items.Item(i)) Then
                                ExtraFlesDic_This.Item(ExtraFilesPath_Fri & frm.ListBox1.Items.Item(i)) = ppFrm & frm.ListBox1.Items.Item(i)
                                FZList_This.Add(ExtraFilesPath_Fri & frm.ListBox1.Items.Item(i))
                            End If
                        Next
                    End If
                End If
            End If

            frm.Dispose()

            ' A missing key may come back as Nothing. Only the exact value "1" enables the option.
            Dim TmpIni$ = M_INI.getSubKey("NoShowVBE", ""), NoShowVBE$ = "0"
            If TmpIni IsNot Nothing Then
                If TmpIni = "1" Then
                    '隐藏VBE
                    NoShowVBE = "1"
                End If
            End If
            Dim TmpIni2$ = M_INI.getSubKey("NoRangeCopy", ""), NoRangeCopy$ = "0"
            If TmpIni2 IsNot Nothing Then
                If TmpIni2 = "1" Then
                    NoRangeCopy = "1"
                End If
            End If


            ' This is a "|"-separated record. Adding or removing a field shifts every later one,
            ' so the order of the concatenations must stay fixed. The second field is user info
            ' plus a yyyyMMdd.HHmmss stamp.
            Dim infoStr$ = MySoftSBM_Fri & "|" & FZJUserInfo_Fri & "." & Now.ToString("yyyyMMdd.HHmmss") & "|" & ExcelVer_Fri & "|" & YourJQM_Fri & "|"
            '这里加一个限制结构 (模式:宽松/严格[否则/并且]限制)
            If ZcYet_Fri Then
                If ChkLimit.Checked Then
                    Dim cs1 As Short = 0
                    ' Index 0 means no run limit (-1), index 1 means 0 runs, and index n≥2 means
                    ' n-1 runs; index 6 gives 5. The summary at the end shows the same numbers.
                    Select Case ComboCS.SelectedIndex
                        Case 0
                            cs1 = -1
                        Case 1
                            cs1 = 0
                        Case Else
                            cs1 = CShort(ComboCS.SelectedIndex - 1)
                    End Select
                    ' "C" selects cloud authorization and "B" the local kind. "1" means strict
                    ' (count AND date), "0" means loose (count OR date).
                    infoStr = infoStr & cs1.ToString() & "|" & DateTimePicker1.Value.ToString("yyyy-MM-dd HH:mm:ss") & "|" & IIf(ChkCloud.Checked, "C", "B") & IIf(ChkStrict.Checked, "1", "0") & "|"
                Else
                    ' -1 runs with a far-future date means no limit.
                    infoStr = infoStr & "-1|9999-12-31 11:59:59|B0|"
                End If
            Else
                If ZcJY_Try_Fri Then
                    '本月未曾试用过，不限时间
                    infoStr = infoStr & "-1|9999-12-31 11:59:59|B0|"
                Else
                    '试用本月唯一7天，只运行5次
                    infoStr = infoStr & "5|" & DateTimePicker1.Value.ToString("yyyy-MM-dd HH:mm:ss") & "|B1|"
                End If
            End If

            '加密相关代码
            Dim xxxMM As String = ""

            ' A single random 16-byte IV is shared by every login pair in this pack. Each pair
            ' adds three encrypted fields, each ending in Chr(7). Every login key must also exist
            ' in DicLoginCanOpenShtPair_Fri, or the lookup throws.
            If frm.ChkQyPSD.Checked And (DicLoginPsdPair_Fri.Count > 0) Then
                Dim iv As Byte() = GenerateRandomBytes(16)
                Dim ivString As String = Convert.ToBase64String(iv)
                xxxMM = ivString & "_"
                '遍历集合，输出键和值
                For Each kvp As KeyValuePair(Of String, String) In DicLoginPsdPair_Fri
                    Dim sss As String = ""
                    sss = EncryptString(kvp.Key, iv) & Chr(7) & EncryptString(kvp.Value, iv) & Chr(7) & EncryptString(DicLoginCanOpenShtPair_Fri(kvp.Key), iv) & Chr(7)
                    xxxMM = xxxMM & sss
                Next
            End If


            ' Example: "255,128,0".
            Dim ColorStr As String = PicQdColor_Fri.R.ToString() & "," & PicQdColor_Fri.G.ToString() & "," & PicQdColor_Fri.B.ToString()
            Dim BeepExit As Boolean = False
            Dim TmpIni3$ = M_INI.getSubKey("BeepWhenExitExe", "")
            If TmpIni3 IsNot Nothing Then
                If TmpIni3 = "Y" Then
                    BeepExit = True
                End If
            End If
            Dim TmpIni4$ = M_INI.getSubKey("QueryExitExe", "") '是否询问关闭exe
            Dim PicSideSetting$ = "0"
            Dim TmpIni5$ = M_INI.getSubKey("qdPicLongSide", "")
            ' Only a non-empty value replaces the default "0".
            If TmpIni5 IsNot Nothing AndAlso Len(TmpIni5) > 0 Then
                '专业版隐藏的功能
                PicSideSetting = TmpIni5
            End If
            Dim buildFlesDir$ = Path.GetDirectoryName(rtbox1.Text)
            Dim BuildName$ = Path.Combine(buildFlesDir, Path.GetFileNameWithoutExtension(rtbox1.Text) & ".exe")
            Dim ZalrinexForCopy$ = curEXEPath_Fri & "\Working_ZALRINEX.exe"
            ' The template is copied over any earlier working copy, so the icon change never
            ' touches ZALRINEX.exe itself.
            System.IO.File.Copy(curEXEPath_Fri & "\ZALRINEX.exe", ZalrinexForCopy, True)
            Dim BackIsFat$ = ""
            ' If the icon file is missing, the option is silently ignored.
            If ChkICO.Checked Then
                '如果使用图标
                Dim tttIcofile As String = rtIcobox1.Text
                If System.IO.File.Exists(tttIcofile) Then
                    Dim modiRLT$ = ModifyZALRINEX_Ico(ZalrinexForCopy, tttIcofile)
                    If modiRLT.StartsWith("OK") Then
                        BackIsFat = System.IO.Path.GetDirectoryName(tttIcofile)
                        ModifiedIco4Exe_Fri = True
                    Else
                        lblMK.ForeColor = Color.Red
                        lblMK.Text = "图标修改失败，选择的图标文件可能不是一个合格的Ico文件。" & vbCrLf & modiRLT
                        ' Leaving here skips packing and leaves Working_ZALRINEX.exe on disk.
                        Return
                    End If
                End If
            End If

            Dim FatServerWords As String

            If frm.ChkYuanSu.Checked Then
                FatServerWords = RebulitZALRINEX(frm.LstYuanSu.Tag.ToString())
                If IsFatZALRINEX_Fri Then
                    '自定义元素ZDSF
                    ZalrinexForCopy = curEXEPath_Fri & "\ZALRINEX_with_ySu.exe"
                End If
            Else
                ' When an icon was applied, packing uses ZALRINEX_with_ySu.exe and passes the icon's
                ' folder to RebulitZALRINEX.
                If Len(BackIsFat) = 0 Then
                    '无图标
                    FatServerWords = RebulitZALRINEX("")
                Else
                    '有图标
                    IsFatZALRINEX_Fri = True
                    ZalrinexForCopy = curEXEPath_Fri & "\ZALRINEX_with_ySu.exe"
                    FatServerWords = RebulitZALRINEX(BackIsFat)
                End If
            End If
            Dim MyidentificationWords$ = "DealRegist/" & IIf(frm.RDRegistWhoA.Checked, "A", "B") & "\JQ" & YourJQM_Fri
            ' Empty values and the two "NONE" fields still occupy their positions, keeping every
            ' later field at a fixed index.
            infoStr = infoStr &
                MyidentificationWords & "/0\|" & MyidentificationWords & "/" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "\|" & YourSpecialPC_Fri & "|" & GivenWords_Fri & "|" & IIf(frm.RdPsdOnly.Checked And frm.RdPsdOnly.Enabled, frm.TxtPsd1.Text, "") &
                "|" & PackReadOnly_Fri & "|" & UserSaveAs_Fri.ToString() & "|" & ExeTipWhen_Fri & "|" & NoShowVBE & "|" & NoRangeCopy & "|(" & PassWordWK_Fri & ")|(" & PassWordSht_Fri & ")|" & WPS_Cloud_DiskStrA_Fri & "|" & WPS_Cloud_DiskStrAa_Fri & "|" & TmpIni4$ & "|" & IIf(HaveVBACODE_Fri, "1", "0") & "|" & PicSideSetting & "|" & IIf(BeepExit, "Y", "N") & "|" & IIf(frm.RdPsdNmMM.Checked And frm.RdPsdNmMM.Enabled, xxxMM, "") & "|" & ColorStr & "|" & HowShowExeBT_Fri & "|" & HowShowExeBT2_Fri & "|NONE|NONE|" & IIf(HaveJSACODE_Fri, "1", "0") & "|" & FatServerWords & "|" & IIf(frm.ChkQyPSDCombo.Checked, "1", "0") & "|" & IIf(Len(Trim(frm.TxtExeGroup.Text)) = 0, "", Trim(frm.TxtExeGroup.Text)) & "|"

            Dim packRLT$ = Dabao(ZalrinexForCopy, BuildName, infoStr) '这里封装
            ' The custom template is deleted after every pack, whatever the result. A failed
            ' delete is ignored.
            If IsFatZALRINEX_Fri Then
                If System.IO.File.Exists(ZalrinexForCopy) Then
                    Try
                        '删除
                        System.IO.File.Delete(ZalrinexForCopy)
                    Catch ex As Exception
                    End Try
                End If
            End If
            If Len(AutoIcoAppened_UserDir_Fri) > 0 Then
                If System.IO.File.Exists(AutoIcoAppened_UserDir_Fri) Then
                    Try
                        '删除
                        System.IO.File.Delete(AutoIcoAppened_UserDir_Fri)
                    Catch ex As Exception
                    End Try
                End If
                ' Cleared so the next pack does not try to delete the same file again.
                AutoIcoAppened_UserDir_Fri = ""
            End If

            ' Any occurrence of "Err:" in the result counts as failure.
            If packRLT.Contains("Err:") Then
                CmdOpenExe.Visible = False
                lblMK.ForeColor = Color.Red
                lblMK.Text = "失败了：" & packRLT
                ' "nothing" makes the File.Exists check in CmdOpenExe_Click fail.
                CmdOpenExe.Tag = "nothing"
            Else
                IsFZTime += 1
                CmdOpenExe.Visible = True
                lblMK.ForeColor = Color.DarkGreen
                lblMK.Text = "成功封装为(" & packRLT & ")：" & BuildName
                lblMK.Text &= vbCrLf & vbCrLf & "★封装识别码是：" & MySoftSBM_Fri
                ' "*" means any computer. The "|" separators are removed for display.
                If YourSpecialPC_Fri <> "*" Then
                    lblMK.Text &= vbCrLf & "★限定可用电脑为：" & YourSpecialPC_Fri.Replace("|", "")
                End If
                If ModifiedIco4Exe_Fri Then
                    lblMK.Text &= vbCrLf & "★封装的Exe图标已指定；" & vbCrLf
                End If
                If ChkLimit.Checked Then
                    lblMK.Text &= vbCrLf & "★对用户的限制：" & IIf(ChkStrict.Checked, "严格", "宽松") & "，" & IIf(ComboCS.SelectedIndex = 0, "不限次，", "限" & (ComboCS.SelectedIndex - 1).ToString() & "次内") & IIf(ChkStrict.Checked, "且", "或") & "在" & DateTimePicker1.Value.ToString("yyyy-MM-dd HH:mm:ss") & "前可用。"
                End If
                lblMK.Text &= IIf(PackReadOnly_Fri = "1", vbCrLf & "★只读", "")

                lblMK.Text &= vbCrLf & "★打开Exe需要VBA支持吗:" & IIf(HaveVBACODE_Fri, "需要微软Excel或支持VBA的WPS", "不需要")
                If Not ZcYet_Fri And ChkLimit.Checked Then lblMK.Text &= vbCrLf & "(尚未注册本软件)"
                ActionCSResultStr_This = lblMK.Text
                CmdFZJ.Text = "  (" & IsFZTime.ToString() & ")封装(&P)"
                Dim TmpIni1$ = M_INI.getSubKey("BeepWhenFZ", "")

                ' A setting of "Y" returns before the sound plays, so "Y" silences it.
                If TmpIni1 IsNot Nothing Then
                    If TmpIni1 = "Y" Then
                        Return
                    End If
                End If
                My.Computer.Audio.Play(My.Resources.ding, AudioPlayMode.Background)
            End If

        End If
    End Sub
#End Region

    Private Sub CmdOpenExe_Click(sender As Object, e As EventArgs) Handles CmdOpenExe.Click
        '打开生成的Exe
        If File.Exists(CmdOpenExe.Tag.ToString()) Then ' 存在则打开该文件
            Dim startInfo As New ProcessStartInfo()
            startInfo.FileName = CmdOpenExe.Tag.ToString()
            startInfo.WindowStyle = ProcessWindowStyle.Normal
            Process.Start(startInfo)
        Else
            MsgBox("生成的EXE可能已被移走或者删除了。" & vbCrLf & CmdOpenExe.Tag.ToString(), vbExclamation)
            Return
        End If
    End Sub
#End Region

#Region "纯图片点击时"

    Private Sub ClickPicLastStep()
        VisiGrpA(True)
        VisiGrpB(False)
        CmdOpenExe.Visible = False
        CmdIcoSel.Visible = ChkICO.Checked
        ' The "还原" caption marks a state that needs the caption and the drop prompt restored.
        If CmdNextStep.Text = "还原" Then
            '恢复数值
            CmdNextStep.Text = ">>预处理(&D)"

            rtbox1.Text = "请关闭所有Excel文件后，点击【选择文件】按钮或拖拉至此！"
        End If
    End Sub

    Private Sub PicLastStep_Click(sender As Object, e As EventArgs) Handles PicLastStep.Click
        ClickPicLastStep()

    End Sub
#End Region

    Private Sub 制作U版ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 制作U版ToolStripMenuItem.Click
        '制作U盘版
        Try
            Dim DicA As Dictionary(Of String, Dictionary(Of String, String)) = GetAllUsbDeviceInfo()
            Dim DicB As New Dictionary(Of String, String)
            ' The first value of each device becomes the key, such as "E:\", and the third becomes
            ' the stored text with "|" changed to "2". Both depend on the order of the inner
            ' dictionary.
            For Each kvp As KeyValuePair(Of String, Dictionary(Of String, String)) In DicA
                Dim tempSi As Short = 0
                Dim tempSiStr As String = ""
                For Each kvp2 As KeyValuePair(Of String, String) In kvp.Value
                    tempSi += 1
                    If tempSi = 1 Then
                        tempSiStr = kvp2.Value.ToUpper & "\"
                    End If
                    If tempSi = 3 Then
                        DicB.Item(tempSiStr) = kvp2.Value.Replace("|", "2")
                    End If
                Next
            Next
            Dim newFm2 As New FrmU
            Dim cs As Short = 0
            Dim allu() As System.IO.DriveInfo = IO.DriveInfo.GetDrives
            For Each driveInfo As System.IO.DriveInfo In allu
                If driveInfo.DriveType = IO.DriveType.Removable Then

                    ' If a removable drive has no entry in DicB, the lookup throws. The Catch
                    ' below then reports it.
                    newFm2.ListBox1.Items.Add(driveInfo.Name.ToUpper & "(" & ToGMK(driveInfo.AvailableFreeSpace) & "/" & ToGMK(driveInfo.TotalSize) & ")" & driveInfo.VolumeLabel & "|" & DicB.Item(driveInfo.Name.ToUpper))
                    cs += 1
                End If
            Next
            If cs = 0 Then
                newFm2.Dispose()
                MsgBox("请先插入U盘哦~", vbExclamation)
                Return
            End If
            newFm2.Icon = Me.Icon
            newFm2.ListBox1.SelectedIndex = 0
            Me.Hide()
            newFm2.ShowDialog()
            Me.Show()
            newFm2.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "制作U盘")
        End Try
    End Sub

    Private Sub PicBuy_Click(sender As Object, e As EventArgs) Handles PicBuy.Click
        Me.Hide()
        Dim frmx As New FrmBuy
        frmx.Icon = Me.Icon
        frmx.lblJQM.Text = lblJQM.Text
        frmx.lblQQ.Text = lblQQ.Text
        frmx.ShowDialog()
        Me.Show()
    End Sub


    Private Sub 关于WPS封装机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关于WPS封装机ToolStripMenuItem.Click
        AboutSoft(True)
    End Sub

    ''' <summary>
    ''' With TF False the main form stays hidden after the dialog closes.
    ''' </summary>
    Private Sub AboutSoft(TF As Boolean)
        '关于软件
        Dim newFrm1 As New FrmHlp
        newFrm1.Location = Me.Location
        newFrm1.Icon = Me.Icon
        newFrm1.Text = "关于《" & Me.Text & "》"
        newFrm1.lblJQM.Text = lblJQM.Text
        newFrm1.lblQQ.Text = lblQQ.Text
        newFrm1.lblUrl.Text = lblUrl.Text
        Me.Hide()
        newFrm1.ShowDialog()
        If TF Then Me.Show()
    End Sub

    Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveReadOnlySet()
    End Sub

    Private Sub lblCloseReadOnly_Click(sender As Object, e As EventArgs) Handles lblCloseReadOnly.Click
        ChkWorkSheet.Text = "表"
        ChkWorkSheet.Location = ChkWorkSheetLoca_This
        GrpReadOnly.Visible = False
        ChkICO.Visible = True
        ChkWorkSheet.Visible = True
    End Sub

    Private Sub ChkCloud_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCloud.CheckedChanged
        ' Unchecking here raises the event again with Checked False, which passes straight
        ' through.
        If sender.Checked = True AndAlso Not ZcYet_Fri Then
            sender.Checked = False
            MsgBox("【云授权（远程随时调整授权）】功能是专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 10000001 购买，感谢支持!", vbExclamation, "温馨提示")
        End If
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close is always cancelled here. After confirmation, TimerExit shrinks the window and
        ' then ends the application. Answering No keeps it open.
        If Not HaveCS_Fri And Not ExitSoftWithoutWarnning Then
            e.Cancel = True
            If MsgBoxResult.No = MsgBox("确实要退出本软件吗？" & vbCrLf & Me.Text, vbQuestion + vbYesNo, "请确认") Then Return
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ExitPostion_This = Me.Location
            TimerExit.Enabled = True
        End If
    End Sub
    Private Sub TimerExit_Tick(sender As Object, e As EventArgs) Handles TimerExit.Tick
        ExitTime_This -= 1
        ' Each tick scales the current size, so the shrink compounds. Starting from 10, the window
        ' is 90% of its size after one tick and 72% after two.
        Me.Size = New Size(Me.Width * ExitTime_This / 10, Me.Height * ExitTime_This / 10)
        Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) / 2, (My.Computer.Screen.Bounds.Height - Me.Height) / 2)
        ' At 2 or below the form is disposed and the application exits.
        If CShort(ExitTime_This) <= 2 Then
            Me.Dispose()
            Application.Exit()
        End If
    End Sub

End Class
