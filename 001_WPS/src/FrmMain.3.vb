Imports System.IO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Dim xlApp As Object '作为OFFICE XL
    Private UserHaveSaveas_This As Boolean
    Private TellmeOFFICE64 As String

    Private Sub ClickPreDoIt(ByVal TF As Boolean)
        SaveReadOnlySet()
        GrpReadOnly.Visible = False
        '检查是否有打开的Excel，如果有就关闭
        Dim MyAppstr As String = IIf(HaveWPSInstalled_Fri, "KET.Application", "Excel.Application")
        Dim mRtb As String, rtcbstr As String, eStr As String, I As Integer

        If TF Then
        Else
            eStr = IIf(HaveWPSInstalled_Fri, "et", "excel") '如果出现其他的excel副本，则关闭他们。
            I = CloseAllExcel(False, eStr)
            If I > 0 Then
                Dim AA As MsgBoxResult = MsgBox("当前已经打开了【" & I & "】个" & IIf(HaveWPSInstalled_Fri, "WPS表格", "Excel") & "副本，要全部关闭吗？" & vbCrLf & "【是】自动；【否】手动", vbQuestion + vbYesNo)
                ' Answering No returns before any spreadsheet instance is started.
                If AA = vbYes Then
                    CloseAllExcel(True, eStr)
                Else
                    Exit Sub
                End If
            End If
        End If
        If ChkLimit.Checked Then
            If ZcYet_Fri Then
            Else
                ' The five-open notice is shown only to unregistered users who are not on a trial,
                ' and never when TF is True.
                If TF = False And ZcJY_Try_Fri = False Then
                    MsgBox("封装机当前版本为：" & vbCrLf & "《" & Text & "》" & vbCrLf & vbCrLf & "您现在即将封装的Exe可打开次数为：5次。" & vbCrLf & "请联系我们获得授权后，您就可以自由设定对您用户的限次/限时了！" & vbCrLf & vbCrLf & "点击【确定】，可继续封装过程。", vbInformation, "提醒")
                End If
            End If
        End If
        M_INI.addSubKey("QiyongLastIco", IIf(ChkICO.Checked, "1", "0"), "")

        mRtb = ""
        VisiGrpA(False)

        CmdSel.Enabled = False
        CmdNextStep.Enabled = False
        lblMK.Location = New Point(rtbox1.Location.X, rtbox1.Location.Y + 10)
        lblMK.BringToFront()
        lblMK.Visible = True
        lblMK.Text = "正在预处理文件，请勿动鼠标、键盘" + vbCrLf + "耐心等待一下..."
        lblMK.ForeColor = Color.Black

        System.Threading.Thread.Sleep(100) '测试无货关系，只是在第一次时有这个必要
        Try
            xlApp = CreateObject(MyAppstr)
        Catch ex As Exception
            PicLastStep.Visible = True
            CmdNextStep.Enabled = True
            CmdSel.Enabled = True
            lblMK.Text = ex.Message
            lblMK.ForeColor = Color.Red
        End Try

        ' A failed CreateObject has already shown its error and re-enabled the buttons, so the
        ' method simply returns.
        If xlApp Is Nothing Then
            Exit Sub
        End If
        YourExcelVer_Fri = xlApp.Application.Version
        xlApp.Application.EnableEvents = False
        ' 3 turns off macros in files this instance opens, so the workbook's own code cannot run
        ' during preparation.
        xlApp.Application.AutomationSecurity = 3
        xlApp.visible = False

        ' Only character 21 of ProductCode is read: "1" there is taken as a 64-bit build and any
        ' other value as 32-bit. The text is kept for later messages.
        TellmeOFFICE64 = IIf(Mid(xlApp.ProductCode, 21, 1) = "1", "64", "32") & "位EXCEL"
        ExcelVer_Fri = xlApp.version
        EnableTrust("AccessVBOM", ExcelVer_Fri)
        EnableTrust("Level", ExcelVer_Fri)

        ' The instance that read the version and set the trust options is closed and a new one is
        ' created. Keep this order so the trust options are set before any workbook's code project
        ' is touched.
        xlApp.quit()
        xlApp = Nothing
        System.Threading.Thread.Sleep(100) '测试无货关系，只是在第一次时有这个必要
        xlApp = CreateObject(MyAppstr)
        VisiGrpA(False)
        CmdOpenExe.Visible = False


        xlApp.enableevents = False
        lblMK.Text = "正在检查代码，请勿动鼠标、键盘" + vbCrLf + "耐心等待一下..."
        ' An .et file is always treated as having JSA code. This makes the copy .xlsm and takes
        ' the JSA branch, which is checked before VBA.
        If Path.GetExtension(rtbox1.Text).ToLower = ".et" Then
            HaveJSACODE_Fri = True
        End If
        rtcbstr = CheckYouCodes(rtbox1.Text, "", False)
        ' Only a result starting with "OK" counts as success. The whole string is then shown in
        ' the success message.
        If Strings.Left(rtcbstr, 2) = "OK" Then
            If Not System.IO.Directory.Exists(FzjAppDataPath_Fri) Then
                System.IO.Directory.CreateDirectory(FzjAppDataPath_Fri)
            End If
            ' The file name keeps its own extension and gets another one added, so "Book1.xls"
            ' becomes "Book1.xls.xlsm" when code is present. If that file is missing, the Else
            ' branch reports it.
            Dim FileA = Path.Combine(FzjAppDataPath_Fri, Path.GetFileName(rtbox1.Text) & IIf(HaveVBACODE_Fri Or HaveJSACODE_Fri, ".xlsm", ".xlsx"))
            xlApp = CreateObject(MyAppstr)
            xlApp.visible = False
            xlApp.Application.EnableEvents = False
            If System.IO.File.Exists(FileA) Then
                Try
                    lblMK.Text = "正在Open file .. "
                    ' This open password has to match the one used when the prepared copy is
                    ' opened by double-click, including the trailing space.
                    Dim WkA = xlApp.Workbooks.Open(FileA, ReadOnly:=False, Password:="OpeN" & MySoftSBM_Fri & " ")
                    System.Threading.Thread.Sleep(250)
                    '记录隐藏表信息
                    SheetVisbleOriBook_Fri.Clear()
                    Dim SheetNum As Integer = 0
                    For Each SheetA In WkA.worksheets
                        SheetNum = SheetNum + 1
                        SheetVisbleOriBook_Fri.Add(SheetNum.ToString & "\" & SheetA.visible.ToString & "\" & SheetA.name)
                    Next
                    If HaveJSACODE_Fri Then
                        lblMK.Text = "正在添加 JSA 代码，请勿动鼠标、键盘 .. "
                        mRtb = AddJSAProjectProtection("JsE" & MySoftSBM_Fri)
                        System.Threading.Thread.Sleep(100) '测试无货关系
                    Else
                        If HaveVBACODE_Fri Then
                            ' The workbook is activated first because AddVBProjectProtection takes
                            ' no workbook argument.
                            WkA.activate
                            mRtb = AddVBProjectProtection("vBe" & MySoftSBM_Fri)
                            System.Threading.Thread.Sleep(100) '测试无货关系
                        Else
                            mRtb = "OK"
                        End If
                    End If

                    If ChkWorkSheet.Checked Then
                        Dim PwS As String = MySoftSBM_Fri & "<SHEET_PASSWORD_SUFFIX>"
                        Dim SNum As Integer = 1
                        Dim GoUnlkStr As String = ""
                        For Each sHT In WkA.Worksheets
                            Try
                                ' Unprotecting with the same password lets an already processed
                                ' copy be handled again. A sheet protected with another password
                                ' throws here and its name is added to the list shown later.
                                sHT.Unprotect(PwS)
                                If ChkNoForm.Checked = False Then
                                    ' The used range is unlocked so users can still type into it
                                    ' once the sheet is protected, unless ChkNoForm is ticked.
                                    sHT.UsedRange.Cells.Locked = False
                                End If
                                If ChkHideForm.Checked Then
                                    Try
                                        ' -4123 selects formula cells and 23 covers every result
                                        ' type. SpecialCells throws when a sheet has no formulas,
                                        ' so the empty Catch lets such sheets go through
                                        ' unchanged.
                                        sHT.UsedRange.Cells.SpecialCells(-4123, 23).Select           '选择所有含公式的单元格。
                                        xlApp.Selection.Locked = True                               '锁定所选的单元格。
                                        xlApp.Selection.FormulaHidden = True                         '隐藏所选单元格中的公式。
                                    Catch ex As Exception
                                    End Try
                                End If
                                sHT.Protect(password:=PwS, UserInterfaceOnly:=False, Contents:=True, AllowFormattingCells:=True, AllowFormattingColumns:=False, AllowFormattingRows:=False, AllowInsertingColumns:=False, AllowInsertingRows:=False, AllowDeletingColumns:=False, AllowDeletingRows:=False, AllowSorting:=True, AllowFiltering:=True)
                            Catch ex As Exception
                                GoUnlkStr += sHT.name & ","
                            End Try
                            ' With RDShtA chosen, only the first sheet is processed, because the
                            ' loop exits after its first pass.
                            If RDShtA.Checked Then
                                If SNum = 1 Then Exit For
                            End If
                            SNum = SNum + 1
                        Next
                        ' Workbook structure protection is only applied when sheet protection is
                        ' also chosen, because this check sits inside the ChkWorkSheet branch.
                        If ChkWK.Checked Then
                            Dim PwWk As String = "<WORKBOOK_PASSWORD>" '使用制订密码不够安全。应当每次产生一个
                            Try
                                WkA.Protect([Structure]:=True, Windows:=False, Password:=PwWk)
                            Catch ex As Exception
                                GoUnlkStr += WkA.name & ","
                            End Try
                        End If
                        If Len(GoUnlkStr) > 0 Then
                            MsgBox(GoUnlkStr & "未能自动添加保护密码。" & vbCrLf & "注：空白表和有密码的表是不能成功的。", MsgBoxStyle.Exclamation, "自动添加工作簿/表密码时")
                        End If
                    End If


                    WkA.save()
                    WkA.close(False)
                    WkA = Nothing
                Catch ex As Exception
                    mRtb = ex.Message
                    MsgBox(FileA & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "自动添加VBE密码时")
                End Try

                ' Events, alerts and macro security (2, following the UI setting) are restored
                ' even when preparation failed.
                Try
                    xlApp.Application.EnableEvents = True
                    xlApp.Application.DisplayAlerts = True
                    xlApp.Application.AutomationSecurity = 2
                Catch ex As Exception
                    Me.Show()
                    MsgBox(FileA & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Now)
                End Try


            Else
                mRtb = "以下文件未生成或已被删除、移动" & vbCrLf & FileA
            End If
            '----------文件预处理追加部分-----------
            Dim nBeep As Boolean = False
            Dim BeepStr As String = M_INI.getSubKey("BeepWhenFZ", "")
            If BeepStr IsNot Nothing Then
                ' A value of "Y" silences both the success sound and the failure sound.
                If BeepStr = "Y" Then nBeep = True
            End If
            If mRtb = "OK" Then
                lblMK.Tag = FileA
                lblMK.ForeColor = Color.DarkGreen
                CmdFZJ.Text = "   封装(&P)"
                CmdFZJ.Visible = True
                CmdFZJ.Location = CmdNextStep.Location
                lblMK.Text = rtcbstr & vbCrLf & vbCrLf & "预处理成功，文件已准备好，等待封装。" & vbCrLf & "★记住封装识别码是：" & MySoftSBM_Fri & vbCrLf & "★打开Exe需要VBA支持吗？" & IIf(HaveVBACODE_Fri, "需要微软Excel或支持VBA的WPS", "不需要") & vbCrLf & If(UserHaveSaveas_This, "★源文件如有[.SaveAs]，如系另存为其他文件，将导致封装的EXE失控，请修改后再封装，请考虑使用[.SaveCopyas] [Filecopy]替换。", "") & vbCrLf & "——请点击【封装】按钮开始吧(如有Saveas等特殊代码，须先修改)！"
                If Not nBeep Then My.Computer.Audio.Play(My.Resources.bo, AudioPlayMode.Background)
            Else
                If Not nBeep Then My.Computer.Audio.Play(My.Resources.Alarm, AudioPlayMode.Background)
                lblMK.ForeColor = Color.Red
                lblMK.Text = "失败了" & vbCrLf & mRtb & vbCrLf & vbCrLf & "点击‘↙’返回！" & vbCrLf & vbCrLf & "可能的原因：" & vbCrLf & "（1）如欲使用WPS建议升级至最新版，如不想使用WPS可以卸载；" & vbCrLf & "（2）如需封装包含VBA代码的文件，须安装支持VBA的WPS；" & vbCrLf & "（3）选择的文件如有文件打开密码和VBA密码，必须先去除！"
            End If
        Else
            lblMK.ForeColor = Color.Red
            lblMK.Text = "失败了:" & vbCrLf & rtcbstr & vbCrLf & vbCrLf & "可能的原因：" & vbCrLf & "（1）如欲使用wps建议升级至最新版，如不想使用wps可以卸载；" & vbCrLf & "（2）如需封装包含VBA代码的文件，须安装支持VBA的wps；" & vbCrLf & "（3）选择的文件如有文件打开密码和VBA密码，必须先去除！"
        End If
        VisiGrpB(True)
        CmdOpenExe.Visible = False
        ' The red label color doubles as the failure flag that hides the packaging button.
        If lblMK.ForeColor = Color.Red Then CmdFZJ.Visible = False
        CmdNextStep.Enabled = True
        CmdSel.Enabled = True
        Me.Visible = True
        Me.Focus()
        ' When TF is True, packaging starts at once on success and no processes are closed. When
        ' TF is False, every et or excel process is killed, including ones the user opened.
        If TF Then
            If mRtb = "OK" Then
                BeginFZJ(True)
                CmdOpenExe.Visible = True
            End If
        Else
            If HaveWPSInstalled_Fri Then
                CloseAllExcel(True, "et")
            Else
                CloseAllExcel(True, "excel")
            End If
        End If
    End Sub


    Private Sub lblMK_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Opens the prepared copy in a new visible instance, using the same open password as
        ' preparation.
        If lblMK.Tag IsNot Nothing AndAlso System.IO.File.Exists(lblMK.Tag.ToString) Then
            Dim MyAppstr As String = IIf(HaveWPSInstalled_Fri, "KET.Application", "Excel.Application")
            Dim xlAppA As Object '作为OFFICE XL
            xlAppA = CreateObject(MyAppstr)
            xlAppA.visible = True
            Dim WKA = xlAppA.Workbooks.Open(lblMK.Tag.ToString, , , , "OpeN" & MySoftSBM_Fri & " ")
        End If
    End Sub

    ''' <summary>
    ''' With TF False, this only counts processes. After the loop, x equals the process count, so
    ''' three running processes return 3 and none returns 0.
    ''' </summary>
    Private Function CloseAllExcel(ByVal TF As Boolean, ByVal eStr As String) As Integer  '关闭Excel
        Dim ps() As System.Diagnostics.Process
        Dim x As Integer
        If System.Diagnostics.Process.GetProcessesByName(eStr).Length > 0 Then
            ps = System.Diagnostics.Process.GetProcessesByName(eStr)
            For x = 0 To ps.Length - 1
                If TF Then ps(x).Kill()
            Next
        End If
        ps = Nothing
        CloseAllExcel = x
    End Function

    Private Sub lblUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUrl.Click
        Try
            Dim hwnd As Integer
            hwnd = Me.Handle
            Dim rtrt As Long
            rtrt = ShellExecute(hwnd, "open", lblUrl.Text, 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub
    Private Sub PicSet_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicSet.MouseMove
        PicSet.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub PicSet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicSet.MouseLeave
        PicSet.BorderStyle = BorderStyle.None
    End Sub
End Class
