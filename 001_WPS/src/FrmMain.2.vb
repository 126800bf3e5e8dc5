Imports WPS封装机.M_Zcb

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChkWorkSheet As CheckBox
    Friend WithEvents CmdIcoSel As Button
    Friend WithEvents rtIcobox1 As TextBox
    Friend WithEvents ChkICO As CheckBox

    Dim ActionCS_This As String
    Dim FrmTxtRnd_This As String
    Dim loadOK As Boolean

    Dim ExeInU_This As Boolean
    Dim SelectExeFile_This As String

    Dim rtbox1Loca_This As Point
    Dim ChkWorkSheetLoca_This As Point

    Private Function GetXML(ByVal TobeJiefle As String) As String
        Try
            Dim rd As Integer
            Dim temps As String = ""
            Dim fs As New IO.FileStream(TobeJiefle, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            fs.Seek(-24, IO.SeekOrigin.End)
            Dim bt(23) As Byte
            Dim iCount As Integer = 0
            Do Until rd = -1
                rd = fs.ReadByte
                If rd <> -1 Then
                    bt(iCount) = rd
                    iCount += 1
                End If
            Loop
            M_Sub.DateCanUse_Fri = "9999-12-31"
            temps = System.Text.Encoding.UTF8.GetString(bt)
            Debug.Print(M_Sub.CovertNumto10(Strings.Left(temps, 20)))
            If Strings.Right(temps, 4) = "Z0Q4" Then
                Dim bbb As Integer = M_Sub.CovertNumto10(Strings.Left(temps, 20))
                fs.Seek(-bbb - 24, IO.SeekOrigin.End)
                Dim bt1(bbb - 1) As Byte
                Dim temps1 As String = ""
                fs.Read(bt1, 0, bt1.Length)
                fs.Close()
                For Each bti As Byte In bt1
                    temps1 &= ChrW(bti)
                Next
                temps = M_Sub.Decrypt(temps1, "")

                lblMK.ForeColor = Color.DarkGreen
                Return temps
            Else
                lblMK.ForeColor = Color.Red
                Return "Err:可能不是本软件封装的Exe，请重新选择！"
            End If
        Catch ex As Exception
            Return Err.Description
        End Try
    End Function

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        MelsaRoVer_Fri = "V1.31"

        '本机的机器码
        M_Sub.YourJQM_Fri = GetHarddiskSn()
        M_Sub.curEXEPath_Fri = IO.Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory)

        Try
            Dim subFolder As String
            subFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\Excel2Exe\"
            If Not IO.Directory.Exists(subFolder) Then
                IO.Directory.CreateDirectory(subFolder)
            End If

            subFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\login_form\"
            If Not IO.Directory.Exists(subFolder) Then
                IO.Directory.CreateDirectory(subFolder)
            End If

            IO.File.Copy(M_Sub.curEXEPath_Fri & "\login_form\login_sample.txt", subFolder & "login_sample.txt", True)


        Catch ex As Exception

        End Try

        Dim rKey As String = ""
        Dim Action As String = ""

        If My.Application.CommandLineArgs.Count = 0 Then
            rKey = M_INI.getSubKey("PackedFile", "")
        Else
            Dim curonearg As String = ""
            ' 取出第一个参数的值
            For i As Int16 = 0 To My.Application.CommandLineArgs.Count - 1
                '循环遍历所有可用于传参的变量
                Select Case i
                    Case 0
                        curonearg = My.Application.CommandLineArgs(i)
                        If IO.File.Exists(curonearg) Then
                            If (".et|.xls|.xlsx|.xlsm|.xlsb|".Contains(IO.Path.GetExtension(curonearg).ToLower + "|")) Or (IO.Path.GetExtension(curonearg).ToLower = ".exe") Then
                                rKey = curonearg
                            End If
                        End If
                    Case 1
                        M_Sub.HaveCS_Fri = True
                        Action = My.Application.CommandLineArgs(i).Replace("""", "")
                    Case 2
                        FrmTxtRnd_This = My.Application.CommandLineArgs(i)
                    Case Else

                End Select
            Next
        End If

        rtbox1Loca_This = rtbox1.Location
        ChkWorkSheetLoca_This = ChkWorkSheet.Location

        lblMK.Size = New Size(rtbox1.Width + 25, 150)
        ChkICO.BackColor = Color.Transparent

        HaveWPSInstalled_Fri = IsWPSInstalled()
        Dim appObj As String = IIf(HaveWPSInstalled_Fri, "KET.Application", "Excel.Application")
        Dim ourAppRoot As String = Strings.Left(Application.ExecutablePath, 2).ToUpper
        FzjAppDataPath_Fri = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\WPS封装机\AppData\"

        Dim allUsbDevices As Dictionary(Of String, Dictionary(Of String, String)) = GetAllUsbDeviceInfo()
        ZcYet_Fri = False

        Dim strYourSoft As String = "硬盘试用版"
        lblJQM.Location = New Point(40, 140)

        For Each UsbDevice In allUsbDevices
            Dim index As Int16 = 0
            For Each UsbDeviceInfo In UsbDevice.Value
                index += 1
                Select Case index
                    Case 1 '盘符
                        If UsbDeviceInfo.Value.ToUpper = ourAppRoot Then
                            ExeInU_This = True
                            FzjAppDataPath_Fri = ourAppRoot & "\WPS封装机\AppData\"
                            strYourSoft = strYourSoft.Replace("硬盘", "U盘")
                        Else

                        End If
                    Case 3 '设备序列号
                        If ExeInU_This Then
                            ToolStripMenuItem1.Visible = False
                            制作U版ToolStripMenuItem.Visible = False
                            M_Sub.YourJQM_Fri = UsbDeviceInfo.Value
                            lblJQM.Location = New Point(376, 32)
                        End If
                End Select
            Next
            If ExeInU_This Then Exit For
        Next

        lblJQM.Text = "Machine No:" & vbCrLf & M_Sub.YourJQM_Fri

        Dim bHasCmnSyncSucc As Boolean = False

        If webnet.IsNetworkAvailable Then
            Dim rndnum As Int32
            Dim rndStr As String
            Dim TXT_AutoRegist As String

            Dim rnd As New Random(GetRandomSeedbyGuid())

            rndnum = rnd.Next(100000, 999999)
            rndStr = Format(rndnum, "000000")

            TXT_AutoRegist = "http://www.softvendor.example/user/reg/seek.asp?U=" & M_Sub.YourJQM_Fri & "&P=" & Strings.Left(CryptSeek(M_Sub.YourJQM_Fri), 60) & "&F=N&rNum=" & rndStr
            Debug.Print(TXT_AutoRegist)

            Dim TxtOrg As String = GetHtmlStr(TXT_AutoRegist)

            If TxtOrg.Contains("没有授权") Then
                M_Sub.ZcYet_Fri = False
                M_Sub.ZcYetIsEnt_Fri = False
                M_INI.addSubKey("RegistKey", "NoAuthor", "")

            ElseIf TxtOrg.ToUpper = "OUTTIME" Then
            Else
                Dim rA() As String = TxtOrg.Split(vbCrLf)
                For Each itm In rA
                    If itm.Contains("CANNOT USE THIS SOFT") Then
                        MsgBox("您已使用本软件【" & itm.Split(":")(0) & "】次，不能继续使用" & vbCrLf & "请联系客服 QQ 123456789 购买，感谢支持!", MsgBoxStyle.Exclamation, "WPS封装机" & M_Sub.YourJQM_Fri)
                        Application.Exit()
                        Exit Sub
                    End If
                    If itm.Contains("购买版本") Then
                        strYourSoft = M_Sub.ExtractChineseChars(itm).Replace("购买版本", ".")
                        bHasCmnSyncSucc = True
                    End If
                Next
            End If
        End If

        Dim YetZCFZJKey As String = Encrypt(Mid(M_Sub.YourJQM_Fri, 3, 3), 1, "") & "i" & Encrypt(M_Sub.YourJQM_Fri, 1, "") & "8m9#"

        If Not bHasCmnSyncSucc Then
            Dim UserRegKey As String = M_INI.getSubKey("RegistKey", "")
            If UserRegKey IsNot Nothing Then
                If UserRegKey = YetZCFZJKey Then
                    strYourSoft = strYourSoft.Replace("试用", "")
                    M_Sub.ZcYet_Fri = True
                End If
            End If
            If ExeInU_This Then 'U盘上检查是否是对应的序列号,如果不一致提示退出
                Dim rKey1 As String = M_Sub.CryptU(M_Sub.YourJQM_Fri)
                If rKey1 <> M_INI.getSubKey("Usf", Strings.Left(Application.ExecutablePath, 2).ToUpper & "\WPS封装机") Then
                    MsgBox("封装机所在的存储介质不符合，请确保软件安装在您购买的介质版本上。", MsgBoxStyle.Exclamation, Strings.Left(Application.ExecutablePath, 2).ToUpper)
                    Me.Close()
                    Application.Exit()
                    Exit Sub
                End If
            End If
        Else
            M_INI.addSubKey("RegistKey", YetZCFZJKey, "")
            strYourSoft = strYourSoft.Replace("试用", "")
            M_Sub.ZcYet_Fri = True

        End If

        M_Sub.SoftName_Fri = "WPS封装机" & strYourSoft & "(Ver:" & MelsaRoVer_Fri & ")"

        If strYourSoft.Contains("敬业") Then
            Dim tempjifa As String
            tempjifa = "Wps.Sta" & IIf(ExeInU_This, "Fu", "Fh")
            M_INI.addSubKey("Wps_FZJ", Encrypt(tempjifa, 1, ""), "")
            M_Sub.ZcJY_Try_Fri = True

            M_Sub.ZcYetIsEnt_Fri = False
            M_Sub.ZcYet_Fri = False

            M_Sub.FZJUserInfo_Fri = IIf(ExeInU_This, "Jy1", "Jy2") & MelsaRoVer_Fri
        End If
        If strYourSoft.Contains("专业") Then
            Dim tempjifa As String
            tempjifa = "Wps.FZJ" & IIf(ExeInU_This, "Wu", "Wh")
            M_INI.addSubKey("Wps_FZJ", Encrypt(tempjifa, 1, ""), "")

            M_Sub.FZJUserInfo_Fri = IIf(ExeInU_This, "Zy1", "Zy2") & MelsaRoVer_Fri
        End If
        If strYourSoft.Contains("企业") Then
            Dim tempjifa As String
            tempjifa = "FZJ.Ent" & IIf(ExeInU_This, "Su", "Sh")
            M_INI.addSubKey("Wps_FZJ", Encrypt(tempjifa, 1, ""), "")

            M_Sub.FZJUserInfo_Fri = IIf(ExeInU_This, "Qy1", "Qy2") & MelsaRoVer_Fri
            M_Sub.ZcYetIsEnt_Fri = True
        End If

        Me.Text = M_Sub.SoftName_Fri & " - " & IIf(HaveWPSInstalled_Fri, "WPS Office", "Microsoft Office")
        ToolTip1.ToolTipTitle = Me.Text
        Dim strICO As String = M_INI.getSubKey("LastExeIco", "")
        If strICO IsNot Nothing Then
            If strICO.Length > 0 Then
                If IO.File.Exists(strICO) Then rtIcobox1.Text = strICO
            End If
        End If

        Dim QiyongBut As String = M_INI.getSubKey("QiyongLastIco", "")
        If QiyongBut IsNot Nothing AndAlso QiyongBut.Length > 0 Then
            ChkICO.Checked = True
        Else
            ChkICO.Checked = False
        End If

        M_Sub.UserSaveAs_Fri = -1
        Dim TipWhen As String = M_INI.getSubKey("TipWhen", "")
        If TipWhen.Length > 0 Then
            M_Sub.ExeTipWhen_Fri = TipWhen
        Else
            M_Sub.ExeTipWhen_Fri = -1
        End If

        M_Sub.PicQdColor_Fri = Color.DarkGreen

        M_Sub.YourSpecialPC_Fri = "*"

        rtbox1.AllowDrop = True

        DateTimePicker1.Value = DateAdd(DateInterval.Year, 5, Now)

        ComboCS.Items.Add("不限次打开")
        For i As Int16 = 0 To 100
            ComboCS.Items.Add("限次:" + i.ToString)
        Next
        Dim GivenWordss As String = M_INI.getSubKey("GivenWds", "")
        M_Sub.GivenWords_Fri = IIf(Len(GivenWordss) = 0, "此Exe由《WPS封装机》制作，支持金山WPS、微软Office！" & vbCrLf & vbCrLf & "——2024年全新推出的《WPS封装机》——" & vbCrLf & "官网地址:http://www.softvendor.example/" & vbCrLf & "客服QQ:123456789", GivenWordss)
        M_Sub.GivenWords_Fri = M_Sub.GivenWords_Fri.Replace(vbCrLf, vbBell)

        ChkLimit.Checked = IIf(M_INI.getSubKey("EasyLmt", "") = "1", True, False)
        ChkStrict.Checked = IIf(M_INI.getSubKey("EasyStrict", "") = "1", True, False)

        If M_Sub.ZcJY_Try_Fri Then
            ComboCS.SelectedIndex = 0
        Else
            ComboCS.SelectedIndex = 6
        End If

        VisiGrpB(False)
        LetReadOnlySet()
        CmdFZJ.Image = ImageList1.Images(0)
        If Not M_Sub.ZcYet_Fri Then
            ChkLimit.Checked = True
            ChkStrict.Checked = True

            ChkLimit.Enabled = False
            ChkStrict.Enabled = False
            ComboCS.Enabled = False

            ChkCloud.Enabled = False
            DateTimePicker1.Enabled = False

            If M_Sub.ZcJY_Try_Fri Then
                ChkLimit.Checked = False
                ChkStrict.Checked = False
            End If
        Else
            If Not ChkLimit.Checked Then
                ChkStrict.Enabled = False
                ComboCS.Enabled = False
                ChkCloud.Enabled = False
                DateTimePicker1.Enabled = False

                ChkStrict.Visible = False
                ComboCS.Visible = False
                ChkCloud.Visible = False
                DateTimePicker1.Visible = False
            Else

            End If
        End If

        ChkLimit.BackColor = Color.Transparent
        ChkStrict.BackColor = Color.Transparent
        ChkCloud.BackColor = Color.Transparent
        ChkWorkSheet.BackColor = Color.Transparent
        lblMK.BackColor = Color.Transparent
        lblUrl.BackColor = Color.Transparent
        lblQQ.BackColor = Color.Transparent
        lblJQM.BackColor = Color.Transparent
        lblJQM.ForeColor = Color.ForestGreen
        PicSet.BackColor = Color.Transparent
        PicLastStep.BackColor = Color.Transparent
        PicLogin.BackColor = Color.Transparent
        PicBuy.BackColor = Color.Transparent
        PicPC.BackColor = Color.Transparent
        lblMK.Text = ""

        If rKey IsNot Nothing AndAlso IO.File.Exists(rKey) Then
            If IO.Path.GetExtension(rKey).ToLower = ".exe" Then
                lblMK.Location = New Point(rtbox1.Location.X, rtbox1.Location.Y + 17)
                CmdNextStep.Text = "还原"
                lblMK.Visible = True
                lblMK.BringToFront()

                SelectExeFile_This = rtbox1.Text
                If SelectExeFile_This IsNot Nothing Then
                    If SelectExeFile_This.Length > 0 Then
                        HuanYuanExe()
                    End If
                End If

            Else
                CmdNextStep.Text = ">>预处理(&D)"
                lblMK.Location = New Point(rtbox1.Location.X, rtbox1.Location.Y + 17)
                SelectExeFile_This = ""
                ReadandWriteSBM()
                CmdNextStep.Visible = True
            End If

            rtbox1.Text = rKey

        Else
            lblMK.Location = New Point(rtbox1.Location.X + 2, rtbox1.Location.Y + 17)
        End If

        If Action.Length > 0 Then
            ActionCS_This = Action
        End If

        loadOK = True
    End Sub

    Private Function HuanYuanExe() As Int16
        If ZcYetIsEnt_Fri Then
            Dim strTips As String
            CmdNextStep.Enabled = False
            CmdSel.Enabled = False
            strTips = ReleaseFile()
            CmdNextStep.Enabled = True
            CmdSel.Enabled = True

            lblMK.Text = strTips
            PicLastStep.Visible = True
            PicLastStep.BringToFront()

            If strTips.StartsWith("OK:") Then
                Return 1
            Else
                Return -1
            End If
        Else
            ClickPicLastStep()
            PicLastStep.Visible = False
            MsgBox("【Exe还原】功能是专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 123456789 购买，感谢支持!", MsgBoxStyle.Exclamation, "温馨提示")
            Return 0
        End If
    End Function

    Private Sub CmdNextStep_Click(sender As Object, e As EventArgs) Handles CmdNextStep.Click

        ChkWorkSheet.Text = "表"
        GrpReadOnly.Visible = False
        CmdIcoSel.Visible = False

        lblMK.Text = ""
        lblMK.Location = New Point(rtbox1.Location.X, rtbox1.Location.Y + 40)
        lblMK.Visible = True
        lblMK.BringToFront()

        If SelectExeFile_This IsNot Nothing AndAlso SelectExeFile_This.Length > 0 Then
            HuanYuanExe()
            PicLastStep.Visible = False
        Else
            If Not M_Sub.ZcYet_Fri Then
                rtIcobox1.Text = "双击此处 或 点击【选择新图标】按钮 或 拖拉图标Ico文件至此！"
            End If


            ClickPreDoIt(False)
            PicLastStep.Location = New Point(lblMK.Location.X + lblMK.Width + 1, rtbox1.Location.Y)
            PicLastStep.Visible = True
            PicLastStep.BringToFront()

        End If

    End Sub

End Class
