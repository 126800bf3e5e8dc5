Imports System.Threading
Imports System.Runtime.InteropServices
Imports ZALRINEX.M_Sub
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class FrmZALRINEX
    Dim JianQieBan As New MyMoniJQBan
    Private WB_This As Object
    Dim ExcelBiaoTiGuard_This, BuChongInfo() As String
    Dim NoCopyRange_This As Boolean
    Dim DateToday_This As String
    Dim FrmClosed_This As Boolean
    Dim HuaZF_This As String
    Dim LenofExe_This As Long
    Dim CanUsePC_This As String
    Dim EXE_PID As String
    Dim XLS_HWND As String
    Dim XlmainHwndWhenOpen_This As Integer
    Dim jsqMilSecond_This As Short
    Dim lastDisk_This As String
    Dim ExtraPath_This, ExtraCap_This As String
    Dim MainRndStr_This As String
    Dim InProtectedHua9_This As Boolean
    Dim OriXlsmName_This As String
    Dim SendGuardPara_This As Boolean
    Dim IsGuardParaWorking_This As Boolean
    Dim LoadOK As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Function GetActiveWindowInfo(ByVal given_handle As IntPtr) As String
        Dim handle As IntPtr = given_handle
        If given_handle = IntPtr.Zero Then
            handle = GetForegroundWindow()
        End If

        If handle = IntPtr.Zero Then
            Return String.Empty
        End If

        Dim classNameBuff As New StringBuilder(256)
        Dim windowTextBuff As New StringBuilder(256)
        Dim classNameLen As Integer = GetClassName(handle, classNameBuff, classNameBuff.Capacity)
        If classNameLen > 0 Then
            classNameBuff.Length = classNameLen
            Dim windowTextLen As Integer = GetWindowText(handle, windowTextBuff, windowTextBuff.Capacity)
            If windowTextLen > 0 Then
                windowTextBuff.Length = windowTextLen
                Return String.Format("{0}/{1}", classNameBuff.ToString(), windowTextBuff.ToString())
            End If
        End If

        Return String.Empty
    End Function

    Private Sub SendKeyPressWithoutIME(ByVal key As String)
        Dim imcHandle As IntPtr = MSub.ImmGetContext(IntPtr.Zero)
        Try
            ImmSetOpenStatus(imcHandle, False)
            SendKeys.SendWait(key)
        Finally
            ImmReleaseContext(IntPtr.Zero, imcHandle)
        End Try
    End Sub
    Private Sub ToggleNumLock()
        keybd_event(&H90, 0, 0, IntPtr.Zero)
        keybd_event(&H90, 0, &H2, IntPtr.Zero)
    End Sub

    Private Sub FrmZALRINEX_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FrmClosed_This = True
        If ImGuarder_Fri Then Exit Sub
        Dim xxx1 As Integer
        Dim lngHwndTitle As Long
        Dim strClassName As String = Nothing
        xxx1 = FindWindow(strClassName, ExcelBiaoTiGuard_This)
        If xxx1 = 0 Then Exit Sub

        strClassName = ExcelBiaoTiGuard_This & "Q"
        lngHwndTitle = SetWindowText(xxx1, strClassName)

    End Sub

    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Private Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Long, ByRef lpRect As RECT) As Integer

    Private Function FindAndCloseOpiWindow(parentWindow As IntPtr) As Boolean
        Dim classNamea As IntPtr = IntPtr.Zero
        Dim windowName As IntPtr = IntPtr.Zero
        Dim targetWindow As IntPtr = FindWindowEx(classNamea, windowName, Nothing, "选项")
        If Not targetWindow = IntPtr.Zero Then
            Dim sb = New System.Text.StringBuilder(256)
            If GetClassName(targetWindow, sb, sb.Capacity) > 0 Then
                Dim targetClassNames As List(Of String) = New List(Of String)
                targetClassNames.Add("bosa_sdm_XL9")
                targetClassNames.Add("QWidget")
                Dim currentClassName As String = sb.ToString()
                If targetClassNames.Contains(currentClassName) Then
                    Dim parent As IntPtr = GetParent(targetWindow)
                    Dim parentSb = New System.Text.StringBuilder(256)
                    GetClassName(parent, parentSb, parentSb.Capacity)
                    Dim parentClassName As String = parentSb.ToString()
                    If parentClassName.Contains("XLMAIN") Then
                        PostMessage(targetWindow, &H10, IntPtr.Zero, IntPtr.Zero)
                        Return True
                    End If
                End If
            End If


        End If
        Return False
    End Function

    Private Shared Function GetRandomSeedbyGuid() As Integer
        Return Guid.NewGuid().GetHashCode()
    End Function

    Private Function MakeAddinfo() 'As String
        Dim AllJQ_str As String = ""
        For Each key As String In AllJQ_CS_Fri.Keys
            Dim value As String = AllJQ_CS_Fri(key)
            If key = YourJQM_Fri Then
                AllJQ_str += key + "/" & IIf(ZCYet_Fri And IsBendi_Fri, "-9999\", IIf(key = YourJQM_Fri, (1 + CInt(value)).ToString, value) & "\")
            Else
                AllJQ_str += key + "/" + value + "\"
            End If
        Next
        AllJQ_str += "|"
        For Each key As String In AllJQ_TM_Fri.Keys
            Dim value As String = AllJQ_TM_Fri(key)
            If key = YourJQM_Fri Then
                AllJQ_str += key + "/" & IIf(ZCYet_Fri And IsBendi_Fri, "1970-01-01 00:00:01", IIf(CDate(value) > Now, value, Now.ToString("yyyy-MM-dd HH:mm:ss"))) & "\"
            Else
                AllJQ_str += key + "/" + value + "\"
            End If
        Next
        Return BuChongInfo(0) + "|" + BuChongInfo(1) + "|" + BuChongInfo(2) + "|" + BuChongInfo(3) + "|" &
             GetHarddiskSn() & "|" & BuChongInfo(5) & "|" & BuChongInfo(6) & "|" & BuChongInfo(7) & "|" & AllJQ_str & "|" & CanUsePC_This & "|" & GivenWords_Fri & "|" & YourPassword_Fri & "|" & ExeReadOnly_Fri & "|" &
             UserSaveDo_Fri & "|" & ExeTipWhen_Fri & "|" & NoShowVBE_Fri & "|" & NoCopyRange_Fri & "|" & "(" & PassWordWK_Fri & ")|" & "(" & PassWordSht_Fri & ")|" & WPS_Cloud_DiskStrA_Fri & "|" & WPS_Cloud_DiskStrAa_Fri & "|" &
             ExitQuery_Fri & "|" & ExcelMainFileWithVBABas_Fri & "|" & StartPicSize_Fri & "|" & NoBeepWhenExitExe_Fri & "|" & LoginPassWord_Fri & "|" & PicQdColorValue_Fri & "|" & HowShowExeBT_Fri & "|" &
             HowShowExeBT2_Fri & "|" & ExeWinFstIco_Fri & "|" & HelpClickFileWeb_Fri & "|" & HaveJSACODE_Fri & "|" & FatZALRINEXInfo_Fri & "|" & IIf(UserQyPSDCombo_Fri, "1", "0") & "|" & ExeInGroup_Fri & "|"
    End Function

    '方法： Excel(新格式)
    Private Function ReDabao(outFile As String, IsClose As Boolean, fromWhere As String) As String
        Try
            If Not IO.File.Exists(ExcelMainFile_Fri) Then Return "Err:MainXls Lost!"

            Dim AddInfo As String = MakeAddinfo()

            Dim fileExe = YourExePath_Fri
            '导入那个Exe
            Dim fs As New FileStream(fileExe, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim bis(LenofExe_This - 1) As Byte
            fs.Read(bis, 0, bis.Length)
            fs.Flush()
            My.Computer.FileSystem.WriteAllBytes(outFile, bis, True)

            Dim DicSpecName As New Dictionary(Of String, String)         '指定后缀
            Dim arr2pack As New List(Of String)
            Dim oriFileNm As String = ""    '原始临时文件
            Dim backFileNM As String = ""   '新的，打包回头的文件
            If IsClose Then
                DicSpecName(ExcelMainFile_Fri) = "1:" & OriXlsmName_This
                arr2pack.Add(ExcelMainFile_Fri)
            Else
                oriFileNm = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\WPS_FZJ\" & HuaZF_This
                If Not Directory.Exists(oriFileNm) Then Directory.CreateDirectory(oriFileNm)
                backFileNM = oriFileNm & "\" & OriXlsmName_This
                ExcelApp_Fri.ActiveWorkbook.SaveCopyAs(backFileNM)
                DicSpecName(ExcelMainFile_Fri) = "1:" & OriXlsmName_This
                arr2pack.Add(backFileNM)
            End If

            If StartPic_Fri IsNot Nothing Then
                DicSpecName(StartPic_Fri) = "2:" & StartPicPsdPos_Fri
                arr2pack.Add(StartPic_Fri)
            End If


            '未来额外文件
            '设立 D盘遍历
            Dim arrFilesFromLastD() As String = Nothing
            arrFilesFromLastD = System.IO.Directory.GetFiles(ExceltempPath_Fri, "*.*", SearchOption.AllDirectories).ToArray()
            '针对已经制作的临时目录Doc版本
            Dim DirName_LastD2Save As String = "?包括特殊目录!"
            If ExtraPath_This IsNot Nothing Then
                DirName_LastD2Save = Mid(ExtraPath_This, 3)
            End If
            For Each fx As String In arrFilesFromLastD
                '本地文件制作
                If Strings.Left(Path.GetFileName(fx), 2) = "~$" Then Continue For
                If IO.File.Exists(fx) And Not DicSpecName.ContainsKey(fx) Then
                    If fx.Contains(DirName_LastD2Save) Then Continue For
                    DicSpecName(fx) = Strings.Left(ExtraPath_This, 2) & fx.Replace(ExceltempPath_Fri, "")
                    arr2pack.Add(fx)
                End If
            Next


            '设立 D盘遍历------釜底抽薪
            Dim ZipdElPaths As New List(Of String)
            If ExtraPath_This IsNot Nothing Then
                Dim arrFilesFromLastD2() As String = Nothing
                arrFilesFromLastD2 = System.IO.Directory.GetFiles(DirName_LastD2Save, "*.*", SearchOption.AllDirectories).ToArray()
                '本地文件制作
                For Each fx As String In arrFilesFromLastD2
                    If Strings.Left(Path.GetFileName(fx), 2) = "~$" Then Continue For
                    If IO.File.Exists(fx) And Not DicSpecName.ContainsKey(fx) Then
                        DicSpecName(fx) = Strings.Left(ExtraPath_This, 2) & ExtraCap_This & "\" & fx.Replace(DirName_LastD2Save, "")
                        arr2pack.Add(fx)
                    End If
                Next
                ZipdElPaths.Add(Mid(ExtraPath_This, 3))
            End If
            Dim PanBianFlag As Boolean = IIf(Mid(ExtraPath_This, 2, 1) = ":", True, False)

            Dim ForWhatInfo As String = ""
            Dim lnglen As Long = LenofExe_This

            For vi As Integer = 0 To arr2pack.Count - 1
                Application.DoEvents()
                Debug.Print("正在打包" & vbCrLf & (vi + 1).ToString & "/" & arr2pack.Count.ToString & vbCrLf & IO.Path.GetFileName(arr2pack(vi)) & "..")
                Dim nmi As String = arr2pack(vi).Replace(vbCrLf, "").Replace(vbLf, "")
                If nmi.Length > 0 Then
                    Dim ExThisFile As String = IO.Path.GetExtension(nmi)
                    Dim Newdir_ThisFileBak = IO.Path.GetDirectoryName(nmi)

                    ZipdElPaths.Add(Newdir_ThisFileBak)

                    Dim fsx As New FileStream(nmi, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Dim lenth As ULong = fsx.Length
                    Dim post2fn As Short = GetNewConstLen(lenth)
                    Dim lenLast As Long = lenth Mod ConstfsLen_Fri
                    Dim jjj As Integer = 0
                    If lenth > ConstfsLen_Fri Then
                        Dim intz As Integer = Int(lenth / ConstfsLen_Fri) - 1
                        For jjj = 0 To intz
                            Dim bs(ConstfsLen_Fri - 1) As Byte
                            fsx.Seek(jjj * ConstfsLen_Fri, SeekOrigin.Begin)
                            Debug.Print("-->正在打包" & nmi)
                            fsx.Read(bs, 0, bs.Length)
                            Array.Reverse(bs)
                            fsx.Flush()
                            My.Computer.FileSystem.WriteAllBytes(outFile, bs, True)

                        Next
                    Else
                        lenLast = lenth
                    End If
                    fsx.Seek(jjj * ConstfsLen_Fri, SeekOrigin.Begin)

                    If lenLast > 0 Then
                        Dim bsLast(lenLast - 1) As Byte
                        Debug.Print("-->正在打包" & nmi)
                        fsx.Read(bsLast, 0, bsLast.Length)
                        Array.Reverse(bsLast)
                        fsx.Flush()
                        My.Computer.FileSystem.WriteAllBytes(outFile, bsLast, True)
                    End If
                    Dim fileName = nmi.Replace(Newdir_ThisFileBak, "")
                    Dim fileSpec As String = fileName


                    If DicSpecName.ContainsKey(nmi) Then
                        fileSpec = DicSpecName(nmi)
                    Else
                        fileSpec = Strings.Left(fileSpec, InStrRev(fileSpec, ".") - 1)
                    End If
                    ForWhatInfo += fileSpec & vbTab & lnglen.ToString & vbTab & lenth.ToString & CovertNumto30(post2fn) & vbTab & ExThisFile & "!"
                    lnglen += lenth
                    fsx.Close()

                    If IsClose Then
                        Try
                            If Newdir_ThisFileBak.Contains(ExceltempPath_Fri) Then
                                IO.File.Delete(nmi)
                            Else
                                If PanBianFlag Then
                                    IO.File.Delete(nmi)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        If backFileNM = nmi Then
                            IO.File.Delete(backFileNM)
                            Directory.Delete(oriFileNm)
                        End If
                    End If
                End If
            Next
            ForWhatInfo += AddInfo
            Dim txtEnc As String = Encrypt(ForWhatInfo)
            Dim lentxtEnc = Len(txtEnc).ToString
            Dim LenStr20 As String = ""
            For jji As Short = 0 To 20 - Len(lentxtEnc) - 1
                LenStr20 += "0"
            Next
            LenStr20 = Covert10toNum(LenStr20 & lentxtEnc) & "Z0Q4"
            My.Computer.FileSystem.WriteAllBytes(outFile, System.Text.Encoding.ASCII.GetBytes(txtEnc & LenStr20), True)
            fs.Close()

            Dim fi As New IO.FileInfo(outFile)
            If IsClose Then '就是保存了~将清除exceltepPath目录下面的文件……~井号意味着临时目录假设
                '指定的清除文件夹
                If ZipdElPaths.Count > 0 Then
                    ZipdElPaths.Sort()
                    ZipdElPaths.Reverse()
                    For Each pathxxx As String In ZipdElPaths
                        If IO.Directory.Exists(pathxxx) Then
                            Try
                                If pathxxx.Contains(ExceltempPath_Fri) Then
                                    IO.Directory.Delete(pathxxx)
                                Else
                                    If PanBianFlag Then
                                        IO.Directory.Delete(pathxxx)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If
                If DontWrite2Exe_Fri Then
                    IO.File.Delete(outFile)
                End If
            Else
                ExcelApp_Fri.Application.StatusBar = "文件已备份：" & outFile
            End If
            Return "OK|" & fi.Length.ToString & "|" & outFile
        Catch ex As Exception
            Return "Err:" & ex.Message
        End Try
    End Function

    Private Function TrimDT(inputStr As String) As String
        inputStr = inputStr.Replace("\", "/").Replace("-", "/")
        Dim arr = inputStr.Split(" ")
        Dim sz As String = ""
        Dim nnn As Short
        For ii As Short = 0 To arr.Length - 1
            If Len(arr(ii).Trim) > 0 Then
                nnn += 1
                If nnn = 2 Then
                    sz += " " & arr(ii).Trim
                Else
                    sz += arr(ii).Trim
                End If

            End If
        Next
        Dim dt1 As String = ""
        For jjj As Short = 1 To Len(sz)
            Dim jjjs = Mid(sz, jjj, 1)
            If InStr("/ :", jjjs) > 0 Or IsNumeric(jjjs) Then
                dt1 += jjjs
            End If
        Next
        dt1 += " "
        Dim iiii = dt1.Split(" ")
        Dim dt2 As String = iiii(0)
        Dim dt3 As String = iiii(1)
        Dim Fdt As String = IIf(InStr(dt2, "/") > 0, dt2, dt3)
        Dim dtf = Fdt.Split("/")(0) & "/" & Fdt.Split("/")(1) & "/" & Fdt.Split("/")(2)


        Dim dtx As String = IIf(InStr(dt2, ":") > 0, dt2, dt3)
        If InStr(dtx, ":") = 0 Then
            dtf += " 00:00:00"
        Else
            dtf += " " & dtx.Split(":")(0) & ":" & dtx.Split(":")(1) & ":" & dtx.Split(":")(2)
        End If

        Return dtf
    End Function

    Private Function ShowStartPic(aSZ As String()) As String
        Dim PicNm As String = ""
        For ii As Integer = 0 To aSZ.Length - 2
            Application.DoEvents()
            If Len(aSZ(ii)) > 0 Then
                If Strings.Left(aSZ(ii), 1) = "2" Then
                    Dim SPZX2 = Split(aSZ(ii), vbTab)(2)
                    Dim iLen4JB = GetNewConstLen4JB(Microsoft.VisualBasic.Strings.Right(SPZX2, 2))
                    Dim SPZX = CULng(Microsoft.VisualBasic.Strings.Left(SPZX2, Len(SPZX2) - 2))
                    StartPicPsdPos_Fri = Mid(Split(aSZ(ii), vbTab)(0), 3)
                    StartPic_Fri = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & StartPicPsdPos_Fri & Split(aSZ(ii), vbTab)(3)
                    PicNm = StartPic_Fri
                    Dim rs = Jiebao(YourExePath_Fri, Split(aSZ(ii), vbTab)(1), SPZX, PicNm)
                    If Strings.Left(rs, 2) = "OK" Then
                        Exit For
                    Else
                        PicNm = ""
                        Continue For
                    End If
                End If
            End If
        Next
        If PicNm.Length > 0 Or BuChongInfo(12).Length > 0 Or DicLoginPsdPair_Fri.Count > 0 Then
            Dim FrmWelcome1 As New FrmWelcome
            FrmWelcome1.Icon = Me.Icon
            YourPassword_Fri = IIf(BuChongInfo(12).Length > 0, BuChongInfo(12), "")
            FrmWelcome1.TxtOpenPass.Tag = YourPassword_Fri
            If PicNm.Length = 0 Then
                FrmWelcome1.lblPic.Text = "0"
            Else
                FrmWelcome1.lblPic.Text = PicNm
            End If
            FrmWelcome1.ShowDialog()
            If FrmWelcome1.CmdOK.Tag IsNot Nothing Then
                If FrmWelcome1.CmdOK.Tag.ToString = "Go!" Then
                    Return "OK"
                Else
                    Return "Err:User Abandon Loadding"
                End If
            Else
                Return "Err:User Abandon Loadding"
            End If
        Else
            Return "OK"
        End If
    End Function

    Private Sub FuzhiDic()
        Dim yhg As Short = InStr(LoginPassWord_Fri, "_")
        Dim sjk = Strings.Left(LoginPassWord_Fri, yhg - 1)
        Dim tfr = Mid(LoginPassWord_Fri, yhg + 1)
        Dim arr = tfr.Split(New Char() {Chr(7)}, StringSplitOptions.RemoveEmptyEntries)   '每段以 Chr(7) 结尾
        Dim pdn As Integer = 0
        Dim key As String = "WPSFZJ"
        For Each ms As String In arr
            pdn += 1
            Select Case pdn
                Case 1
                    key = DecryptString(ms, sjk)
                Case 2
                    DicLoginPsdPair_Fri(key) = DecryptString(ms, sjk)
                Case 3
                    DicLoginCanOpenShtPair_Fri(key) = DecryptString(ms, sjk)
                    pdn = 0
            End Select
        Next
    End Sub

    '方法： Excel(新格式)
    Private Function ReleaseFile() As String
        Dim ToBeZCJM As Boolean = False
        Try
            Dim arrXML = GetXML(YourExePath_Fri).Split("!")
            If Strings.Left(arrXML(0), 4) = "Err:" Then Return arrXML(0)
            BuChongInfo = arrXML(arrXML.Length - 1).Split("|")
            AllJQ_CS_Fri(YourJQM_Fri) = "0"
            Dim TheJQ = BuChongInfo(8)
            For Each JQi As String In TheJQ.Split("\")
                If Len(JQi) > 0 Then AllJQ_CS_Fri(JQi.Split("/")(0)) = JQi.Split("/")(1)
            Next
            If AllJQ_CS_Fri("DealRegist") = "A" Then
                If BuChongInfo(8).Contains("-9999") Then
                    If Not BuChongInfo(8).Contains(YourJQM_Fri & "/-9999") Then
                        ReleaseFile = "Info:本软件已被其他用户机器注册独占，不能在本机器上打开！"
                        Exit Function
                    End If
                End If
            End If
            AllJQ_TM_Fri(YourJQM_Fri) = Now.ToString("yyyy-MM-dd HH:mm:ss")

            Dim TheJQ2 = BuChongInfo(9)
            For Each JQi2 As String In TheJQ2.Split("\")
                If Len(JQi2) > 0 Then AllJQ_TM_Fri(JQi2.Split("/")(0)) = JQi2.Split("/")(1)
            Next
            If AllJQ_TM_Fri("DealRegist") = "A" Then
                If BuChongInfo(9).Contains("1970-01-01 00:00:01") Then
                    If Not BuChongInfo(9).Contains(YourJQM_Fri & "/1970-01-01 00:00:01") Then
                        ReleaseFile = "Info:本软件已被其他用户机器注册独占，不能在本机器上打开！"
                        Exit Function
                    End If
                End If
            End If

            CanUsePC_This = BuChongInfo(10)
            UserSaveDo_Fri = BuChongInfo(14)
            ExeTipWhen_Fri = BuChongInfo(15)
            NoShowVBE_Fri = BuChongInfo(16)
            NoCopyRange_Fri = BuChongInfo(17)
            PassWordWK_Fri = BuChongInfo(18)
            PassWordSht_Fri = BuChongInfo(19)
            WPS_Cloud_DiskStrA_Fri = BuChongInfo(20)
            WPS_Cloud_DiskStrAa_Fri = BuChongInfo(21)
            ExitQuery_Fri = BuChongInfo(22)
            ExcelMainFileWithVBABas_Fri = BuChongInfo(23)
            StartPicSize_Fri = BuChongInfo(24)
            NoBeepWhenExitExe_Fri = IIf(BuChongInfo(25) = "Y", True, False)
            LoginPassWord_Fri = BuChongInfo(26)
            If Len(LoginPassWord_Fri) > 0 Then FuzhiDic()
            If ExcelMainFileWithVBABas_Fri = "0" Then NoShowVBE_Fri = "1"
            PicQdColorValue_Fri = BuChongInfo(27)
            HowShowExeBT_Fri = BuChongInfo(28)
            Select Case Strings.Left(HowShowExeBT_Fri, 2)
                Case "a:"
                    ExcelBiaoTi_Fri = Mid(HowShowExeBT_Fri, 3)
                Case "b:"
                    ExcelBiaoTi_Fri = IO.Path.GetFileNameWithoutExtension(YourExePath_Fri)
                Case "c:"
                    ExcelBiaoTi_Fri = Mid(HowShowExeBT_Fri, 3)
            End Select

            HowShowExeBT2_Fri = BuChongInfo(29)
            Select Case Strings.Left(HowShowExeBT2_Fri, 2)
                Case "a:", "d:"
                    ExcelBiaoTi2_Fri = Mid(HowShowExeBT2_Fri, 3)
                Case "b:"
                    ExcelBiaoTi2_Fri = IO.Path.GetFileNameWithoutExtension(YourExePath_Fri)
                Case "c:"
                    ExcelBiaoTi2_Fri = Mid(HowShowExeBT2_Fri, 3)
            End Select
            ExeWinFstIco_Fri = BuChongInfo(30)
            HelpClickFileWeb_Fri = BuChongInfo(31)
            HaveJSACODE_Fri = IIf(BuChongInfo(32) = "1", True, False)

            FatZALRINEXInfo_Fri = BuChongInfo(33)
            UserQyPSDCombo_Fri = IIf(BuChongInfo(34) = "1", True, False)

            ExeInGroup_Fri = BuChongInfo(35)
            Dim InFtC() = FatZALRINEXInfo_Fri.Split("?")
            ExeWinFstIcoSaved_Fri = ""

            For jq As Short = 1 To 20
                DicFatZalrinexFiles_Fri(jq.ToString) = ""
            Next
            ReleaseFilesFromFatZALRINEX_Fri.Clear()

            If InFtC(0).StartsWith("0""0""") AndAlso InFtC(0).EndsWith("ZALRINEX_with_ySu.exe") Then


                For Each fhx In InFtC
                    Dim eqx = fhx.Split("""")
                    If Not IsNumeric(eqx(0)) Then
                        Continue For
                    End If
                    Dim FatEWJN = eqx(3)
                    If Len(FatEWJN) > 0 Then
                        Dim FatNeedCp As Boolean = False

                        Dim rndx1 = New Random(GetRandomSeedbyGuid())
                        Dim dirDirty = IO.Path.GetTempPath() & Format(rndx1.Next(100000, 999999), "000000") & "_" & FatEWJN
                        If ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(FatEWJN) Then dirDirty = ReleaseFilesFromFatZALRINEX_Fri(FatEWJN)
                        Select Case eqx(0)
                            Case "3"            'ExeWinFstIco
                                FatNeedCp = True
                                DicFatZalrinexFiles_Fri("3") = FatEWJN
                                ExeWinFstIcoSaved_Fri = dirDirty
                            Case "4"
                                If Not fhx.StartsWith("4""0""0""") Then FatNeedCp = True
                                DicFatZalrinexFiles_Fri("4") = FatEWJN
                            Case "5"
                                FatNeedCp = True
                                DicFatZalrinexFiles_Fri("5") = FatEWJN
                            Case "6"
                                FatNeedCp = True
                                DicFatZalrinexFiles_Fri("6") = FatEWJN
                            Case "7"
                                If Not fhx.StartsWith("7""0""0""") Then FatNeedCp = True
                                DicFatZalrinexFiles_Fri("7") = FatEWJN
                        End Select
                        If FatNeedCp Then
                            If Not ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(FatEWJN) Then

                                Dim msg = Jiebao_Zhi(YourExePath_Fri, eqx(1), eqx(2), dirDirty)
                                If msg.StartsWith("OK") Then
                                    If File.Exists(dirDirty) Then
                                        ReleaseFilesFromFatZALRINEX_Fri(FatEWJN) = dirDirty
                                    End If
                                End If
                            End If
                        Else
                            If Not ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(FatEWJN) Then
                                ReleaseFilesFromFatZALRINEX_Fri(FatEWJN) = FatEWJN
                            End If
                        End If
                    End If
                Next
                IsFatZALRINEX_Fri = True
            Else
                IsFatZALRINEX_Fri = False

            End If

            ZCYet_Fri = IIf(AllJQ_CS_Fri(YourJQM_Fri) = "-9999", True, False)

            '欢迎页结束以后，进行检查
            '需要序列号的或者过期了的，则不能打开
            Dim thred_msg_ShowStartPic = ShowStartPic(arrXML)
            If thred_msg_ShowStartPic.Contains("Err:") Then Return thred_msg_ShowStartPic


            '--------------------------------------------------------------------------------------------------------------
            Dim M_ClipWatcher__ExcelTip2 = BuChongInfo(7)


            IsBendi_Fri = M_ClipWatcher__ExcelTip2.StartsWith("B")
            GivenWords_Fri = BuChongInfo(11)
            If CanUsePC_This <> "*" Then
                If Not CanUsePC_This.Contains(YourJQM_Fri & "/") Then
                    ReleaseFile = "Err:Not in PC list"
                    Exit Function
                End If
            End If

            DateToday_This = Now.ToString("yyyy-MM-dd HH:mm:ss")
            '时间逆转
            If (Now - CDate(AllJQ_TM_Fri(YourJQM_Fri))).Days < 0 Then DateToday_This = AllJQ_TM_Fri(YourJQM_Fri)

            Dim ktCS As Integer = BuChongInfo(5)
            If Not ZCYet_Fri And ktCS <> -1 Then
                Dim SMYSY_CS As Integer = CInt(AllJQ_CS_Fri(YourJQM_Fri))
                Dim SMKDate As String = BuChongInfo(6)
                Dim Time_NOW As String = AllJQ_TM_Fri(YourJQM_Fri)

                If Not IsBendi_Fri Then
                    If webnet.IsNetworkAvailable() Then
                        Dim jqmWeb = "http://www.regserver.example/reg_user/REG/seek_js.asp?J=" & BuChongInfo(1) & YourJQM_Fri
                        Dim strhtm = GetHtmlStr(jqmWeb).Replace("<BR/>", "")
                        If strhtm.ToUpper.StartsWith("OUTTIME") Then
                            Return "Err:连接远程服务超时(" & strhtm & ")了，过一会儿再试试看！" & GivenWords_Fri.Replace(Chr(7), ",")
                        End If
                        Dim strSZ = strhtm.Split(Chr(13))
                        If strhtm.Contains("No record found") Then GoTo GOHEAD
                        Dim wtnn As Short = 0
                        For Each m_Line As String In strSZ
                            If m_Line.Contains("可用次数:") Then

                                ktCS = CInt(m_Line.Replace("可用次数:", ""))
                                wtnn += 1
                            End If
                            If m_Line.Contains("过期日期:") Then

                                SMKDate = m_Line.Replace("过期日期:", "")
                                wtnn += 1
                            End If
                            If m_Line.Contains("宽严标志:") Then

                                M_ClipWatcher__ExcelTip2 = m_Line.Replace("宽严标志:", "")
                                wtnn += 1
                            End If
                            If m_Line.Contains("查询时间:") Then

                                DateToday_This = m_Line.Replace("查询时间:", "")
                                Time_NOW = DateToday_This
                                wtnn += 1
                            End If

                            If wtnn = 4 Then Exit For
                        Next

                    Else
                        Return "Err:检查您的网络是否通畅?" & GivenWords_Fri.Replace(Chr(7), ",")
                    End If
                End If
GOHEAD:

                Dim k7 As Integer = ExeTipWhen_Fri
                Dim DateJiange As Long = DateDiff(DateInterval.Second, Date.Parse(Time_NOW), Date.Parse(SMKDate))

                If M_ClipWatcher__ExcelTip2.EndsWith("1") Then
                    If ktCS >= 0 Then
                        If SMYSY_CS >= ktCS Or DateJiange < 0 Then
                            ToBeZCJM = True
                        End If
                    Else
                        If DateJiange < 0 Then
                            ToBeZCJM = True
                        End If
                    End If
                    k7 = Math.Min(k7, Math.Min(ktCS - SMYSY_CS, DateJiange / 86400))
                Else
                    If ktCS >= 0 Then
                        If SMYSY_CS >= ktCS And DateJiange < 0 Then
                            ToBeZCJM = True
                        End If
                    Else
                        If DateJiange < 0 Then
                            ToBeZCJM = True
                        End If
                    End If
                    k7 = Math.Max(k7, Math.Max(ktCS - SMYSY_CS, DateJiange / 86400))
                End If
                Dim EWJML As String = YourExePath_Fri


                If ToBeZCJM Then
                    Dim FrmZC1 As New FrmZC
                    FrmZC1.CmdGo.Enabled = False
                    FrmZC1.CmdGoGo.Enabled = False

                    FrmZC1.lblJQM.Text = Encrypt(BuChongInfo(1)) & "|" & YourJQM_Fri & "(点此复制)"
                    FrmZC1.lblJQM_Tip.Text = "机器码:" & YourJQM_Fri & vbCrLf & "(点击此处复制)"
                    FrmZC1.lblJQM.Tag = Encrypt(BuChongInfo(1)) & "|" & YourJQM_Fri
                    FrmZC1.lblTip.Text = IIf(Not IsBendi_Fri, "【云授权】", "[本地授权]") & "已经超过限制的条件——" & vbCrLf & IIf(ktCS = -1, "", "次数：" & (1 + CInt(AllJQ_CS_Fri(YourJQM_Fri))).ToString & ">" & ktCS.ToString & " 或") & vbCrLf &
                        "截止日期：" & AllJQ_TM_Fri(YourJQM_Fri) & ">" & SMKDate & vbCrLf & "请联络我们" & IIf(Not IsBendi_Fri, "为您添加云授权！", "取得注册码，支持我们。") & vbCrLf & vbCrLf & GivenWords_Fri.Replace(Chr(7), vbCrLf)
                    FrmZC1.Text = ExcelBiaoTi_Fri
                    If Not IsBendi_Fri Then
                        FrmZC1.TabPage2.Parent = Nothing
                    End If
                    If Not (BuChongInfo(5) & BuChongInfo(6)).Contains("-19999") Then
                        FrmZC1.ShowDialog()
                        If ExitZcFormCode_Fri = 0 Then
                            Return "Err:User Abandon Loadding"
                        End If
                    End If
                    '否则为试用模式，continue
                    If ZCYet_Fri Then
                        TimerClip.Enabled = True
                        If IO.File.Exists(ExcelMainFile_Fri) Then
                            OpenMainXls()
                        End If
                    Else
                        Return "Err:GQ"
                    End If


                Else
                    Dim chxy = False
                    If ExeTipWhen_Fri = "-1" Then
                        chxy = True
                    Else
                        If ktCS > -1 Then
                            If Not ktCS - SMYSY_CS > k7 Then chxy = True
                        End If
                        If Not Math.Abs(DateDiff(DateInterval.Second, CDate(Time_NOW), CDate(SMKDate))) > k7 * 3600 Then chxy = True
                    End If

                    If chxy Then
                        Dim FrmZC1 As New FrmZC

                        FrmZC1.lblJQM.Text = Encrypt(BuChongInfo(1)) & "|" & YourJQM_Fri & "(点此复制)"
                        FrmZC1.lblJQM_Tip.Text = "机器码:" & YourJQM_Fri & vbCrLf & "(点击此处复制)"
                        FrmZC1.lblJQM.Tag = Encrypt(BuChongInfo(1)) & "|" & YourJQM_Fri
                        FrmZC1.lblTip.Text = GivenWords_Fri.Replace(Chr(7), vbCrLf) & IIf(ktCS <= SMYSY_CS, "", vbCrLf & "可用次数：" & (ktCS - SMYSY_CS).ToString) & vbCrLf & "截止日期：" & SMKDate.ToString() & vbCrLf & "限制标准：" & IIf(M_ClipWatcher__ExcelTip2.EndsWith("1"), "以先到为准", "条件宽松") & vbCrLf & vbCrLf & "请联络我们" & IIf(Not IsBendi_Fri, "为您添加云授权！", "取得注册码，支持我们。")
                        FrmZC1.Text = ExcelBiaoTi_Fri & "[提醒:" & IIf(Not IsBendi_Fri, "云授权", "注册") & "后无此提示(第" & (1 + CInt(SMYSY_CS)).ToString & "次打开]"
                        If Not IsBendi_Fri Then FrmZC1.TabPage2.Parent = Nothing
                        If Not (BuChongInfo(5) & BuChongInfo(6)).Contains("-19999") Then
                            FrmZC1.ShowDialog()
                            If ExitZcFormCode_Fri = 0 Then
                                Return "Err:User Abandon Loadding"
                            End If
                        End If
                    End If
                End If
            End If

            TimerClip.Enabled = True
            YourOwnerJQM_Fri = BuChongInfo(4)


            ExeReadOnly_Fri = BuChongInfo(13)
            If ExeReadOnly_Fri = "1" Then
                ExitQuery_Fri = 2
                DontWrite2Exe_Fri = True
            End If

            '--------------------------------------------------------------------------------------------------------------
            Dim d2pSZ = IO.DriveInfo.GetDrives
            For Each dx2 In d2pSZ
                If dx2.DriveType = IO.DriveType.Fixed Then
                    lastDisk_This = dx2.Name
                End If
            Next
            ''--------------------------------------------------------------------------------------------------------------
            If Not IO.Directory.Exists(ExceltempPath_Fri) Then
                IO.Directory.CreateDirectory(ExceltempPath_Fri)
            End If

            Dim hszGw As Integer = 0
            Dim jjj1 As Integer = 0
            Dim memo As String = ""
            For hszz As Integer = 0 To arrXML.Length - 2
                Application.DoEvents()
                If Len(arrXML(hszz)) > 0 Then

                    Dim filenameEx As String = Split(arrXML(hszz), vbTab)(0).Replace(vbLf, "")
                    Dim filenm = Mid(filenameEx, 3)
                    Dim fileNeedRenameFirst As String = ExceltempPath_Fri
                    InProtectedHua9_This = False
                    Select Case Strings.Left(arrXML(hszz), 1)
                        Case "1"
                            fileNeedRenameFirst = ExceltempPath_Fri & "\"
                            If jjj1 = 0 Then OriXlsmName_This = filenm
                            jjj1 += 1
                        Case "2"
                            fileNeedRenameFirst = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\"
                            StartPicPsdPos_Fri = filenm
                            StartPic_Fri = fileNeedRenameFirst & StartPicPsdPos_Fri & Split(arrXML(hszz), vbTab)(3)
                            filenm += Split(arrXML(hszz), vbTab)(3)
                        Case "3"
                            fileNeedRenameFirst = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\"
                        Case "4"
                            fileNeedRenameFirst = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\"
                        Case "5"
                            fileNeedRenameFirst = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\"
                        Case "6"
                            fileNeedRenameFirst = ExceltempPath_Fri & "\"
                        Case "7"
                            fileNeedRenameFirst = IO.Path.GetDirectoryName(YourExePath_Fri)
                            If Not fileNeedRenameFirst.EndsWith("\") Then fileNeedRenameFirst += "\"
                        Case "8"
                            fileNeedRenameFirst = lastDisk_This
                        Case "9"
                            fileNeedRenameFirst = ExceltempPath_Fri & "\"
                            InProtectedHua9_This = True
                    End Select
                    If filenm.Contains("\") Then
                        ExtraCap_This = filenm.Split("\")(0)
                        ExtraPath_This = Strings.Left(arrXML(hszz), 2) & fileNeedRenameFirst & IIf(InProtectedHua9_This, "", ExtraCap_This & "\")
                        If InProtectedHua9_This Then
                            filenm = Mid(filenm, 1 + InStr(filenm, "\"))
                        End If


                    End If


                    filenm = fileNeedRenameFirst + filenm


                    Dim ndpath As String = IO.Path.GetDirectoryName(filenm)
                    If Not IO.Directory.Exists(ndpath) Then IO.Directory.CreateDirectory(ndpath)
                    Debug.Print("haha,Unpacking " & ndpath)
                    Dim strFilepos = Split(arrXML(hszz), vbTab)(2)
                    Dim iLen4JB = GetNewConstLen4JB(Microsoft.VisualBasic.Strings.Right(strFilepos, 2))
                    Dim filepos = CULng(Microsoft.VisualBasic.Strings.Left(strFilepos, Len(strFilepos) - 2))
                    If hszz = 0 Then LenofExe_This = Split(arrXML(hszz), vbTab)(1)
                    Dim msg = Jiebao(YourExePath_Fri, Split(arrXML(hszz), vbTab)(1), filepos, IIf(hszz = 0, ExcelMainFile_Fri, filenm))
                    If Strings.Left(msg, 2) = "OK" Then
                        Debug.Print(msg)
                        memo &= msg
                        hszGw += 1
                    End If


                    If IO.File.Exists(ExcelMainFile_Fri) Then
                        TimerClip.Enabled = True
                    End If
                End If
            Next
            Return "OK:" & BuChongInfo.Length.ToString

        Catch ex As Exception
            ReleaseFile = "Err:" & Err.Description

        End Try
    End Function


    Private Function GetActWinBT() As String
        Dim hWnd As System.IntPtr = GetForegroundWindow()
        Dim intlen As Integer = GetWindowTextLength(hWnd)
        Dim title As String = Space(intlen + 1)
        GetWindowText(hWnd, title, title.Length)
        Return title
    End Function

    Private Function makeHuaStr(n As Short) As String
        Dim rnd1 As New Random(GetRandomSeedbyGuid())
        Dim nStr As String = ""
        Dim n0 As Short = rnd1.Next(2, n)
        For ii As Short = 1 To n
            Dim nChar As String = IIf(ii Mod n0 = 0, ii, Chr(65 + rnd1.Next(1, 26)))
            If ii Mod 3 = 0 Then nChar = nChar.ToLower
            nStr += nChar
        Next
        Return nStr
    End Function

    Private Sub RebootMe(arg1 As String, arg2 As String, arg3 As String, ExitID As String)
        Dim PSI As New ProcessStartInfo()
        PSI.FileName = YourExePath_Fri
        PSI.Arguments = arg1 & " " & arg2 & " " & arg3 & " " & ExitID
        Process.Start(PSI)
    End Sub
    Private Sub CallGuarder(sjStr As String)
        '我来保护你……………………
        Dim wordPack As String = "FromGuard"
        wordPack += "|" & EXE_PID
        wordPack += "|" & YourExePath_Fri
        wordPack += "|" & XLS_HWND.ToString
        wordPack += "|" & ExcelMainFile_Fri
        RebootMe("""" & wordPack & """", ExcelMainFile_Fri, ExceltempPath_Fri, sjStr)
        SendGuardPara_This = True
    End Sub

    Private Sub OpenMainXls() '这个赋值
        Dim xxx1 As IntPtr
        Dim rnd1 = New Random(GetRandomSeedbyGuid())
        MainRndStr_This = Format(rnd1.Next(100000, 999999), "000000")
        Try

            ExcelApp_Fri = CreateObject("Excel.Application")
            HaveExcelInstalled_Fri = True
            ExcelVer_Fri = ExcelApp_Fri.application.version
        Catch ex As Exception

        End Try
        If HaveExcelInstalled_Fri Then '如果安装MS Office Excel
            If HaveWPSInstalled_Fri Then
                Marshal.ReleaseComObject(ExcelApp_Fri)
                Try
                    ExcelApp_Fri = CreateObject("KET.Application")
                Catch ex As Exception
                    MsgBox("出错了，请重试！" & ex.Message, vbOKOnly Or vbExclamation, "WPS Office")
                    Me.Close()
                    Application.Exit()
                End Try
            Else '纯粹安装了MS Office,WPS没有。执行对象Excel.app
            End If
        Else '经判断,没有安装Excel
            '判断WPS是否已安装？
            If HaveWPSInstalled_Fri Then '如果安装了WPS
                Try
                    ExcelApp_Fri = CreateObject("KET.Application")
                Catch ex As Exception
                    MsgBox("出错了，请重试！" & ex.Message, vbOKOnly Or vbExclamation, "WPS Office")
                    Me.Close()
                    Application.Exit()
                End Try

            Else '如果没有安装MS Office 也没有安装WPS
                MsgBox("本软件需要金山或微软 Office 的支持，必须至少安装一个，才能继续。", vbOKOnly Or vbExclamation, "提示")
                Me.Close()
                Application.Exit()
            End If
        End If

        '==工作簿打开了
        '--------------------------------------------------------------------------------------------------------------
        xxx1 = CInt(ExcelApp_Fri.application.hwnd)

        XLS_HWND = xxx1.ToString()

        M_ZCB.addSubKey("Cap_" & xxx1.ToString & "ReBoot", "ReBootCap_" & xxx1.ToString)
        M_ZCB.addSubKey("ExeReadOnly_" & xxx1.ToString, ExeReadOnly_Fri)

        CallGuarder(MainRndStr_This)
        ExcelApp_Fri.Visible = True
        Dim DeskTop As String
        DeskTop = IO.Path.GetDirectoryName((YourExePath_Fri))
        If Strings.Right(DeskTop, 1) <> "\" Then DeskTop += "\"
        M_ZCB.addSubKey("MyDocuPath", CreateObject("WScript.Shell").SpecialFolders("MyDocuments") & "\")
        M_ZCB.addSubKey("DeskTopPath", CreateObject("WScript.Shell").SpecialFolders("Desktop") & "\")
        M_ZCB.addSubKey("ProgrammPath", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\")
        M_ZCB.addSubKey("ExeFullName_" & xxx1.ToString, YourExePath_Fri)
        M_ZCB.addSubKey("ExePath_" & xxx1.ToString, DeskTop)
        M_ZCB.addSubKey("ExitQuery_" & xxx1.ToString, ExitQuery_Fri)
        M_ZCB.addSubKey("LastDiskPath", lastDisk_This)

        M_ZCB.addSubKey("ID2", CInt(xxx1))
        M_ZCB.addSubKey("Cap_" & xxx1.ToString, ExcelBiaoTi_Fri)
        M_ZCB.addSubKey("Cap_" & MainRndStr_This, xxx1.ToString)

        Try
            RebootMe("Clip", ExcelMainFile_Fri, EXE_PID, MainRndStr_This)

            M_ZCB.addSubKey("UserSaveDo_" & xxx1.ToString, UserSaveDo_Fri)
            M_ZCB.addSubKey("NoShowVBE_" & xxx1.ToString, IIf(NoShowVBE_Fri, "1", "0"))
            M_ZCB.addSubKey("NoCopyRange_" & xxx1.ToString, IIf(NoCopyRange_Fri, "1", "0"))


            M_ZCB.addSubKey("PasswordBook_" & xxx1.ToString, PassWordWK_Fri)
            If Len(PassWordWK_Fri) > 2 Then PassWordWK_Fri = Mid(PassWordWK_Fri, 2, Len(PassWordWK_Fri) - 2)

            M_ZCB.addSubKey("PasswordSheet_" & xxx1.ToString, PassWordSht_Fri)
            If Len(PassWordSht_Fri) > 2 Then PassWordSht_Fri = Mid(PassWordSht_Fri, 2, Len(PassWordSht_Fri) - 2)

            ExcelApp_Fri.enableevents = True


            HaveWPSInstalled_Fri = M_ZCB.IsWPSInstalled()


            XlmainHwndWhenOpen_This = ExcelApp_Fri.application.hwnd

            Dim wbok 'As Object
            wbok = ExcelApp_Fri.Workbooks.Open(ExcelMainFile_Fri, , , , "OpeN" & BuChongInfo(1) & " ")

            Dim EXCELKET As String = IIf(HaveWPSInstalled_Fri, "et", "EXCEL")
            ExcelApp_Fri.activewindow.caption = ExcelBiaoTi_Fri & IIf(ExeReadOnly_Fri = "1", "[只读]", "")
            If ExcelMainFileWithVBABas_Fri = "1" Then '设置默认打开时的程序标题
                Thread.Sleep(100)
                Dim VbaSetOk As Boolean = False

                If HaveWPSInstalled_Fri Then
                    For ii As Short = 1 To 3
                        If M_ZCB.getSubKey("VBA_" & xxx1.ToString) = xxx1.ToString Then
                            VbaSetOk = True
                            Exit For
                        End If
                        Thread.Sleep(100)
                    Next
                Else
                    VbaSetOk = True
                End If


                If Not VbaSetOk Then
                    DontWrite2Exe_Fri = True
                    Try
                        wbok.close(False)
                        wbok = Nothing
                        If ExcelApp_Fri IsNot Nothing Then
                            ExcelApp_Fri.quit()
                            ExcelApp_Fri = Nothing
                        End If
                        Exit Sub
                    Catch ex As Exception
                    End Try
                End If


                M_ZCB.DelSubKey("VBA_" & xxx1.ToString)

            End If

            ExcelApp_Fri.Application.StatusBar = ExcelBiaoTi_Fri
            Dim exit99 As Boolean = False
            For xxx As Short = 0 To 2
                Dim wt_hwnd As IntPtr = FindWindow("Exit_" & MainRndStr_This, Nothing)
                If Not wt_hwnd = IntPtr.Zero Then
                    exit99 = True
                    Exit For
                End If
                Thread.Sleep(30)
                Application.DoEvents()
            Next
            If exit99 Then
                DontWrite2Exe_Fri = True
                Try
                    wbok.close(False)
                    wbok = Nothing
                    If ExcelApp_Fri IsNot Nothing Then
                        ExcelApp_Fri.quit()
                        ExcelApp_Fri = Nothing
                    End If
                Catch ex As Exception

                End Try
                Me.Visible = False
                Try
                    Clipboard.SetText(MainRndStr_This)
                Catch ex As Exception

                End Try

                M_ZCB.DelSubKey("Cap_" & MainRndStr_This)
            Else
                Dim hwd_TempXls As IntPtr
                Dim tbHd, tbHd2 As IntPtr
                tbHd = IntPtr.Zero
                tbHd2 = IntPtr.Zero
                Try

                    ExcelApp_Fri.Application.ScreenUpdating = False
                    Dim ssh As String = SheetsNo4ThisUser_Fri(0)
                    Select Case ssh
                        Case "0"
                            If Len(PassWordWK_Fri) > 0 Then
                                wbok.Unprotect(PassWordWK_Fri)
                            End If
                            For j As Integer = 1 To wbok.sheets.count
                                wbok.sheets(j).visible = -1
                            Next
                            If Len(PassWordWK_Fri) > 0 Then
                                wbok.protect(PassWordWK_Fri)
                            End If
                            wbok.saved = True
                        Case "-1" '所有工作表显示
                        Case Else
                            If Len(PassWordWK_Fri) > 0 Then
                                wbok.Unprotect(PassWordWK_Fri)
                            End If
                            Dim xxCnt As Integer = wbok.sheets.count
                            Dim arrHideSHT As New List(Of Integer)
                            Dim arr2() As String = SheetsNo4ThisUser_Fri
                            For Each xxxss In arr2
                                Dim tp As Integer = CInt(xxxss)
                                Dim iii As Integer = IIf(tp > xxCnt, xxCnt, tp)
                                If Not arrHideSHT.Contains(iii) Then
                                    arrHideSHT.Add(iii)
                                End If
                            Next
                            Dim kmm As Integer = 0
                            For jj As Integer = 1 To xxCnt
                                If kmm < xxCnt - 1 Then
                                    If Not arrHideSHT.Contains(jj) Then
                                        kmm += 1
                                        wbok.sheets(jj).visible = 2
                                    Else
                                        wbok.sheets(jj).visible = -1
                                    End If
                                End If
                            Next
                            If Len(PassWordWK_Fri) > 0 Then
                                wbok.protect(PassWordWK_Fri)
                            End If
                            wbok.saved = True
                    End Select


                Catch ex As Exception
                End Try
                ExcelApp_Fri.Application.ScreenUpdating = True
                MainXlsWorkBook_Fri = wbok '.FullName
                wbok = Nothing
                hwd_TempXls = FindWindowEx(xxx1, IntPtr.Zero, "XLDESK", Nothing)
                tbHd = FindWindowEx(hwd_TempXls, IntPtr.Zero, "EXCEL7", Nothing)
                If tbHd <> IntPtr.Zero Then


                    Try
                        Clipboard.SetText(MainRndStr_This)
                    Catch ex As Exception

                    End Try

                    M_ZCB.DelSubKey("Cap_" & MainRndStr_This)
                    Me.Visible = False

                    Do
                        If HaveWPSInstalled_Fri Then
                            If FindAndCloseOpiWindow(xxx1) Then
                                ExcelApp_Fri.Application.StatusBar = "WPS【选项】在" & ExcelBiaoTi_Fri & "打开期间暂被保护。"
                            End If
                        End If

                        Dim hwd_TempXls2 = FindWindowEx(xxx1, IntPtr.Zero, "XLDESK", Nothing)

                        tbHd2 = FindWindowEx(hwd_TempXls2, IntPtr.Zero, "EXCEL7", Nothing)
                        If tbHd2 = IntPtr.Zero Then Exit Do
                        If FrmClosed_This Then Exit Do
                        Thread.Sleep(50)
                        Application.DoEvents()
                    Loop
                    Thread.Sleep(230)
                    DontWrite2Exe_Fri = IIf(M_ZCB.getSubKey("CloseWithoutSave_" & XLS_HWND) = "Y", True, False)
                    If ExeReadOnly_Fri = "1" Then
                        DontWrite2Exe_Fri = True
                    End If
                    '----------------------------------

                Else
                    DontWrite2Exe_Fri = True
                    Try
                        wbok.close(False)
                        wbok = Nothing
                        If ExcelApp_Fri IsNot Nothing Then
                            ExcelApp_Fri.quit()
                            ExcelApp_Fri = Nothing
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        Clipboard.SetText(MainRndStr_This)
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try

        M_ZCB.DelSubKey("CloseWithoutSave_" & XLS_HWND)
        M_ZCB.DelSubKey("Cap_" & XLS_HWND & "ReBoot")


        Dim ABCDEFOUT = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Packaged_files\" & Format(Now, "yyyyMMdd hhmmss") & "_" & MainRndStr_This & "\"
        If Not DontWrite2Exe_Fri Then
            If Not IO.Directory.Exists(ABCDEFOUT) Then IO.Directory.CreateDirectory(ABCDEFOUT)
        End If
        Dim yci = IO.Path.GetFileName(YourExePath_Fri)
        Dim ExcelDstFileNm As String = IO.Path.Combine(ABCDEFOUT, yci)
        Dim MsgStr = ReDabao(ExcelDstFileNm, True, "重新封装，删除临时，打包回头")
        If MsgStr.Contains("OK|") Then
            TimerClip.Enabled = False
            If DontWrite2Exe_Fri Then
                If Not NoBeepWhenExitExe_Fri Then MSub.Beep(550, 150)
                Me.Close()
                Application.Exit()
            Else
                Dim bat_FilPath = MsgStr.Split("|")(2)
                Thread.Sleep(300)
                makeBatfle(bat_FilPath)
                If Not NoBeepWhenExitExe_Fri Then MSub.Beep(450, 100)
            End If
        Else
            TimerClip.Enabled = False
            If Not NoBeepWhenExitExe_Fri Then My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background)
            Me.Close()
            Application.Exit()
        End If




    End Sub

    Private Sub RunBatchFile2(BatWJM As String)
        Dim processInfo As New ProcessStartInfo()
        processInfo.FileName = "cmd.exe"
        processInfo.Arguments = "/C """ & BatWJM & """"
        processInfo.WindowStyle = ProcessWindowStyle.Hidden
        Using process As New Process()
            process.StartInfo = processInfo
            process.Start()
        End Using

    End Sub
    Private Sub RunBatchFile(BatWJM As String)
        Dim processInfo As New ProcessStartInfo()
        processInfo.FileName = Path.GetFileName(BatWJM)
        processInfo.WorkingDirectory = Path.GetDirectoryName(BatWJM)
        processInfo.UseShellExecute = False
        processInfo.CreateNoWindow = True
        Using process As New Process()
            process.StartInfo = processInfo
            process.Start()
        End Using
    End Sub

    Private Function GetEquivalentEnglishCharCount(mixedString As String, incluTab As Boolean) As Integer
        Dim cnn As Integer = 0
        For Each ch As Char In mixedString
            If Char.IsLetter(ch) OrElse Char.IsNumber(ch) OrElse
               (Char.IsPunctuation(ch)) Then
                cnn += 1
            ElseIf Char.IsWhiteSpace(ch) Then
                If incluTab Then cnn += 1 '空白计数为1
            Else
                cnn += 2 ' 其他字符计数为2
            End If
        Next
        Return cnn
    End Function

    Public Function ExtractContentBetweenQuotes(filePath As String, lineNumber As Integer) As String
        Dim fileContent As String = File.ReadAllText(filePath)
        Dim lines As String() = fileContent.Split(Environment.NewLine.ToCharArray())

        If lineNumber < 1 Or lineNumber > lines.Length Then
            Return "" ' 如果行号超出文件行数，返回空字符串
        End If

        Dim line As String = lines(lineNumber - 1)
        Dim regex As New Regex("""(.*?)""")
        Dim match As Match = regex.Match(line)

        If match.Success Then
            Return match.Groups(1).Value
        Else
            Return "" '如果文件中没有匹配的内容，返回空字符串
        End If
    End Function


    Private Sub makeBatfle(newWJM As String)
        Dim dirPath = IO.Path.GetDirectoryName(YourExeLogoFile_Fri)
        If Not Directory.Exists(dirPath) Then Directory.CreateDirectory(dirPath)
        Dim exeFNM = Path.GetFileName(YourExePath_Fri)
        Dim LogFn = """" & YourExeLogoFile_Fri & """"
        Dim thsPath = Path.GetDirectoryName(YourExePath_Fri)
        Dim btfPath = ExceltempPath_Fri & ".bat"
        Using writer As New StreamWriter(btfPath, False, Encoding.Default)
            writer.WriteLine("@echo off")
            writer.WriteLine(Strings.Left(YourExePath_Fri, 2))
            writer.WriteLine("setlocal enabledelayedexpansion")
            If thsPath.Contains("\" & WPS_Cloud_DiskStrA_Fri & "\" & WPS_Cloud_DiskStrAa_Fri) Then
                thsPath = Strings.Left(YourExePath_Fri, InStr(YourExePath_Fri, "\" & WPS_Cloud_DiskStrA_Fri & "\")) & WPS_Cloud_DiskStrA_Fri
                writer.WriteLine("set ""searchDir=" & thsPath & """")
                writer.WriteLine("set ""foundDir=""")

                ' 切换到搜索目录
                writer.WriteLine("cd /d ""%searchDir%""")

                ' 循环遍历搜索目录下的文件夹，查找包含目标字符串的文件夹
                writer.WriteLine("for /d %%i in (""" & WPS_Cloud_DiskStrAa_Fri & "*"") Do (")
                writer.WriteLine("set ""foundDir=%%~fi""")
                writer.WriteLine("cd /d ""%%~fi""")

                Dim thsBtPath = YourExePath_Fri.Replace(thsPath & "\", "")
                Dim strPos1 = InStrRev(thsBtPath, "\")
                Dim strPos2 = InStr(thsBtPath, "\")
                If strPos1 > strPos2 Then
                    thsBtPath = Mid(thsBtPath, strPos2 + 1, strPos1 - strPos2 - 1)

                    writer.WriteLine("cd /d """ & thsBtPath & """")
                End If
                writer.WriteLine("goto nextStep")
                writer.WriteLine(")")
                writer.WriteLine(":nextStep")
            Else
                writer.WriteLine("cd /D """ & thsPath & """")

            End If
            writer.WriteLine("echo %date% %time% 操作开始 >" & LogFn)
            writer.WriteLine("echo %date% %time% From """ & newWJM & """ >>" & LogFn)

            writer.WriteLine("echo %date% %time% To   """ & YourExePath_Fri & """>>" & LogFn)

            writer.WriteLine(":CHECK_LOOP")

            writer.WriteLine("echo 【" & exeFNM & "  提醒您:切勿关闭此窗口，它会自动消失】")
            writer.WriteLine("tasklist /NH /FI ""IMAGENAME eq  " & Path.GetFileName(YourExePath_Fri) & """  | find /I  """ & exeFNM & """  > nul")
            writer.WriteLine("if %errorlevel% equ 0 (")
            writer.WriteLine("    echo %date% %time% """ & YourExePath_Fri & """  正在运行... >>" & LogFn)
            writer.WriteLine("    ping 127.0.0.1 -n 1 > nul")
            writer.WriteLine("    goto CHECK_LOOP")
            writer.WriteLine(") else (")

            writer.WriteLine("    if exist  """ & exeFNM & """  (")
            writer.WriteLine("        echo %date% %time% 1/2: 尝试删除 """ & exeFNM & """ >> " & LogFn)
            writer.WriteLine("        del /Q """ & exeFNM & """ ")
            writer.WriteLine("        if exist  """ & exeFNM & """  (")
            writer.WriteLine("            echo %date% %time% 1/2: 删除 """ & YourExePath_Fri & """失败，重新尝试... >>" & LogFn)
            writer.WriteLine("            goto CHECK_LOOP")
            writer.WriteLine("        ) else (")
            writer.WriteLine("            echo %date% %time% 1/2:  """ & YourExePath_Fri & """已删除! >>" & LogFn)
            writer.WriteLine("        )")
            writer.WriteLine("    )")

            writer.WriteLine(":REN_HA")

            writer.WriteLine("    echo %date% %time% 2/2: 重命名 """ & newWJM & """ 为 """ & YourExePath_Fri & """ ... >> " & LogFn)
            writer.WriteLine("    move /Y """ & newWJM & """ """ & exeFNM & """")

            writer.WriteLine("    if exist """ & newWJM & """ (")
            writer.WriteLine("       echo %date% %time% 2/2: 重命名失败，重新尝试... >>" & LogFn)
            writer.WriteLine("       goto REN_HA")
            writer.WriteLine("    ) else (")
            writer.WriteLine("       echo %date% %time% 2/2: 重命名 OK! >>" & LogFn)
            writer.WriteLine("       rmdir /S /Q """ & Path.GetDirectoryName(newWJM) & """")
            writer.WriteLine("       ping 127.0.0.1 -n 1 > nul")
            writer.WriteLine("    )")
            writer.WriteLine("echo %date% %time% 操作完成!! >>" & LogFn)
            writer.WriteLine("endlocal")
            writer.WriteLine("del " & LogFn)
            writer.WriteLine("del ""%~f0""")
            writer.WriteLine("exit /B")
            writer.WriteLine(")")
        End Using
        Me.Close()
        RunBatchFile2(btfPath)
        Application.Exit()
    End Sub

    Private Function GetXML(TobeJiefle As String) As String
        Try
            Dim ss As String = ""
            Dim dd As New FileStream(TobeJiefle, FileMode.Open, FileAccess.Read, FileShare.Read)
            dd.Seek(-24, SeekOrigin.End)
            Dim kk(23) As Byte
            Dim ikk As Integer = 0
            Do
                Dim qq = dd.ReadByte
                If qq = -1 Then Exit Do
                kk(ikk) = qq
                ikk += 1
            Loop

            DateCanUse_Fri = "9999-12-31"
            ss = Encoding.UTF8.GetString(kk)
            Debug.Print(CovertNumto10(Strings.Left(ss, 20)))
            If Strings.Right(ss, 4) = "Z0Q4" Then
                Dim lenn As Integer = CovertNumto10(Strings.Left(ss, 20))
                dd.Seek(-lenn - 24, SeekOrigin.End)
                Dim bytes9(lenn - 1) As Byte
                Dim ss2 = ""
                dd.Read(bytes9, 0, bytes9.Length)
                dd.Close()
                For Each eq As Byte In bytes9
                    ss2 += ChrW(eq)
                Next
                ss = Decrypt(ss2)


                Return ss
            End If

            Return "Err:不支持的格式"
        Catch

            Return Err.Description
        End Try

    End Function

    Private Sub ExitSaveasWindow(lnghwnd As IntPtr)
        Dim wintext As String = GetActiveWindowInfo(lnghwnd)
        Dim arrExists() = New String() {"#32770/saveas", "#32770/另存为"}
        If arrExists.Any(Function(substring) wintext.Contains(substring)) Then SendKeys.Send("{ESC}")


    End Sub
    Private Function HaveSpecialStr(str As String, IsClearClip As Boolean) As Boolean
        Dim c = Clipboard.GetText()
        '因为可以在原文件路径另存为……
        If c IsNot Nothing Then
            If c.Contains(str) Then
                If IsClearClip Then Clipboard.Clear()
                HaveSpecialStr = True
            Else
                HaveSpecialStr = False
            End If
        Else
            HaveSpecialStr = False
        End If

    End Function
    Private Function HaveSpecialFile(fle As String, IsClearClip As Boolean) As Boolean
        Try
            If Clipboard.ContainsFileDropList() Then
                Dim fscl As System.Collections.Specialized.StringCollection = Clipboard.GetFileDropList()

                Dim swn As System.Collections.Specialized.StringEnumerator = fscl.GetEnumerator()

                While swn.MoveNext
                    Dim strFileName As String = swn.Current
                    If (Not String.IsNullOrEmpty(strFileName)) Then
                        If strFileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Save4ExeExcelFZJ.txt" Then
                            Try
                                Clipboard.Clear()
                                Dim txtx = File.ReadAllText(strFileName)
                                Dim szs = txtx.Split(vbCrLf.ToCharArray)
                                IO.File.Delete(strFileName)
                                ReDabao(szs(0), False, "HaveSpecialFile")
                                Return True
                            Catch ex As Exception
                                Return False
                            End Try
                        End If
                        If strFileName = fle Or strFileName.Contains(ExceltempPath_Fri) Then
                            If IsClearClip Then Clipboard.Clear()
                            Return True
                        End If
                    End If
                End While
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function


    Private Sub FrmZALRINEX_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Hide()
        HuaZF_This = "{" & makeHuaStr(7) & "-" & makeHuaStr(3) & "-" & makeHuaStr(5) & "-" & makeHuaStr(4) & "-" & makeHuaStr(5) & "-" & makeHuaStr(6) & "}" '磁盘名字
        ExceltempPath_Fri = Path.GetTempPath() & HuaZF_This '使用全局变量修饰写法
        ExceltempPath_Fri = ExceltempPath_Fri.Replace("?", ChrW(&H2005))
        YourExePath_Fri = System.Windows.Forms.Application.ExecutablePath.Replace("?", ChrW(&H2005))
        Dim ImAGCode = False

        If My.Application.CommandLineArgs.Count = 0 Then
            Dim hOnlyOneInstance = False

            Dim mtxName As String = YourExePath_Fri.Replace("\", "_") & "_Mutex"
            Dim hMutex As Mutex = Nothing
            Try
                hMutex = Mutex.OpenExisting(mtxName)
                hOnlyOneInstance = True
            Catch ex As WaitHandleCannotBeOpenedException
                hMutex = New Mutex(True, mtxName)
            End Try
            If hOnlyOneInstance Then
                'This object already exists, so exit the application.
                Me.Close()
                Application.Exit()
                Exit Sub
            Else
                AddHandler Me.FormClosed, Sub(sender2 As Object, e2 As FormClosedEventArgs)
                                              If hMutex IsNot Nothing Then
                                                  hMutex.ReleaseMutex()
                                              End If
                                          End Sub
                Dim MyProcess1 As Process = System.Diagnostics.Process.GetCurrentProcess()
                EXE_PID = MyProcess1.Id.ToString

            End If
        Else
            Dim clipStr = ""
            Dim clipStr_Tm = ""
            Dim clipStr_PID = ""
            Dim clipStr_LastHwnd = ""
            For ii As Short = 0 To My.Application.CommandLineArgs.Count - 1
                If ii = 0 Then clipStr = My.Application.CommandLineArgs.Item(ii)
                If ii = 1 Then clipStr_Tm = My.Application.CommandLineArgs.Item(ii)
                If ii = 2 Then clipStr_PID = My.Application.CommandLineArgs.Item(ii)
                If ii = 3 Then
                    clipStr_LastHwnd = My.Application.CommandLineArgs.Item(ii)
                    Try
                        Me.Text = M_ZCB.getSubKey("Cap_" & M_ZCB.getSubKey("Cap_" & clipStr_LastHwnd).ToString & "ReBoot")
                    Catch ex As Exception

                    End Try
                End If
            Next




            Select Case clipStr
                Case "Clip"
                    M_ZCB.DelSubKey("UserSaveDo_" & clipStr_LastHwnd.ToString)
                    ExcelMainFile_Fri = clipStr_Tm.Replace(vbLf, "").Replace(vbCrLf, "")
                    ExceltempPath_Fri = Path.GetDirectoryName(ExcelMainFile_Fri)
                    HuaZF_This = Mid(ExceltempPath_Fri, 1 + InStrRev(ExceltempPath_Fri, "\"))
                    EXE_PID = clipStr_PID
                    Dim hdxza As IntPtr
                    Do While True
                        If HaveSpecialStr(clipStr_LastHwnd, True) Then
                            Exit Do
                        End If
                        If Not IsPidLive(EXE_PID) Then
                            Exit Do
                        End If
                        hdxza = GetForegroundWindow()
                        If GetActWinBT.Contains(HuaZF_This) Then
                            SendMessage(hdxza, &H10, IntPtr.Zero, IntPtr.Zero)
                        End If

                        Application.DoEvents()
                        Thread.Sleep(200)
                    Loop
                    Me.Close()
                    Application.Exit()
                    Exit Sub
                Case "SaveExe_ExcelFZJ" ''''当另存为svaedExe按钮的时候，本名file会传递~过来到clipStr_PID，之后将string写入剪切板~
                    Dim fileSaveInf = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Save4ExeExcelFZJ.txt"
                    My.Computer.FileSystem.WriteAllText(fileSaveInf, clipStr_Tm & vbCrLf & Now, False)
                    '--------------------------------------------------------------------------------------------------------------
                    If File.Exists(fileSaveInf) Then
                        Dim files As New System.Collections.Specialized.StringCollection()
                        files.Add(fileSaveInf)
                        Clipboard.SetFileDropList(files)

                    End If

                    Me.Close()
                    Application.Exit()
                    Exit Sub
                Case Else

                    If clipStr.StartsWith("FromGuard") Then
                        MainRndStr_This = My.Application.CommandLineArgs.Item(3)
                        Me.Hide()
                        Dim ertg = clipStr.Split("|")
                        EXE_PID = ertg(1)
                        YourExePath_Fri = ertg(2).Replace("?", ChrW(&H2005))
                        ExcelBiaoTiGuard_This = IO.Path.GetFileName(YourExePath_Fri) & EXE_PID
                        Me.Text = ExcelBiaoTiGuard_This
                        XLS_HWND = ertg(3)
                        ExcelMainFile_Fri = ertg(4)
                        ImGuarder_Fri = True
                        TimerClip.Enabled = False
                        TimerGuard.Enabled = True
                        Exit Sub
                    Else
                        ImAGCode = True
                    End If
            End Select
        End If
        If ImAGCode Then
            Dim ImOnlyOneInstance = SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory()
            If Not ImOnlyOneInstance Then
                Me.Close()
                Application.Exit()
                Return
            End If
        End If
        '--------------------------------------------------------------------------------------------------------------
        JianQieBan.SetFormMoniJQB(Me.Handle)
        AddHandler JianQieBan.ClipTextChged, Sub(txt As String)
                                                 If txt.Contains(HuaZF_This) Then Clipboard.SetText(GivenWords_Fri)
                                                 If CBool(NoCopyRange_Fri) Then
                                                     Dim actInfo As String = GetActiveWindowInfo(IntPtr.Zero)
                                                     If actInfo.Length > 0 Then
                                                         If actInfo.Contains("XLMAIN/") Then Clipboard.Clear()
                                                     End If
                                                 End If
                                             End Sub
        AddHandler JianQieBan.FilesDropped, Sub(fls As String())
                                                Dim SaveasExeF As Boolean = False
                                                Dim fileSaveInf As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Save4ExeExcelFZJ.txt"
                                                Dim HaveTempFile As Boolean = False
                                                For Each fl As String In fls
                                                    Debug.Print(fl)
                                                    If fl.Contains(Path.GetTempPath()) Then HaveTempFile = True
                                                    If fl = fileSaveInf Then
                                                        SaveasExeF = True
                                                        Exit For
                                                    End If
                                                Next
                                                If HaveTempFile Then Clipboard.Clear()
                                                If SaveasExeF Then
                                                    Try
                                                        Dim txtx = File.ReadAllText(fileSaveInf)
                                                        Dim szs = txtx.Split(vbCrLf.ToCharArray)
                                                        IO.File.Delete(fileSaveInf)
                                                        ReDabao(szs(0), False, "Load_If SaveasExeF Then")
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            End Sub
        '--------------------------------------------------------------------------------------------------------------
        '检查另存为的文件，($份文本)
        YourExeLogoFile_Fri = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Packaged_files\Activity Log\", IO.Path.GetFileName(YourExePath_Fri) & ".txt")
        If My.Application.CommandLineArgs.Count = 0 Then
            If IO.File.Exists(YourExeLogoFile_Fri) Then
                Try
                    Dim clp = ExtractContentBetweenQuotes(YourExeLogoFile_Fri, 2)
                    If clp IsNot Nothing AndAlso clp.Length > 0 Then
                        If IO.File.Exists(clp) Then
                            MsgBox("您双击打开的版本不是最新的，最近一次保存的文件是：" & vbCrLf & clp, vbExclamation Or vbOKOnly, "请注意")
                            Me.Close()
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                Catch aaa As ArgumentOutOfRangeException
                End Try
                Try
                    IO.File.Delete(YourExeLogoFile_Fri)
                Catch ex As Exception
                End Try
            End If
        End If
        YourJQM_Fri = GetHarddiskSn()
        '--------------------------------------------------------------------------------------------------------------
        Dim fullPath As String = YourExePath_Fri
        Dim directoryPath As String = Path.GetDirectoryName(fullPath)
        Dim rnd1 = New Random(GetRandomSeedbyGuid())
        Dim filename = fullPath.Replace(directoryPath, "") & "_ExcelFZJ_" & Format(rnd1.Next(100000, 999999), "000000")
        M_ZCB.addSubKey("ID", filename)
        '--------------------------------------------------------------------------------------------------------------
        If Not ImGuarder_Fri Then Me.Text = filename
        ExcelMainFile_Fri = ExceltempPath_Fri & "\" & makeHuaStr(14) & ".TMP"
        HaveWPSInstalled_Fri = M_ZCB.IsWPSInstalled()
        If Strings.Right(directoryPath, 1) <> "\" Then directoryPath += "\"
        M_ZCB.addSubKey("ExePath", directoryPath)
        Dim bvc = ReleaseFile()
        If bvc.StartsWith("OK:") Then
            TimerClip.Enabled = True
            '释放文件---
            If IO.File.Exists(ExcelMainFile_Fri) Then

                OpenMainXls()
            End If


        Else
            If Not (bvc = "Err:GQ" Or bvc = "Err:User Abandon Loadding") Then
                MsgBox("很不幸，遇到了错误：" & vbCrLf & bvc, vbOKOnly Or vbExclamation, fullPath)
            End If
            Me.Close()
            Application.Exit()
        End If
    End Sub

    Private Function FindTargetWorkbook(targetHwnd As IntPtr, processName As String) As Process
        Try
            Dim processId As Integer = 0
            GetWindowThreadProcessId(targetHwnd, processId)
            If processId = 0 Then
                MsgBox("错误：无法获取窗口对应的进程ID")
                Return Nothing
            End If

            ' 获取目标进程
            Dim targetProcesses As Process() = Process.GetProcessesByName(processName)

            For Each process As Process In targetProcesses
                Try
                    If process.HasExited Then
                        Continue For ' 进程已退出，跳过
                    End If

                    Dim hwnd As IntPtr = process.MainWindowHandle
                    If process.Id = processId Then
                        Return process
                    End If
                Catch ex As System.ComponentModel.Win32Exception
                    ' 处理权限不足的进程
                    Console.WriteLine($"进程ID {process.Id} 访问被拒绝，需要管理员权限")
                Catch ex As InvalidOperationException
                    ' 处理已退出的进程
                    Console.WriteLine($"进程ID {process.Id} 已终止")
                End Try
            Next

            Return Nothing ' 未找到目标Excel工作簿，返回Nothing
        Catch ex As Exception
            ' 处理全局异常
            MsgBox($"全局错误: {ex.Message}")
            Return Nothing
        End Try
    End Function

    Private Function ohFindExitWindow() As Integer
        Dim MainClassList As New List(Of String) From {
        "XLMAIN",
        "XLDESK"
    }
        Dim classNameList As New List(Of String) From {
        "#32770",
        "Qt5QWindow",
        "QWidget"
    }
        Dim List4CheckOnly As New List(Of String) From {
        "Excel", "是否保存", "Save changes?", "表格", "WPS 表格", ExcelBiaoTi_Fri
        }
        For Each search1 As String In List4CheckOnly
            Dim searcherx As New ChildWindowEnumerator
            searcherx.FindModalDialogsWithTitle(search1)
            For Each stra In searcherx.FoundWindows
                '所有子窗口遍历，找到某个你认可的窗口
                Dim an = stra.ToString.Split("|")
                Dim hWnd As IntPtr = CInt(an(0))
                Dim parentWindow As IntPtr = GetParent(hWnd)
                Dim parentSb As New System.Text.StringBuilder(256)
                Dim parentClassName As String = GetWindowClassName(parentWindow)
                If parentClassName IsNot Nothing Then
                    If MainClassList.Contains(parentClassName) Then
                        Return hWnd
                    End If
                End If
            Next
        Next
        '遍历结束
        Return 0
    End Function


    Private Sub CloseExcelWin(ByVal Hwd_xlMain As IntPtr)
        Dim MainClassList As New List(Of String) From {
        "XLMAIN",
        "XLDESK"
    }
        Dim classNameList As New List(Of String) From {
        "#32770",
        "Qt5QWindow",
        "QWidget"
    }
        Dim List4CheckOnly As New List(Of String) From {
        "Excel", "是否保存", "Save changes?", "表格", "WPS 表格", ExcelBiaoTi_Fri
        }

        For Each search1 As String In List4CheckOnly
            Application.DoEvents()
            Dim searcherx As New ChildWindowEnumerator
            searcherx.FindModalDialogsWithTitle(search1)
            For Each stra In searcherx.FoundWindows
                Application.DoEvents()
                Dim an = stra.ToString.Split("|")
                Dim hWnd As IntPtr = CInt(an(0))
                Dim parentWindow As IntPtr = GetParent(hWnd)
                Dim parentSb As New System.Text.StringBuilder(256)
                Dim parentClassName As String = GetWindowClassName(parentWindow)
                If parentClassName IsNot Nothing Then
                    If MainClassList.Contains(parentClassName) Then
                        SendMessage(hWnd, &H10, IntPtr.Zero, IntPtr.Zero)
                    End If
                End If
            Next
            '遍历结束
        Next
        Try
            SendMessage(Hwd_xlMain, &H10, IntPtr.Zero, IntPtr.Zero)
        Catch ex As Exception

        End Try

    End Sub

    Private Function getWinHwnd(classNm As String) As IntPtr
        Dim iHwndOfApp As IntPtr = New IntPtr(XlmainHwndWhenOpen_This)
        Dim hle As IntPtr = IntPtr.Zero
        Dim IsOk As IntPtr = IntPtr.Zero
        Do
            IsOk = FindWindowEx(IntPtr.Zero, IsOk, classNm, Nothing)
            If IsOk <> IntPtr.Zero Then
                Dim parentWindow As IntPtr = GetParent(IsOk)
                If parentWindow = iHwndOfApp Then
                    hle = IsOk
                    Exit Do
                End If
            End If
            Application.DoEvents()
        Loop While IsOk <> IntPtr.Zero
        If hle = IntPtr.Zero Then Return IntPtr.Zero
        Return hle
    End Function

    Private Sub FindExitWindow()

        Dim hWndd As IntPtr
        If HaveWPSInstalled_Fri Then '如果安装了WPS

            hWndd = ohFindExitWindow()
        Else


            Dim className1 As String = "#32770"
            Dim microsoftToBeLast As String = "Excel"

            If HaveExcelInstalled_Fri Then

                ''改变过了：有ms ，无WPS。先找到saveas窗口，点掉……
                If Not getWinHwnd(className1) = IntPtr.Zero Then ExitSaveasWindow(hWndd)

                Select Case ExcelVer_Fri
                    Case 7, 10, 11
                        microsoftToBeLast = Nothing

                    Case 8, 9
                        microsoftToBeLast = "Microsoft Excel"
                    Case 12
                        microsoftToBeLast = "Microsoft Office Excel"

                    Case Is >= 14
                        className1 = "NUIDialog"
                        microsoftToBeLast = "Microsoft Excel"

                End Select
                hWndd = getWinHwnd(className1)
            End If
        End If
        If hWndd = IntPtr.Zero Then Exit Sub
        If ExitWindowHwnd_Fri = 0 Then
            ExitWindowHwnd_Fri = hWndd
            If ExeReadOnly_Fri = "1" Then
                ExitQuery_Fri = 2
                DontWrite2Exe_Fri = True
            End If


            Select Case CInt(ExitQuery_Fri)
                Case 0
                    Dim FionFrm As New FrmExit
                    FionFrm.Icon = Me.Icon
                    FionFrm.Text = IIf(HaveWPSInstalled_Fri, "WPS", "Microsoft") & " Office -- 是否保存(" & ExitWindowHwnd_Fri & ")"
                    FionFrm.lblQuestion.Text = "是否保存以下文件的更改？" & vbCrLf & "Will You SAVE this workbook?" & vbCrLf & "《" & ExcelBiaoTi_Fri & "》" & IIf(HaveWPSInstalled_Fri And HaveExcelInstalled_Fri, vbCrLf & "Microsoft Office Excel" & ":" & "  Installed", "")

                    Dim rct As RECT
                    If GetWindowRect(ExitWindowHwnd_Fri, rct) Then
                        Dim width3 As Integer = rct.Right - rct.Left
                        Dim height2 As Integer = rct.Bottom - rct.Top
                        MoveWindow(ExitWindowHwnd_Fri, -10000, 0, width3, height2, True)
                    Else
                        MoveWindow(ExitWindowHwnd_Fri, -10000, 0, 800, 500, True)
                    End If
                    FionFrm.Show()
                    Exit Sub
                Case 1
                    Do
                        SendKeys.Send("S")
                        SendKeys.Send("Y")
                        Thread.Sleep(50)
                        If Not IsWindow(ExitWindowHwnd_Fri) Then Exit Do
                        SetForegroundWindow(ExitWindowHwnd_Fri)
                        Application.DoEvents()
                    Loop
                Case 2
                    Do
                        SendKeys.Send("N")
                        Thread.Sleep(50)
                        If Not IsWindow(ExitWindowHwnd_Fri) Then Exit Do
                        SetForegroundWindow(ExitWindowHwnd_Fri)
                        Application.DoEvents()
                    Loop
            End Select
        End If
    End Sub
    Private Sub TimerGuard_Tick(sender As Object, e As EventArgs) Handles TimerGuard.Tick
        Me.Hide()
        If Not IsPidLive(EXE_PID) Then
            If Strings.Right(Me.Text, 1) = "Q" Then
                Me.Close()
                Application.Exit()
            Else
                TimerGuard.Enabled = False
                Try
                    Clipboard.SetText(MainRndStr_This)
                Catch ex As Exception

                End Try

                CloseExcelWin(CLng(XLS_HWND))
                Try
                    Do While IO.File.Exists(ExcelMainFile_Fri)
                        Thread.Sleep(20)
                        IO.File.Delete(ExcelMainFile_Fri)
                    Loop
                Catch ex As Exception

                End Try

                Me.Close()
                Application.Exit()
            End If
        Else
            Try
                jsqMilSecond_This += 1
                If jsqMilSecond_This < 5 Then Exit Sub
                jsqMilSecond_This = 0

                If MainXlsWorkBook_Fri Is Nothing Then Exit Sub
                If Len(PassWordWK_Fri) > 0 Then
                    Try
                        MainXlsWorkBook_Fri.protect(PassWordWK_Fri)
                    Catch ex As Exception
                    End Try
                End If
                If Len(PassWordSht_Fri) > 0 Then
                    Try
                        MainXlsWorkBook_Fri.activesheet.protect(PassWordSht_Fri)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try

        End If


    End Sub


    Private Sub TimerClip_Tick(sender As Object, e As EventArgs) Handles TimerClip.Tick
        If HaveWPSInstalled_Fri Or HaveExcelInstalled_Fri Then
            If ExcelMainFileWithVBABas_Fri = "0" Then
                FindExitWindow()
            End If

        End If

        Dim hdxza = GetForegroundWindow()
        If GetActWinBT.Contains(HuaZF_This) Then
            SendMessage(hdxza, &H10, IntPtr.Zero, IntPtr.Zero)

        End If
        If NoShowVBE_Fri = "1" Then
            Dim hWnd As Long = FindWindow("wndclass_desked_gsk", Nothing)
            If hWnd <> 0 Then
                ShowWindow(hWnd, 0)
            End If
        End If
        If SendGuardPara_This Then
            Dim allStr = System.IO.Path.GetFileName(YourExePath_Fri) & EXE_PID
            If FindWindow(Nothing, allStr) = IntPtr.Zero Then
                If IsGuardParaWorking_This Then
                    IsGuardParaWorking_This = False
                    CallGuarder(MainRndStr_This)

                End If
            Else
                IsGuardParaWorking_This = True
            End If
        End If
    End Sub

    Private Sub FrmZALRINEX_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Len(ExeWinFstIcoSaved_Fri) > 0 Then
            If File.Exists(ExeWinFstIcoSaved_Fri) Then
                Try
                    File.Delete(ExeWinFstIcoSaved_Fri)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

End Class
