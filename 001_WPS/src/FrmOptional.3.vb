Imports System.Drawing.Imaging
Imports System.IO
Imports System.Management

Partial Public Class FrmOptional
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the extra folder to pack. It opens at the previous folder, or at Documents when none
    ''' is set. Cancelling leaves the current list untouched.
    ''' </summary>
    Private Sub CmdDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDir.Click
        Dim fbd As New FolderBrowserDialog
        With fbd
            .Description = "封装的同时，要同时封装的文件夹..."
            ' Len returns 0 for Nothing, so an unset path also falls through to Documents.
            If Len(ExtraFilesPath_Fri) > 0 Then
                .SelectedPath = ExtraFilesPath_Fri
            Else
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .RootFolder = Environment.SpecialFolder.Desktop
            End If
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Drive roots come back as "D:\" while ordinary folders have no trailing
                ' backslash, so this check rejects exactly the roots.
                If .SelectedPath.EndsWith("\") Then
                    MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, .SelectedPath)
                    Exit Sub
                End If
                LstFlesInDir(.SelectedPath)
            Else
                Exit Sub
            End If
        End With
    End Sub
    Private Sub FrmOptional_Load(sender As Object, e As EventArgs)
        ChangeFormIcon("pics\set.ico")
        Me.Text = FrmMain.Text + " - 封装设置"

        Dim BeepWhenExitIniVal As String = M_INI.getSubKey("BeepWhenExitExe", "")
        If BeepWhenExitIniVal IsNot Nothing AndAlso BeepWhenExitIniVal = "Y" Then
            Me.ChkNoBeepWhenExitExe.Checked = True
        Else
            Me.ChkNoBeepWhenExitExe.Checked = False
        End If
        Dim BeepWhenFZIniVal As String = M_INI.getSubKey("BeepWhenFZ", "")
        If BeepWhenFZIniVal IsNot Nothing AndAlso BeepWhenFZIniVal = "Y" Then
            Me.ChkNoBeepWhenFZ.Checked = True
        Else
            Me.ChkNoBeepWhenFZ.Checked = False
        End If
        Dim iniPicQdColor As String = M_INI.getSubKey("PicQdColorV", "")
        If iniPicQdColor IsNot Nothing AndAlso iniPicQdColor.Length > 0 Then
            ' The colour is stored as "R,G,B", so "255,128,0" gives Color.FromArgb(255, 128, 0).
            ' Fewer than three parts throws, and so does a component outside 0 to 255. A value
            ' without a comma keeps the previous PicQdColor_Fri.
            If InStr(iniPicQdColor, ",") > 0 Then
                Dim R As Integer = iniPicQdColor.Split(",")(0)
                Dim G As Integer = iniPicQdColor.Split(",")(1)
                Dim B As Integer = iniPicQdColor.Split(",")(2)
                PicQdColor_Fri = Color.FromArgb(R, G, B)
            End If
        End If
        Me.PicQdColor.BackColor = PicQdColor_Fri
    

        ' "n" prohibits save-as, while "1" and "0" pick a button. A missing key defaults to
        ' prohibited. Any other value changes nothing.
        Dim SaveAsIniVal As String = M_INI.getSubKey("UserSaveAs", "")
        If SaveAsIniVal IsNot Nothing AndAlso SaveAsIniVal.Length > 0 Then '读取ini中“另存为”的设置
            If SaveAsIniVal = "n" Then Me.ChkSaveProhi.Checked = True
            If SaveAsIniVal = "1" Then Me.RDSaveF.Checked = True
            If SaveAsIniVal = "0" Then Me.RDSaveNoF.Checked = True
        Else
            Me.ChkSaveProhi.Checked = True
        End If
        Me.RDSaveF.Enabled = Not ChkSaveProhi.Checked
        Me.RDSaveNoF.Enabled = Not ChkSaveProhi.Checked

        Dim BackUpNewIniValue As String = M_INI.getSubKey("SaveExe_ExcelFZJ", "")
        If BackUpNewIniValue Is Nothing Then
            Me.ChkBackupExe.Checked = False
        Else
            If BackUpNewIniValue = "1" Then
                Me.ChkBackupExe.Checked = True
            Else
                Me.ChkBackupExe.Checked = False
            End If
        End If

        Dim PicStartIniVal As String = M_INI.getSubKey("ErBiao4StartPic", "")
        If PicStartIniVal IsNot Nothing AndAlso PicStartIniVal = "1" Then
            Me.ChkErB4StartPic.Checked = True
        Else
            Me.ChkErB4StartPic.Checked = False
        End If

        ComboErBFont.Items.Add("黑体")
        ComboErBFont.Items.Add("宋体")
        ComboErBFont.Items.Add("仿宋体")
        ComboErBFont.Items.Add("楷体")
        ComboErBFont.SelectedIndex = 0
        Dim errfontIni As String = M_INI.getSubKey("ErBiaoFont", "")
        ' The stored value is an index into the four fonts added above, so their order defines
        ' what saved indexes mean.
        If errfontIni IsNot Nothing AndAlso Len(errfontIni) > 0 AndAlso IsNumeric(errfontIni) Then
            ComboErBFont.SelectedIndex = CInt(errfontIni)
        End If
        ' 8 is the default. A stored size outside the TrackBar's Minimum to Maximum throws
        ' ArgumentOutOfRangeException.
        Me.TrackBarErB.Value = 8
        Dim errSizeIni As String = M_INI.getSubKey("ErBiaoFontSize", "")
        If errSizeIni IsNot Nothing AndAlso Len(errSizeIni) > 0 AndAlso IsNumeric(errSizeIni) Then
            Me.TrackBarErB.Value = CInt(errSizeIni)
        End If

        Dim sYSFilesPath As String = M_INI.getSubKey("YuanSuFilesPath", "")
        If sYSFilesPath IsNot Nothing AndAlso Len(sYSFilesPath) > 0 AndAlso Directory.Exists(sYSFilesPath) Then
            addListYSu(sYSFilesPath)
        End If

        Dim ZipQdPicIniVal As String = M_INI.getSubKey("ZipQdPic", "")
        If ZipQdPicIniVal IsNot Nothing AndAlso ZipQdPicIniVal = "1" Then
            Me.ChkZipQdPic.Checked = True
        Else
            Me.ChkZipQdPic.Checked = False
        End If

        Dim BackUpNewIniValueRO As String = M_INI.getSubKey("SaveReadOnlyExe_ExcelFZJ", "")
        If BackUpNewIniValueRO IsNot Nothing AndAlso Len(BackUpNewIniValueRO) > 0 Then
            PackReadOnly_Fri = BackUpNewIniValueRO
        Else
            PackReadOnly_Fri = "0"
        End If
        ' Read-only packing overrides the save-as and backup values loaded above, so this block
        ' must stay after them.
        If PackReadOnly_Fri = "1" Then
            Me.ComboQuery.Enabled = False
            Me.ChkReadOnly.Checked = True
            Me.ChkSaveProhi.Checked = True
            Me.ChkBackupExe.Checked = False
            Me.GrpSaveAs.Enabled = False
        Else
            Me.ChkReadOnly.Checked = False
            Me.ComboQuery.Enabled = True
            Me.GrpSaveAs.Enabled = ZcYet_Fri
        End If
        '------------------exe放到哪------------------------'
        Dim IniDirNo As String = M_INI.getSubKey("ExeExtra2Dir", "")
        ' The stored folder choice is applied only when lblXlsm names an existing file. Otherwise
        ' the defaults below are set and "1:" is written back to the ini.
        If File.Exists(Me.lblXlsm.Text) Then '正常打开
            If IniDirNo IsNot Nothing AndAlso IniDirNo.Length > 0 Then
                ' The stored value is a digit that picks the folder, then ":" (box checked) or ";"
                ' (box cleared). For example "4:" selects the desktop with the box checked. Digits
                ' other than 3 to 9 select no button, and a non-digit first character makes CInt
                ' throw.
                Me.ChkSave2Where.Checked = IIf(IniDirNo.EndsWith(":"), True, False)
                Select Case CInt(Strings.Left(IniDirNo, 1))
                    Case 3
                        Me.RDMyDocu.Checked = True
                    Case 4
                        Me.RDDesktop.Checked = True
                    Case 5
                        Me.RDProgramm.Checked = True
                    Case 6
                        Me.RDThisDir.Checked = True
                    Case 7
                        Me.RDExe.Checked = True
                    Case 8
                        Me.RDLastArea.Checked = True
                    Case 9
                        Me.RDXlsmPath.Checked = True
                        Dim dName As String = Path.GetDirectoryName(Me.lblXlsm.Text)
                        If dName.EndsWith("\") Then
                            MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, dName)
                        Else
                            LstFlesInDir(dName)
                        End If
                End Select
            Else
                Me.ChkSave2Where.Checked = True
                Me.RDMyDocu.Checked = True
                Me.lblSave2Where.Tag = "1"
                M_INI.addSubKey("ExeExtra2Dir", Me.lblSave2Where.Tag.ToString & IIf(Me.ChkSave2Where.Checked, ":", ";"), "")
            End If
        Else '直接读取可以执行文件
            Me.ChkSave2Where.Checked = True
            Me.RDMyDocu.Checked = True
            Me.lblSave2Where.Tag = "1"
            M_INI.addSubKey("ExeExtra2Dir", Me.lblSave2Where.Tag.ToString & IIf(Me.ChkSave2Where.Checked, ":", ";"), "")

        End If
        '-----------------------------exe标题-------------------------'
        Dim ExeBTIniVal As String = M_INI.getSubKey("ExeBiaotiStr", "")
        If ExeBTIniVal IsNot Nothing AndAlso Len(ExeBTIniVal) > 0 Then
            Me.TxtExeBiaoti.Text = ExeBTIniVal
        Else
            Me.TxtExeBiaoti.Text = Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If

        ' When ZcYet_Fri is false, the title always comes from the main form's file name and the
        ' stored choice is ignored. HowShowExeBT_Fri is a letter, a colon, then the payload:
        ' "D:\x\Book1.xlsm" gives "a:Book1".
        If Not ZcYet_Fri Then
            Me.RdBTa.Checked = True
            HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
            Me.TxtExeBiaoti.Enabled = False
        Else
            Dim ExeBTwhichIniVal As String = M_INI.getSubKey("ExeBiaoti", "")
            If ExeBTwhichIniVal IsNot Nothing AndAlso Len(ExeBTwhichIniVal) > 0 Then
                Select Case Strings.Left(ExeBTwhichIniVal, 1)
                    Case "b"
                        Me.RdBTb.Checked = True
                        HowShowExeBT_Fri = "b:"
                        Me.TxtExeBiaoti.Enabled = False
                    Case "c"
                        Me.RdBTc.Checked = True
                        HowShowExeBT_Fri = "c:" + Me.TxtExeBiaoti.Text
                        Me.TxtExeBiaoti.Enabled = True
                    Case Else
                        Me.RdBTa.Checked = True
                        HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                        Me.TxtExeBiaoti.Enabled = False
                End Select
            Else
                Me.RdBTa.Checked = True
                HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                Me.TxtExeBiaoti.Enabled = False
            End If
        End If
        '-----------------------------exe标题二-------------------------'
        Dim ExeBT2IniVal As String = M_INI.getSubKey("ExeBiaotiStr2", "")
        If ExeBT2IniVal IsNot Nothing AndAlso Len(ExeBT2IniVal) > 0 Then
            Me.TxtExeBiaoti2.Text = ExeBT2IniVal
        Else
            Me.TxtExeBiaoti2.Text = Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If Not ZcYet_Fri Then
            Me.RdBTa2.Checked = True
            HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
            Me.TxtExeBiaoti2.Enabled = False
        Else
            Dim ExeBT2whichIniVal As String = M_INI.getSubKey("ExeBiaoti2", "")
            If ExeBT2whichIniVal IsNot Nothing AndAlso Len(ExeBT2whichIniVal) > 0 Then
                ' The second title also accepts "d". Unknown letters fall back to "a".
                Select Case Strings.Left(ExeBT2whichIniVal, 1)
                    Case "b"
                        Me.RdBTb2.Checked = True
                        HowShowExeBT2_Fri = "b:"
                        Me.TxtExeBiaoti2.Enabled = False
                    Case "c"
                        Me.RdBTc2.Checked = True
                        HowShowExeBT2_Fri = "c:" + Me.TxtExeBiaoti2.Text
                        Me.TxtExeBiaoti2.Enabled = True
                    Case "d"
                        Me.RdBTd2.Checked = True
                        HowShowExeBT2_Fri = "d:"
                        Me.TxtExeBiaoti2.Enabled = False
                    Case Else
                        Me.RdBTa2.Checked = True
                        HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                        Me.TxtExeBiaoti2.Enabled = False
                End Select
            Else
                Me.RdBTa2.Checked = True
                HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                Me.TxtExeBiaoti2.Enabled = False
            End If
        End If
        '-----------标签原素---------------

        Dim YSIniVal As String = M_INI.getSubKey("ChkYuanSu", "")
        If YSIniVal IsNot Nothing AndAlso YSIniVal = "1" Then
            Me.ChkYuanSu.Checked = True
        Else
            Me.ChkYuanSu.Checked = False
        End If
        Dim YSiniVal2 As String = M_INI.getSubKey("YourYuanSu_Text", "")
        If YSiniVal2 IsNot Nothing AndAlso Len(YSiniVal2) > 0 Then
            ' The ini keeps this as one line with tabs in place of line breaks. They are turned
            ' back into line breaks here.
            Me.TxtYuanSu.Text = YSiniVal2.Replace(vbTab, vbCrLf)
        Else
            Me.TxtYuanSu.Text = "图标③|" & vbCrLf &
                        "帮助④|www.packager.example/WPS/" & vbCrLf &
                        "继续⑤|" & vbCrLf &
                        "改密⑥|" & vbCrLf &
                        "链接⑦|www.packager.example"
        End If
        Me.CmdSelYUanSu.Enabled = Me.ChkYuanSu.Checked
        Me.TxtYuanSu.Enabled = Me.ChkYuanSu.Checked
        Me.LstYuanSu.Enabled = Me.ChkYuanSu.Checked

        Dim AvaPSDIniVal As String = M_INI.getSubKey("Ava_qdPsd", "")
        If AvaPSDIniVal IsNot Nothing AndAlso Len(AvaPSDIniVal) > 0 Then
            If AvaPSDIniVal = "1" Then
                Me.ChkQyPSD.Checked = True
            Else
                Me.ChkQyPSD.Checked = False
            End If
        Else
            Me.ChkQyPSD.Checked = False
        End If
        Me.RdPsdOnly.Enabled = Me.ChkQyPSD.Checked
        Me.RdPsdNmMM.Enabled = Me.ChkQyPSD.Checked
        Dim qdPsdIniVal As String = M_INI.getSubKey("qdPsd", "")
        If qdPsdIniVal Is Nothing Then
        Else
            Me.TxtPsd1.Text = Decrypt(qdPsdIniVal, "")
            Me.TxtPsd2.Text = Me.TxtPsd1.Text
        End If
        qdPsdIniVal = M_INI.getSubKey("qdPsdChk", "")
        If qdPsdIniVal Is Nothing Then
            Me.RdPsdOnly.Checked = False
            Me.TxtPsd1.Enabled = False
            Me.TxtPsd2.Enabled = False
        Else
            If qdPsdIniVal = "Y" Then
                Me.RdPsdOnly.Checked = True
                Me.TxtPsd1.Enabled = True
                Me.TxtPsd2.Enabled = True
            Else
                Me.RdPsdOnly.Checked = False
                Me.TxtPsd1.Enabled = False
                Me.TxtPsd2.Enabled = False
            End If
        End If
        ' These two lines replace the enabled state set from qdPsdChk just above. The password
        ' boxes end up following ChkQyPSD through RdPsdOnly.Enabled.
        Me.TxtPsd1.Enabled = Me.RdPsdOnly.Enabled
        Me.TxtPsd2.Enabled = Me.RdPsdOnly.Enabled
        Dim LoginPsdComboIniValue As String = M_INI.getSubKey("qdLoginPsdChkCombo", "")
        If LoginPsdComboIniValue IsNot Nothing AndAlso LoginPsdComboIniValue = "Y" Then
            Me.ChkQyPSDCombo.Checked = True
        Else
            Me.ChkQyPSDCombo.Checked = False
        End If
        Dim qdPsdLoginIniVal As String = M_INI.getSubKey("qdLoginPsdChk", "")
        ' Any non-empty qdLoginPsdChk value re-enables RdPsdNmMM, overriding the enable taken from
        ' ChkQyPSD above.
        If qdPsdLoginIniVal IsNot Nothing AndAlso Len(qdPsdLoginIniVal) > 0 Then
            Me.RdPsdNmMM.Enabled = True
            If qdPsdLoginIniVal = "Y" Then
                ' The dictionary is cleared first, so pairs from an earlier load do not linger.
                ' The file is read only when the stored path exists.
                DicLoginPsdPair_Fri.Clear()
                Dim PsdPath As String = M_INI.getSubKey("SetLoginDicPath", "")
                If PsdPath IsNot Nothing AndAlso Len(PsdPath) > 0 Then
                    If File.Exists(PsdPath) Then
                        Call FuckLoginDic(PsdPath)
                    End If
                End If
                Me.RdPsdNmMM.Checked = True
                Me.CmdSelPsdTxt.Enabled = True
            Else
                Me.RdPsdNmMM.Checked = False
                Me.CmdSelPsdTxt.Enabled = False
            End If
        Else
            Me.RdPsdNmMM.Checked = False
            Me.RdPsdNmMM.Enabled = False
        End If
        ComboLongSide.Items.Add("01.维持原大")
        ComboLongSide.Items.Add("02.软件默认")
        ' Indexes 0 and 1 are the two fixed entries. Then i = 1 gives "03.长边<=500" and i = 31
        ' gives "33.长边<=2000", so a stored index must be 0 to 32.
        For i As Int16 = 1 To 31
            ComboLongSide.Items.Add((i + 2).ToString("00") + ".长边<=" & 450 + i * 50)
        Next
        Dim LongSideInfIniVal As String = M_INI.getSubKey("qdPicLongSide", "")
        If LongSideInfIniVal IsNot Nothing AndAlso Len(LongSideInfIniVal) > 0 Then
            ComboLongSide.SelectedIndex = CInt(LongSideInfIniVal)
        Else
            ComboLongSide.SelectedIndex = 0
        End If
        Me.ComboQuery.Items.Add("1.退出时询问")
        Me.ComboQuery.Items.Add("2.退出时不询问+保存")
        Me.ComboQuery.Items.Add("3.退出时不询问+不保存")
        Dim DelXlsmRegIniVal As String = M_INI.getSubKey("QueryExitExe", "")
        If DelXlsmRegIniVal IsNot Nothing AndAlso Len(DelXlsmRegIniVal) > 0 Then
            ' The stored index must be 0 to 2, matching the three entries.
            ComboQuery.SelectedIndex = CInt(DelXlsmRegIniVal)
        Else
            ComboQuery.SelectedIndex = 0
        End If
        Dim PSDWKIniVal As String = M_INI.getSubKey("qdPsdWk", "")
        If PSDWKIniVal IsNot Nothing AndAlso Len(PSDWKIniVal) > 2 Then
            PassWordWK_Fri = Decrypt(PSDWKIniVal, "")
            ' Mid keeps characters 2 through Len-1 of the decrypted text, so "#abc#" becomes
            ' "abc". The length check applies to the stored value, not to the decrypted one.
            PassWordWK_Fri = Mid(PassWordWK_Fri, 2, Len(PassWordWK_Fri) - 2)
        Else
            PassWordWK_Fri = ""
        End If
        Me.TxtPSDWk.Text = PassWordWK_Fri
        '——开始加密（sheet）
        Dim shtPSD_Read As String = M_INI.getSubKey("qdPsdSht", "")
        If shtPSD_Read IsNot Nothing AndAlso Len(shtPSD_Read) > 2 Then
            PassWordSht_Fri = Decrypt(shtPSD_Read, "")
            PassWordSht_Fri = Mid(PassWordSht_Fri, 2, Len(PassWordSht_Fri) - 2)
        Else
            PassWordSht_Fri = ""
        End If
        Me.TxtPSDSht.Text = PassWordSht_Fri

        Dim wps_Cloud_Disk_A As String = M_INI.getSubKey("WPS_Cloud_Disk.A", "")
        If wps_Cloud_Disk_A IsNot Nothing AndAlso Len(wps_Cloud_Disk_A) > 2 Then
            Me.txtWangP1.Text = wps_Cloud_Disk_A
        Else
            Me.txtWangP1.Text = "WPS云盘"
        End If
        Dim wps_Cloud_Disk_Aa As String = M_INI.getSubKey("WPS_Cloud_Disk.Aa", "")
        If wps_Cloud_Disk_Aa IsNot Nothing AndAlso Len(wps_Cloud_Disk_Aa) > 2 Then
            Me.txtWangP2.Text = wps_Cloud_Disk_Aa
        Else
            Me.txtWangP2.Text = "共享文件夹"
        End If
        ' The embedded picture is written as PNG data under the name welcome.jpg. If that save
        ' fails, an existing welcome.jpg is copied to the start-picture path instead.
        Dim NewPicpath As String = Path.GetDirectoryName(Application.ExecutablePath) + "\pics"
        Dim pic1111 As String = Path.Combine(NewPicpath, "welcome.jpg")
        Dim bjFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\Packaged_files\tmp\"
        If Not Directory.Exists(bjFolder) Then Directory.CreateDirectory(bjFolder)
        Dim StatPic As String = bjFolder + "start_pic.jpg"
        Try '以防在2007无法读取高版本系统的RES图片，故采用。
            My.Resources.myface.Save(pic1111, ImageFormat.Png)
        Catch ex As Exception
            File.Copy(pic1111, StatPic, True)
        End Try

        ToolTip1.ToolTipTitle = FrmMain.Text

        ' Without ZcYet_Fri, the protection options are off. Outside the trial state, the start
        ' picture is forced on, using the default image at size index 2 ("03.长边<=500").
        If Not ZcYet_Fri Then
            Me.ChkNoCopyRange.Enabled = False
            Me.ChkVBE.Enabled = False
            Me.ChkNoCopyRange.Checked = False
            Me.ChkPic.Enabled = False
            Me.CmdSelPic.Enabled = False
            If ZcJY_Try_Fri Then
                Me.ChkPic.Checked = False
            Else
                Me.ChkPic.Checked = True
                File.Copy(pic1111, StatPic, True)
                Me.ComboLongSide.SelectedIndex = 2
            End If
            Me.GrpQuery.Enabled = False
            Me.CmdSelPic.Enabled = False
            Me.CmdSelPic.Visible = False
            Me.ComboLongSide.Visible = False
            Me.PicQdColor.Visible = True
            ShowPic(StatPic)
        Else
            Me.ChkVBE.Enabled = True
            If StatPic Is Nothing Then
                Me.ChkPic.Checked = False
                Me.CmdSelPic.Enabled = False
                File.Copy(pic1111, StatPic, True)
            Else
                If StatPic.Length = 0 Then
                    StatPic = pic1111
                End If
                ' A missing start picture is replaced by a copy of welcome.jpg before ShowPic
                ' reads it.
                If Not File.Exists(StatPic) Then
                    Me.ChkPic.Checked = False
                    Me.CmdSelPic.Enabled = False
                    File.Copy(pic1111, StatPic, True)
                End If
            End If
            ShowPic(StatPic)
            Dim qdPicChkIniVal As String = M_INI.getSubKey("qdPicChk", "")
            If qdPicChkIniVal IsNot Nothing AndAlso qdPicChkIniVal = "1" Then
                Me.ChkPic.Checked = True
            Else
                Me.ChkPic.Checked = False
            End If
            Me.CmdSelPic.Enabled = Me.ChkPic.Checked
            Me.CmdSelPic.Visible = Me.ChkPic.Checked
            Me.ComboLongSide.Visible = Me.ChkPic.Checked
            Me.PicQdColor.Visible = Not Me.ChkPic.Checked

            Dim noVBEiniValue As String = M_INI.getSubKey("NoShowVBE", "")
            If noVBEiniValue IsNot Nothing AndAlso noVBEiniValue = "1" Then
                Me.ChkVBE.Checked = True
            Else
                Me.ChkVBE.Checked = False
            End If
            Dim noRangeCopyIniValue As String = M_INI.getSubKey("NoRangeCopy", "")
            If noRangeCopyIniValue IsNot Nothing AndAlso noRangeCopyIniValue = "1" Then
                Me.ChkNoCopyRange.Checked = True
            Else
                Me.ChkNoCopyRange.Checked = False
            End If
            Me.GrpQuery.Enabled = True
        End If
        ' Decided last, this replaces the GrpSaveAs enabled state set by the read-only block
        ' above. The group is usable only when both ZcYet_Fri and HaveVBACODE_Fri are true.
        If Not ZcYet_Fri Or Not HaveVBACODE_Fri Then
            Me.GrpSaveAs.Enabled = False
        Else
            Me.GrpSaveAs.Enabled = True
        End If
        Me.GrpSaveAs.Visible = ZcYet_Fri
        ' With PicImg as parent, the Transparent background shows PicImg's image, and Location
        ' becomes relative to PicImg.
        PicPlus.Parent = PicImg
        PicPlus.BackColor = Color.Transparent
        PicPlus.BringToFront()

        ' The values are stored as "left,top" fractions of PicImg's size. With the defaults and a
        ' 500x300 PicImg, the first mark sits at 200,195 and the second at 200,105.
        Dim POSifny As String = M_INI.getSubKey("qdPicLT", "")
        If POSifny IsNot Nothing AndAlso POSifny.Length > 0 Then
            QDPicL_This = POSifny.Split(",")(0)
            QDPicT_This = POSifny.Split(",")(1)
        Else
            QDPicL_This = 0.4
            QDPicT_This = 0.65
        End If

        Dim POSifny2 As String = M_INI.getSubKey("qdPicLT2", "")
        If POSifny2 IsNot Nothing AndAlso POSifny2.Length > 0 Then
            QDPicL2_This = POSifny2.Split(",")(0)
            QDPicT2_This = POSifny2.Split(",")(1)
        Else
            QDPicL2_This = 0.4
            QDPicT2_This = 0.35
        End If

        If Me.RDSecondBiao.Checked Then
            Me.PicPlus.Location = New Point(PicImg.Width * QDPicL2_This, PicImg.Height * QDPicT2_This)
        Else
            Me.PicPlus.Location = New Point(PicImg.Width * QDPicL_This, PicImg.Height * QDPicT_This)
        End If

        Dim RegIniValue As String = M_INI.getSubKey("ExeRegistWho", "")
        If RegIniValue IsNot Nothing AndAlso RegIniValue = "B" Then
            RDRegistWhoB.Checked = True
        Else
            RDRegistWhoA.Checked = True
        End If

        Dim ExtraDirIniVal As String = M_INI.getSubKey("ExtraDir", "")
        If ExtraDirIniVal IsNot Nothing AndAlso Directory.Exists(ExtraDirIniVal) Then
            ExtraFilesPath_Fri = ExtraDirIniVal
            Me.ChkDir.Text = ExtraFilesPath_Fri
            M_INI.addSubKey("ExtraDir", ExtraFilesPath_Fri, "")
            Me.ListBox1.Items.Clear()


            Dim nowExeName As String = lblXlsm.Text
            Dim tmp2 As Integer
            Dim fies() As String = Directory.GetFiles(ExtraFilesPath_Fri, "*.*", SearchOption.AllDirectories)
            ' Excluded from the list: the workbook itself, the same name with ".xlsm" appended,
            ' and a same-named .exe beside it. For "D:\a\Book.xlsm" these are "D:\a\Book.xlsm",
            ' "D:\a\Book.xlsm.xlsm" and "D:\a\Book.exe". List.Contains compares case-sensitively.
            Dim filesList As New List(Of String) From {nowExeName, nowExeName + ".xlsm", Path.GetDirectoryName(nowExeName) + "\" + Path.GetFileNameWithoutExtension(nowExeName) + ".exe"}
            For Each fi As String In fies
                tmp2 += 1
                If File.Exists(fi) Then
                    If Not filesList.Contains(fi) Then
                        ' Entries are shown relative to the extra folder. ListBox1.Tag keeps the
                        ' folder so full paths can be rebuilt.
                        Me.ListBox1.Items.Add(fi.Replace(ExtraFilesPath_Fri, ""))
                    End If
                End If
            Next
            ListBox1.Tag = ExtraFilesPath_Fri
        Else
            ExtraFilesPath_Fri = 0
        End If
        Dim ExtraDirChkIniVal As String = M_INI.getSubKey("ExtraDirChk", "")
        If ExtraDirChkIniVal IsNot Nothing AndAlso ExtraDirChkIniVal = "1" Then
            Me.ChkDir.Checked = True
        Else
            Me.ChkDir.Checked = False
        End If
        ' Every control in GrpMoreFles follows ChkDir. ChkDir is re-enabled afterwards so it stays
        ' usable if it sits in the group.
        For Each Ctrl As Control In GrpMoreFles.Controls
            Ctrl.Enabled = Me.ChkDir.Checked
        Next
        Me.ChkDir.Enabled = True
        If lblHide.Text = "9" Then
            ClickJixu()
        End If
        LoadOK = True
    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is only hidden, so the instance and its control state
    ''' survive. Settings are saved on every close. Load does not run again on the next Show.
    ''' </summary>
    Private Sub FrmOptional_FormClosing(sender As Object, e As FormClosingEventArgs)
        e.Cancel = True
        SaveSetWhenHide()
        Me.Hide()
    End Sub
End Class
