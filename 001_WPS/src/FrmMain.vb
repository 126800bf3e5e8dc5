Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Xml.XPath
Imports Microsoft
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.Win32
Imports WPS封装机.M_Zcb
Imports System.Management
Imports System.Drawing.Imaging
Imports System.Text
Imports System.IO.Path

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Dim ActionCS_This As String
    Dim FrmTxtRnd_This As String
    Dim loadOK As Boolean

    Dim ExeInU_This As Boolean
    Dim SelectExeFile_This As String

    Dim rtbox1Loca_This As Point
    Dim ChkWorkSheetLoca_This As Point

    Dim xlApp As Object '作为OFFICE XL
    Private UserHaveSaveas_This As Boolean
    Private TellmeOFFICE64 As String

    Private ExitSoftWithoutWarnning As Boolean
    Private ExitPostion_This As Point

    Private Const vbBell As String = ChrW(7)                    '换行在留言中记为 Chr(7)，壳程序再还原
    Dim ExtraFlesDic_This As New Dictionary(Of String, String)  '要封装的文件→标记（1:工作簿，2:启动图，其他为附带文件的相对路径）
    Dim FZList_This As New List(Of String)                      '要封装的文件，按封装顺序
    Dim ActionCSResultStr_This As String                        '带参数运行时的封装结果
    Dim ExitTime_This As Integer = 10                           '退出时窗口缩小的剩余步数

    ''' <summary>
    ''' Opens the workbook at xls, records its visible sheets, rewrites every macro module line by
    ''' line and appends any missing ThisWorkbook event handlers. It then imports the helper module
    ''' and saves a password-protected copy under FzjAppDataPath_Fri. The result is "OK" plus a
    ''' summary, or "Err:" plus the exception message.
    ''' </summary>
    Function CheckYouCodes(xls As String, Password As String, Optional AutoRepVBAdaima As Boolean = True) As String
        '非WPS-EXCEL官方指定的宏比对代码<>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        'True自动替换目标宏代码，False则只是侦测要处理的代码
        Try
            Dim xrZhuanhuan = "ThisWorkbook.Path"                   '侦测中文件代码需要转换的内容
            Dim xrZhuanhuanTo = "ExcelFZJ_GetExePath"                '侦测中文件代码需要转换的成啥

            Dim xrDuibi = ""                                         '侦测中是否要进行行比对的字符串，为空时则不处理这个功能
            Dim RESultStr As String = ""                             '侦测结果汇总
            Dim ShtName As String = ""                              '侦测中sheet名称或宏代码模块名称

            Dim ChkDeclareMax As String = "00"
            Dim CaoZuoString As String = IIf(AutoRepVBAdaima, "查找(/替换)", "侦测")
            '需要对比的文本若有多行>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
            Dim ModuleZhuangtai(4) As Integer                        '表示各种状态
            ModuleZhuangtai(0) = 0
            ModuleZhuangtai(1) = 0
            ModuleZhuangtai(2) = 0
            ModuleZhuangtai(3) = 0
            ModuleZhuangtai(4) = 0
            xlApp.Application.AutomationSecurity = 3  'msoAutomationSecurityForceDisable   '这句禁止执行excel宏和外部加载
            xlApp.Application.EnableEvents = False                  '关闭Excel的Application事件
            xlApp.Application.DisplayAlerts = False                 '关闭Excel的警告信息对话框 
            xlApp.Application.ScreenUpdating = False                '关闭屏幕更新
            Dim xlWB = xlApp.Workbooks.Open(xls)
            Dim TotalSht As Integer = xlWB.sheets.count

            EachShtThisWKVisible_Fri = ""                        '记录可见的sheet位置
            Dim xh = 0
            For sht = 1 To TotalSht
                ' -1 is xlSheetVisible, so hidden (0) and very hidden (2) sheets are skipped.
                ' Indexes are 1-based; if sheets 1, 3 and 4 are visible the result is "1,3,4".
                If xlWB.sheets(sht).visible = -1 Then
                    If xh = 0 Then
                        EachShtThisWKVisible_Fri = sht.ToString
                    Else
                        EachShtThisWKVisible_Fri = EachShtThisWKVisible_Fri & "," & sht.ToString
                    End If
                    xh = xh + 1
                End If
            Next
            HaveVBACODE_Fri = xlWB.hasVBProject                      '第2015-001 新增，结束
            ' Protection = 1 means the VBA project is locked, so its code cannot be read or
            ' rewritten. Only the message is shown, and nothing is saved in this branch.
            If HaveVBACODE_Fri AndAlso xlWB.VBProject.Protection = 1 Then
                lblMK.ForeColor = Color.Chocolate
                lblMK.Text = "由于此文件您已添加了VBE密码，请先去除VBE密码，封装时软件将会自动添加！"
                PicLastStep.Visible = True
            Else
                Dim UserHaveSaveasCode = 0
                Dim xmk As Integer
                Dim hhh As Integer
                Dim RepCodeCount As Integer
                Dim HaveGetPath_fri As Integer
                Dim HaveActivePath As Integer
                Dim HaveCloseA As Integer
                Dim ForHaveShows As Integer
                If HaveVBACODE_Fri Then
                    Dim HaveExePath = 0
                    Dim ForHaveSavess = 0
                    Dim HaveThiswbBeforeClose As Int16 = 0
                    Dim HaveThiswbSheetdeactivate As Int16 = 0
                    Dim HaveThiswbSheetSelectionChange As Int16 = 0
                    Dim HaveThiswbdeactivate As Int16 = 0
                    Dim HaveThiswbBeforeSave As Int16 = 0
                    Dim HaveThiswbOpen As Int16 = 0
                    ' VBComponents is 1-based, so the loop runs from 1 to Count.
                    Dim MaxModulCount As Integer = xlWB.VBProject.VBComponents.Count  '模块个数
                    Dim xlCodePath As Integer
                    Dim ForHavedeclaresTo As Integer
                    For xmk = 1 To MaxModulCount
                        Dim tmpLineCount As Integer = xlWB.VBProject.VBComponents(xmk).CodeModule.CountOfLines  '这个模块有几行代码
                        ' CountOfDeclarationLines is the size of the module header before the
                        ' first procedure. The Declare check below only looks inside this range.
                        Dim xEncode As Integer = xlWB.VBProject.VBComponents(xmk).CodeModule.CountOfDeclarationLines '找出变量声明代码的行首(编码部分，在VBA代码编写时应该把编码部分放在模块头部)
                        Dim tmpMKname As String = xlWB.VBProject.VBComponents(xmk).Name

                        '这里是新加的代码，用以显示模块的代码行数>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                        Application.DoEvents()
                        Dim UserCloseExaminStat As Boolean = False
                        ' Any module whose name starts with ExcelFZJ_mk2023 (case-insensitive) is
                        ' left untouched. ForHavedeclaresTo lowers the total shown in the progress
                        ' text.
                        If LCase(Strings.Left(tmpMKname, 15)) = LCase("ExcelFZJ_mk2023") Then
                            UserCloseExaminStat = True
                            ForHavedeclaresTo = ForHavedeclaresTo + 1
                        Else
                            Dim TmpwbBeforecloseString = ""                       '各模块代码汇总到此
                            lblMK.Text = "正在处理" & CaoZuoString & "第【" & xmk & "/" & (MaxModulCount - ForHavedeclaresTo) & "】模块<" & tmpMKname & ">..."
                            If tmpLineCount > 0 Then  '如果>0代表有一行。如果=0代表这个代码模块是空白的，不用查找
                                Dim tmpTempzzCODE As String = xlWB.VBProject.VBComponents(xmk).CodeModule.Lines(1, tmpLineCount)   '将代码行载入到数组
                                Dim myCODEline() As String = tmpTempzzCODE.Split(vbNewLine)                                        '将载入的代码行数组 vbCr表示回车符，由于vbNewLine包含了回车符，所以用vbNewLine也一样。
                                ' The module is emptied here and only refilled by AddFromString
                                ' after the loop. An exception in between leaves it empty, but the
                                ' catch path never saves the workbook.
                                xlWB.VBProject.VBComponents(xmk).CodeModule.DeleteLines(1, tmpLineCount)  '将全模块代码删除

                                ' Every original line is written back exactly once, so myCODEline
                                ' must hold at least tmpLineCount entries.
                                For hhh = 1 To tmpLineCount           '循环将原代码重新精加工后添加进去
                                    Application.DoEvents()
                                    Dim tmpLine = myCODEline(hhh - 1).Trim
                                    If xEncode > 0 Then
                                        ' "00" means no Declare has been seen yet. The first
                                        ' Declare in any module's header sets ChkDeclareMax to the
                                        ' first two characters of TellmeOFFICE64, and after that
                                        ' no further module is checked.
                                        If hhh <= xEncode And ChkDeclareMax = "00" Then
                                            Debug.Print(hhh & " 行有 Declare 代码  " & xEncode)
                                            If InStr(1, tmpLine, "Declare") > 0 Then  '表示找到对应行了
                                                ChkDeclareMax = Strings.Left(TellmeOFFICE64, 2)
                                            End If
                                        End If
                                    End If

                                    lblMK.Text = "→当前第【" & hhh & "/" & tmpLineCount & "】行，已处理【" & RepCodeCount & "】行..."
                                    ' Blank lines and lines starting with ' are copied back
                                    ' unchanged and are not counted. RepCodeCount adds up code
                                    ' lines across all modules.
                                    If tmpLine <> "" AndAlso Strings.Left(tmpLine, 1) <> "'" Then
                                        RepCodeCount = RepCodeCount + 1                                       '共处理行数增1
                                        If ForHaveShows = 0 Then
                                            If xrDuibi <> "" Then
                                                ' The ForHaveShows = 0 guard means at most one match
                                                ' is ever counted.
                                                If Trim(tmpLine) = Trim(xrDuibi) Then ForHaveShows = ForHaveShows + 1 '表示找到对应行了

                                            End If
                                        End If
                                        ' Detection is case-insensitive, but the Replace below is
                                        ' case-sensitive. A line such as "activeworkbook.path" is
                                        ' counted but left unchanged.
                                        If InStr(1, UCase(tmpLine), "ACTIVEWORKBOOK.PATH") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If AutoRepVBAdaima Then
                                                If Strings.Left(tmpLine, 1) <> "'" Then tmpLine = tmpLine.Replace("ActiveWorkbook.Path", xrZhuanhuanTo)  '替换旧代码为新代码
                                            Else
                                                If InStr(1, UCase(tmpLine), "ACTIVEWORKBOOK.PATH") > 0 Then xlCodePath = xlCodePath + 1 '不执行替换目录，只侦测只统计个数就行了
                                            End If
                                            HaveActivePath = HaveActivePath + 1
                                        End If
                                        ' This matches any text ending in Workbook.Close,
                                        ' including ThisWorkbook.Close and ActiveWorkbook.Close.
                                        ' Such lines are only counted, never changed.
                                        If InStr(1, UCase(tmpLine), "WORKBOOK.CLOSE") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高

                                            HaveCloseA = HaveCloseA + 1
                                        End If
                                        If InStr(1, tmpLine, "ExcelFZJ_GetExePath") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            HaveExePath = HaveExePath + 1
                                        End If
                                        If InStr(1, tmpLine, ".SaveAs") > 0 And Strings.Left(tmpLine, 1) <> "'" Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            UserHaveSaveasCode = UserHaveSaveasCode + 1
                                        End If
                                        If InStr(1, tmpLine, ".Show") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            ForHaveSavess = ForHaveSavess + 1
                                        End If
                                        If InStr(1, tmpLine, "Private Sub Workbook_BeforeClose(Cancel As Boolean)") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                ' The line number is stored as a flag. hhh starts at
                                                ' 1, so any match gives a non-zero value.
                                                HaveThiswbBeforeClose = hhh
                                                ' The injected lines are placed right after the Sub
                                                ' line, so they run before the user's own handler
                                                ' body. Each one ends with the 'ExcelFZJ_MK2023
                                                ' marker.
                                                tmpLine = tmpLine & vbNewLine & "   If ExeReadOnly_ExcelFZJ = True Then                                 'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      Call ExcelFZJ_StopTime: Call ExcelFZJ_StopTime: ResumeStartTimer_ExcelFZJ = False: ThisWorkbook.Saved = True  'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "   Else                                                                'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      If ThisWorkbook.Saved = True Then                                'ExcelFZJ_MK2023,调用模块中弹出是否保存处理代码"
                                                tmpLine = tmpLine & vbNewLine & "         Call ExcelFZJ_StopTime                                        'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      Else                                                             'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "         If CloseFromCode_ExcelFZJ = False Then Call ExcelFZJ_WKClose  'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "         If ResumeStartTimer_ExcelFZJ Then Cancel = True               'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      End if                                                           'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "   End if                                                              'ExcelFZJ_MK2023"

                                            End If
                                        End If
                                        If InStr(1, tmpLine, "Private Sub Workbook_BeforeSave(ByVal SaveAsUI As Boolean, Cancel As Boolean)") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                HaveThiswbBeforeSave = hhh
                                                tmpLine = tmpLine & vbNewLine & "   If ExeReadOnly_ExcelFZJ = True Then                                 'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      Application.StatusBar =""【"" & Activewindow.caption & ""】为只读，已被设定为不允许保存！""  'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "      Cancel = True                                                    'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "   Else                                                                'ExcelFZJ_MK2023"
                                                ' When Excel would show the Save As dialog, the save
                                                ' is cancelled and SaveXLStoXLSXWithNameTimestamp is
                                                ' called instead.
                                                tmpLine = tmpLine & vbNewLine & "      If SaveAsUI Then Call SaveXLStoXLSXWithNameTimestamp : Cancel = True:SendKeys ""{ESC}"" 'ExcelFZJ_MK2023"
                                                tmpLine = tmpLine & vbNewLine & "   End If                                                              'ExcelFZJ_MK2023"
                                            End If
                                        End If
                                        ' These counters are only tested against 0, to decide
                                        ' whether a default handler is appended.
                                        If InStr(1, tmpLine, "Private Sub Workbook_Deactivate()") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                HaveThiswbdeactivate = HaveThiswbdeactivate + 1
                                                tmpLine = tmpLine & vbNewLine & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023"
                                            End If
                                        End If
                                        If InStr(1, tmpLine, "Private Sub Workbook_SheetDeactivate(ByVal Sh As Object)") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                HaveThiswbSheetdeactivate = HaveThiswbSheetdeactivate + 1
                                                tmpLine = tmpLine & vbNewLine & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023"
                                            End If
                                        End If
                                        If InStr(1, tmpLine, "Private Sub Workbook_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                HaveThiswbSheetSelectionChange = HaveThiswbSheetSelectionChange + 1
                                                tmpLine = tmpLine & vbNewLine & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023"
                                            End If
                                        End If
                                        If InStr(1, tmpLine, "Private Sub Workbook_Open()") > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                            If tmpMKname = "ThisWorkbook" Then
                                                ' The Open hook is a single line placed right after
                                                ' the Sub line, so it runs before the user's own
                                                ' Workbook_Open code.
                                                HaveThiswbOpen = hhh
                                                tmpLine = tmpLine & vbNewLine & "Call ExcelFZJ_WKOpen  'ExcelFZJ_MK2023"
                                            End If
                                        End If
                                        ' With xrZhuanhuan set to "ThisWorkbook.Path", a line such
                                        ' as x = ThisWorkbook.Path & "\a.txt" becomes x =
                                        ' ExcelFZJ_GetExePath & "\a.txt". In detect mode the line
                                        ' is left as is and only counted.
                                        If xrZhuanhuan <> "" Then
                                            If InStr(1, UCase(tmpLine), UCase(xrZhuanhuan)) > 0 Then '只要找到包含这个的代码即可，即使循环如何，也比用 ThisWorkbook.Path 代码效率高
                                                If AutoRepVBAdaima Then
                                                    tmpLine = tmpLine.Replace(xrZhuanhuan, xrZhuanhuanTo)
                                                Else
                                                    xlCodePath = xlCodePath + 1                               '不执行替换目录，只侦测只统计个数就行了
                                                End If
                                                HaveGetPath_fri = HaveGetPath_fri + 1
                                            End If
                                        End If


                                    End If
                                    ' Every line is written back trimmed, so the original
                                    ' indentation is not kept.
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & tmpLine & vbNewLine
                                Next
                            End If                                           '这个有代码行的模块结束
                            ' Default handlers are appended only to the ThisWorkbook module, and
                            ' only for events not found above. They reuse the same text as the
                            ' injected versions.
                            If tmpMKname = "ThisWorkbook" Then               '最后插入最后需要添加的代码>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                                If HaveThiswbBeforeClose = 0 Then            '只要找 Private Sub Workbook_BeforeClose(Cancel As Boolean)
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_BeforeClose(Cancel As Boolean)" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   If ExeReadOnly_ExcelFZJ = True Then                                 'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      Call ExcelFZJ_StopTime: Call ExcelFZJ_StopTime: ResumeStartTimer_ExcelFZJ = False: ThisWorkbook.Saved = True  'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   Else                                                                'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      If ThisWorkbook.Saved = True Then                                'ExcelFZJ_MK2023,调用模块中弹出是否保存处理代码" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "         Call ExcelFZJ_StopTime                                        'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      Else                                                             'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "         If CloseFromCode_ExcelFZJ = False Then Call ExcelFZJ_WKClose  'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "         If ResumeStartTimer_ExcelFZJ Then Cancel = True               'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      End if                                                           'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   End if                                                              'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                                If HaveThiswbBeforeSave = 0 Then            '只要找 Private Sub Workbook_BeforeSave(ByVal SaveAsUI As Boolean, Cancel As Boolean)
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_BeforeSave(ByVal SaveAsUI As Boolean, Cancel As Boolean)" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   If ExeReadOnly_ExcelFZJ = True Then                                 'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      Application.StatusBar =""【"" & Activewindow.caption & ""】为只读，已被设定为不允许保存！""  'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      Cancel = True                                                    'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   Else                                                                'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "      If SaveAsUI Then Call SaveXLStoXLSXWithNameTimestamp: Cancel = True:SendKeys ""{ESC}"" 'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   End If                                                              'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                                If HaveThiswbdeactivate = 0 Then            '只要找 Private Sub Workbook_Deactivate()   
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_Deactivate()" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                                If HaveThiswbSheetdeactivate = 0 Then            '只要找 Private Sub Workbook_SheetDeactivate(ByVal Sh As Object)        
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_SheetDeactivate(ByVal Sh As Object)" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                                If HaveThiswbSheetSelectionChange = 0 Then            '只要找 Private Sub Workbook_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "   If NoCopyRange_ExcelFZJ then Application.CutCopyMode = False        'ExcelFZJ_MK2023" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                                If HaveThiswbOpen = 0 Then            '只要找 Private Sub Workbook_Open()
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Private Sub Workbook_Open()" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "Call ExcelFZJ_WKOpen    'ExcelFZJ_MK2023,调用初始自动" & vbNewLine
                                    TmpwbBeforecloseString = TmpwbBeforecloseString & "End Sub" & vbNewLine
                                End If
                            End If
                            ' <<<<<<<<<<<<<<最后插入最后需要添加的代码结束

                            '-------这段代码是将转存模块中的代码回传到模块中<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
                            xlWB.VBProject.VBComponents(tmpMKname).CodeModule.AddFromString(TmpwbBeforecloseString)
                        End If

                    Next                                                                '这段代码是查找模块的代码结束<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
                End If
                lblMK.Text = "→共处理了【" & RepCodeCount & "】行代码。"
                ' With no code lines the workbook is treated as macro-free. The helper module is
                ' not imported, and the copy is saved as .xlsx unless HaveJSACODE_Fri is set.
                If RepCodeCount = 0 Then HaveVBACODE_Fri = False  '没有代码的话取消vb代码记录 - 2016-06-01加入
                ModuleZhuangtai(0) = xmk
                ModuleZhuangtai(1) = hhh
                ModuleZhuangtai(2) = RepCodeCount   '
                ModuleZhuangtai(3) = HaveGetPath_fri   '表示一共处理了指定错误的行数
                ModuleZhuangtai(4) = ForHaveShows   '表示找到对应代码行的总数

                ' The opening part with module and line counts appears only when some
                ' ThisWorkbook.Path was found. The ActiveWorkbook.Path and Workbook.Close counts
                ' are appended either way.
                RESultStr = IIf(HaveGetPath_fri = 0, "",
                           "您的EXCEL文件中包含有" & xmk & "个模块，" & RepCodeCount & "行代码" &
                           IIf(HaveGetPath_fri = 0, "", "，" & HaveGetPath_fri & "处" & xrZhuanhuan)
                                               ) &
                           IIf(HaveActivePath = 0, "", "，" & HaveActivePath & "处ActiveWorkbook.Path") &
                               IIf(HaveCloseA = 0, "", "，" & HaveCloseA & "处Workbook.Close") &
                          IIf(xrDuibi = "", "", IIf(ForHaveShows = 0, "", "，" & ForHaveShows & "个" & xrDuibi))   '共处理了多少代码行

                If UserHaveSaveasCode > 0 Then UserHaveSaveas_This = True Else UserHaveSaveas_This = False  'UserHaveSaveasCode为代码中对另保存的代码处理
                Dim FileFormats As Int16 = 51
                If HaveVBACODE_Fri Then
                    Try
                        For Each xi In xlWB.VBProject.VBComponents
                            ' A previous copy of the helper module is removed by its exact name
                            ' before importing. Removal changes the collection, so the loop exits
                            ' right away, and any error here is ignored.
                            If xi.Name = "ExcelFZJ_mk2023" Then xlWB.VBProject.VBComponents.Remove(xi) : Exit For
                        Next
                    Catch ex As Exception
                    End Try
                    ' The .bas file is read from the bas folder next to curEXEPath_Fri.
                    xlWB.vbProject.VBComponents.Import(Path.Combine(curEXEPath_Fri, "bas\ExcelFZJ_mk2023.bas"))
                    ' The pause after the import is kept because, without it, loading the code
                    ' tends to fail.
                    Threading.Thread.Sleep(100)      '这一句不加加载代码易出错
                    FileFormats = 52
                End If
                If HaveJSACODE_Fri Then FileFormats = 52

                '-----这里开始生成您需要的对应的文件名------

                If Not Directory.Exists(FzjAppDataPath_Fri) Then
                    Directory.CreateDirectory(FzjAppDataPath_Fri)
                End If
                ' The extension is appended to the full file name. For example, "D:\x\Book1.xlsx"
                ' becomes "Book1.xlsx.xlsm" inside FzjAppDataPath_Fri.
                Dim tmpUserSelect_YM = Path.Combine(FzjAppDataPath_Fri, Path.GetFileName(rtbox1.Text) & IIf(HaveVBACODE_Fri Or HaveJSACODE_Fri, ".xlsm", ".xlsx"))

                ' Any existing copy is deleted first, so SaveAs writes a fresh file.
                If File.Exists(tmpUserSelect_YM) Then File.Delete(tmpUserSelect_YM)

                Try
                    ' Save errors are caught and ignored, so an "OK" result does not by itself
                    ' show the copy was written.
                    xlWB.saveas(filename:=tmpUserSelect_YM, FileFormat:=FileFormats, Password:="OpeN" & MySoftSBM_Fri & " ", WriteResPassword:="", ReadOnlyRecommended:=False, CreateBackup:=False)
                Catch ex As Exception
                End Try

                ' The source file is closed without saving, so every rewrite above exists only in
                ' the saved copy.
                xlWB.close(False)
            End If

            xlApp.Application.EnableEvents = True
            xlApp.Application.DisplayAlerts = True
            xlApp.Application.ScreenUpdating = True
            ' This sets the value to 2 (by UI) rather than restoring whatever setting was there
            ' before.
            xlApp.Application.AutomationSecurity = 2
            Return "OK" & RESultStr                                                '<<<<<<<<<<<<<<<<<<<<<<<<
        Catch ex As Exception
            xlApp.Application.AutomationSecurity = 2
            Return "Err:" & ex.Message                                          '<<<<<<<<<<<<<<<<<<<<<<<<<<<
        End Try

    End Function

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


    Private Sub lblMK_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtbox1.MouseDoubleClick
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


    Private Sub 启用Excel快捷工具ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 启用Excel快捷工具ToolStripMenuItem.Click
        Dim strIni As String = M_INI.getSubKey("FZJRibbon", "")
        Dim isUN As String

        ' Only an exact "Y" counts as enabled. A missing key or any other value takes the enable
        ' branch.
        If Not strIni Is Nothing AndAlso strIni = "Y" Then
            M_INI.addSubKey("FZJRibbon", "N", "")
            启用Excel快捷工具ToolStripMenuItem.Checked = False
            isUN = "-0"
        Else
            isUN = "-1"
            M_INI.addSubKey("FZJRibbon", "Y", "")
            启用Excel快捷工具ToolStripMenuItem.Checked = True
        End If

        Dim pro_runshell As New Process
        ' The helper is passed "-0" to disable and "-1" to enable, matching the message below.
        Dim startinfo As New ProcessStartInfo("UnInsExcel2Exe.exe", isUN)
        startinfo.CreateNoWindow = True
        startinfo.UseShellExecute = False
        startinfo.RedirectStandardError = True
        pro_runshell.StartInfo = startinfo
        pro_runshell.Start()
        ' This blocks the window until the helper exits, so the message is shown only after the
        ' change has been applied.
        pro_runshell.WaitForExit()
        MsgBox("Excel快捷工具已经【" & IIf(isUN = "-0", "禁", "启") & "用】", vbInformation, "提示")

    End Sub

    Private Sub 访问WPS封装机官网下载最新版本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 访问WPS封装机官网下载最新版本ToolStripMenuItem.Click
        Try
            Dim OpenIE As Long = ShellExecute(Me.Handle, "open", lblUrl.Text, 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    Private Sub 访问WPS官网下载最新版本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 访问WPS官网下载最新版本ToolStripMenuItem.Click

        Try
            Dim OpenIE As Long = ShellExecute(Me.Handle, "open", "www.wps.com", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    Private Sub 封装机对OfficeWPS的支持ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 封装机对OfficeWPS的支持ToolStripMenuItem.Click, Exe被误报或打不开怎么办ToolStripMenuItem.Click
        Dim frmEV As New FrmEnviron
        frmEV.Icon = Me.Icon
        ' The path is resolved from the executable's folder, not the working directory.
        Dim vrs As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\txt\virus.txt"
        If File.Exists(vrs) Then
            ' Encoding.Default reads the file in the system ANSI code page.
            Dim MyStrAry() As String = File.ReadAllLines(vrs, System.Text.Encoding.Default)
            For Each item In MyStrAry
                frmEV.TextBox1.Text &= item & vbCrLf
            Next

        Else
            MessageBox.Show("virus.txt 文件不存在")
        End If
        frmEV.ShowDialog()
    End Sub

    Private Sub ChkWorkSheet_CheckedChanged(sender As Object, e As EventArgs) Handles ChkWorkSheet.CheckedChanged
        ' Unchecking here raises CheckedChanged again with False, so the Else branch below
        ' restores the layout before Exit Sub returns.
        If sender.Checked = True AndAlso Not ZcYet_Fri Then
            sender.Checked = False
            MsgBox("封装【只读Exe】功能是专业版、企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation, "温馨提示")
            Exit Sub
        End If
        If sender.Checked = True Then
            ' Checked, it moves to rtbox1's column, 2 px above its saved Y.
            ChkWorkSheet.Location = New Point(rtbox1Loca_This.X, ChkWorkSheetLoca_This.Y - 2)
            ChkICO.Visible = False
        Else
            ChkICO.Visible = True
            ChkWorkSheet.Location = New Point(ChkWorkSheetLoca_This.X, ChkWorkSheetLoca_This.Y)
        End If
        '取消工作表保护后
        GrpReadOnly.Visible = sender.Checked
        GrpReadOnly.Left = rtbox1Loca_This.X
        GrpReadOnly.Top = ChkWorkSheet.Top
        ChkWorkSheet.Text = IIf(sender.Checked = True, "【工作表保护设置】", "表")
        ' Once checked, the checkbox hides itself and the read-only group box takes its place at
        ' the same Top.
        ChkWorkSheet.Visible = Not ChkWorkSheet.Checked
    End Sub

    Private Sub PicVideo_Click(sender As Object, e As EventArgs) Handles PicVideo.Click
        Try
            Dim OpenIE As Long = ShellExecute(0, "open", "https://www.bilibili.com/video/BV1d8KbeuEoH/", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ChkLimit_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLimit.CheckedChanged
        ChkStrict.Visible = ChkLimit.Checked
        ChkCloud.Visible = ChkLimit.Checked
        ComboCS.Visible = ChkLimit.Checked
        DateTimePicker1.Visible = ChkLimit.Checked

        ChkStrict.Enabled = ChkLimit.Checked
        ChkCloud.Enabled = ChkLimit.Checked
        ComboCS.Enabled = ChkLimit.Checked
        DateTimePicker1.Enabled = ChkLimit.Checked
        ' Both the Visible and Enabled states of the limit controls follow this box, and the
        ' choice is stored as "1" or "0".
        M_INI.addSubKey("EasyLmt", IIf(ChkLimit.Checked, "1", "0"), "")
    End Sub

    Private Sub PicSQ_Click(sender As Object, e As EventArgs) Handles PicSQ.Click
        ' The position and the flag are set before Restart, which closes this form.
        ExitPostion_This = Me.Location
        ExitSoftWithoutWarnning = True
        Exmsgbox("正在刷新授权信息...", SoftName_Fri, 0, 2, "http://www.packager.example/WPS/")
        Application.Restart()
        Application.Exit()
        ExitSoftWithoutWarnning = False

    End Sub

    Private Sub CmdIcoSel_Click(sender As Object, e As EventArgs) Handles CmdIcoSel.Click, rtIcobox1.MouseDoubleClick
        If Not ZcYet_Fri Then
            MsgBox("【更换图标】功能是专业版（及以上）版本的功能，请注册支持我们！" & vbCrLf & Text, vbExclamation, "温馨提示")
        End If
        With Me.OpenFileDialog1
            .Title = "选择一个图标文件，作为封装后Exe的图标.."
            .Filter = "图标文件（*.ico)|*.ico"
            .FilterIndex = 0
            .Multiselect = False
            .FileName = ""
            .InitialDirectory = curEXEPath_Fri & "\icoes\"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The extension is checked again because a name typed into the dialog bypasses the
                ' filter.
                If GetExtension(.FileName).ToLower() = ".ico" Then
                    rtIcobox1.Text = .FileName
                    M_INI.addSubKey("LastExeIco", rtIcobox1.Text, "")
                End If
            End If
        End With
    End Sub

    Private Sub ChkICO_CheckedChanged(sender As Object, e As EventArgs) Handles ChkICO.CheckedChanged
        rtIcobox1.Visible = sender.Checked
        CmdIcoSel.Visible = rtIcobox1.Visible
        lblFunc.Visible = Not rtIcobox1.Visible
        If rtIcobox1.Visible Then
            rtIcobox1.Location = rtbox1Loca_This
            CmdIcoSel.Location = New Point(rtIcobox1.Location.X + rtIcobox1.Width + 1, rtIcobox1.Location.Y - 1)

            ' The icon box takes rtbox1's saved spot, and rtbox1 moves up by its own height plus 3
            ' px. For example, with a height of 21 at Y 100, rtbox1 moves to Y 76.
            rtbox1.Location = New Point(rtbox1Loca_This.X, rtbox1Loca_This.Y - rtbox1.Height - 3)
            PicLastStep.Location = New Point(rtbox1.Location.X + rtbox1.Width + 4, rtbox1.Location.Y)
            CmdSel.Location = New Point(rtbox1.Location.X + rtbox1.Width + 1, rtbox1.Location.Y - 1)
        Else
            rtbox1.Location = rtbox1Loca_This

            PicLastStep.Location = New Point(rtbox1Loca_This.X + rtbox1.Width + 4, rtbox1.Location.Y)
            CmdSel.Location = New Point(rtbox1Loca_This.X + rtbox1.Width + 1, rtbox1.Location.Y)

            ' With the icon option off, the icon box sits below rtbox1 with the same 3 px gap. For
            ' example, it is placed at Y 124 for the numbers above.
            rtIcobox1.Location = New Point(rtbox1Loca_This.X, rtbox1Loca_This.Y + rtbox1.Height + 3)
            CmdIcoSel.Location = New Point(rtbox1Loca_This.X, rtIcobox1.Location.Y)
        End If
    End Sub

    Private Sub rtIcobox1_DragDrop(sender As Object, e As DragEventArgs) Handles rtIcobox1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim arr() As String = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is used.
            Dim key As String = arr(0)
            Dim imgs As String = ".ico;"
            ' This is a case-insensitive lookup in a ";"-terminated list, so any added extension
            ' must also end with ";".
            If imgs.Contains(GetExtension(key).ToLower() & ";") Then
                ' A dropped path is not written to LastExeIco, unlike one picked in the dialog.
                Me.rtIcobox1.Text = key
            Else
                Exmsgbox("拖拉的图标文件格式必须是*.ico", SoftName_Fri, 0, 5, "http://www.packager.example/")
            End If
        End If
    End Sub

    Private Sub rtIcobox1_DragEnter(sender As Object, e As DragEventArgs) Handles rtIcobox1.DragEnter, rtbox1.DragEnter
        ' Other data leaves Effect at None, so DragDrop never fires for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.All
    End Sub

    Private Sub CmdSel_Click(sender As Object, e As EventArgs) Handles CmdSel.Click
        With Me.OpenFileDialog1
            .Title = "选择一个待封装的Wps/Excel文件(或要还原的Exe).."
            .Filter = "Wps/Excel文件|*" & ConstSurpportExt_Fri.TrimEnd("|").Replace("|", ";*") & "|封装的Exe|*.exe"
            .FilterIndex = 0
            .Multiselect = False
            .FileName = ""
            If .ShowDialog = Windows.Forms.DialogResult.OK Then SelFile(.FileName)
        End With
    End Sub

    Private Sub rtbox1_DragDrop(sender As Object, e As DragEventArgs) Handles rtbox1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim arr() As String = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first dropped file is used.
            SelFile(arr(0))
        End If
    End Sub

    ''' <summary>
    ''' 取得待封装的工作簿(ConstSurpportExt_Fri)，或要还原的Exe(CmdNextStep 为"还原"，点击后走 HuanYuanExe)，如 Load 对参数文件的处理
    ''' </summary>
    Private Sub SelFile(key As String)
        Dim ext As String = GetExtension(key).ToLower()
        If ext <> ".exe" AndAlso Not ("|" & ConstSurpportExt_Fri).Contains("|" & ext & "|") Then
            MsgBox("选择或拖拉的文件格式必须是" & ConstSurpportExt_Fri.TrimEnd("|").Replace("|", "/") & "，或要还原的.exe！" & vbCrLf & key, vbExclamation, "温馨提示")
            Return
        End If
        ClickPicLastStep()      '回到第一步，CmdNextStep 可见
        rtbox1.Text = key
        If ext = ".exe" Then
            CmdNextStep.Text = "还原"
            SelectExeFile_This = key
        Else
            CmdNextStep.Text = ">>预处理(&D)"
            SelectExeFile_This = ""
            ReadandWriteSBM()
        End If
    End Sub

    Private Sub ChkStrict_CheckedChanged(sender As Object, e As EventArgs) Handles ChkStrict.CheckedChanged
        M_INI.addSubKey("EasyStrict", IIf(ChkStrict.Checked, "1", "0"), "")
    End Sub

    Private Sub PicSet_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicSet.MouseUp
        ContextMenuStrip1.Show(MousePosition)
    End Sub

    Private Sub lblUrl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblUrl.MouseMove, lblQQ.MouseMove, lblJQM.MouseMove
        Dim lbl As Label = sender
        lbl.Font = New Font(lbl.Font, FontStyle.Bold)
    End Sub

    Private Sub lblUrl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUrl.MouseLeave, lblQQ.MouseLeave, lblJQM.MouseLeave
        Dim lbl As Label = sender
        lbl.Font = New Font(lbl.Font, FontStyle.Regular)
    End Sub

    Private Sub lblJQM_Click(sender As Object, e As EventArgs) Handles lblJQM.Click
        Clipboard.SetData(DataFormats.Text, YourJQM_Fri)
        MsgBox("机器码已被复制到剪切板，可贴在任何文本框内。", MsgBoxStyle.Information, YourJQM_Fri)
    End Sub

    Private Sub lblQQ_Click(sender As Object, e As EventArgs) Handles lblQQ.Click
        Try
            Dim OpenIE As Long = ShellExecute(0, "open", "tencent://message/?uin=" & lblQQ.Text.Replace("QQ:", "") & "&Site=你好我想注册WPS封装机,我的机器序列号是：" & YourJQM_Fri & "&Menu=yes", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub PicPC_Click(sender As Object, e As EventArgs) Handles PicPC.Click
        '可用电脑：机器码各以"/"结尾，"*"为不限；留言：换行记为 vbBell。两者都写入封装的说明，不能含"|"
        Dim oldPC As String = IIf(YourSpecialPC_Fri = "*", "*", YourSpecialPC_Fri.Replace("/", ",").TrimEnd(","))
        Dim pcs As String = InputBox("指定可用电脑的机器码(多台用逗号分开，* 为不限)：", Text, oldPC).Trim
        If pcs.Length = 0 Then Return
        If pcs <> oldPC Then YourSpecialPC_Fri = IIf(pcs = "*", "*", String.Join("", pcs.Split({",", "，", " ", ";", "|", "/"}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s & "/")))
        Dim oldWds As String = GivenWords_Fri.Replace(vbBell, " ")
        Dim wds As String = InputBox("给用户留言(打开Exe的提示中显示)：", Text, oldWds).Trim
        If wds.Length > 0 AndAlso wds <> oldWds Then
            GivenWords_Fri = wds.Replace("|", "｜")
            M_INI.addSubKey("GivenWds", GivenWords_Fri, "")
        End If
        MsgBox("可用电脑：" & IIf(YourSpecialPC_Fri = "*", "不限", YourSpecialPC_Fri) & vbCrLf & "留言：" & GivenWords_Fri.Replace(vbBell, vbCrLf), vbInformation, "指定可用电脑、给用户留言")
    End Sub

    Private Sub PicLogin_Click(sender As Object, e As EventArgs) Handles PicLogin.Click
        MsgBox("待封装的文件如有VBA代码：" & vbCrLf &
               "1. 先去除文件打开密码和VBA工程密码，封装时软件会自动添加；" & vbCrLf &
               "2. 代码中的 ThisWorkbook.Path、ActiveWorkbook.Path 会换成 ExcelFZJ_GetExePath(Exe所在的文件夹)；" & vbCrLf &
               "3. 不要用 .SaveAs 另存为其他文件，否则封装的Exe将失控，请改用 .SaveCopyAs 或 FileCopy；" & vbCrLf &
               "4. ThisWorkbook 的 Open、BeforeClose、BeforeSave 等事件会加入标有 'ExcelFZJ_MK2023 的代码，请勿删改；" & vbCrLf &
               "5. 打开这样的Exe需要微软Excel或支持VBA的WPS。", vbInformation, "温馨提示")
    End Sub

    Private Sub 给用户制作注册码ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 给用户制作注册码ToolStripMenuItem.Click
        Dim frmZ As New FrmZC
        frmZ.Icon = Me.Icon
        frmZ.Text = "会员用户云授权和本地注册"
        frmZ.ShowDialog()
    End Sub

    Private Sub 图片转IcoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 图片转IcoToolStripMenuItem.Click
        With Me.OpenFileDialog1
            .Title = "选择一个Png图片，转成Ico图标文件(放在图片旁).."
            .Filter = "Png图片（*.png)|*.png"
            .FilterIndex = 0
            .Multiselect = False
            .FileName = ""
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    Dim icoFile As String = ChangeExtension(.FileName, ".ico")
                    Dim ms As New MemoryStream
                    Using img As Image = Image.FromFile(.FileName), bmp As New Bitmap(img, 256, 256)
                        bmp.Save(ms, ImageFormat.Png)
                    End Using
                    'Ico文件：文件头(6字节)，一个目录项(16字节，宽高记0即256，32位色)，其后是Png数据
                    Using bw As New BinaryWriter(File.Create(icoFile))
                        bw.Write(New Byte() {0, 0, 1, 0, 1, 0, 0, 0, 0, 0, 1, 0, 32, 0})
                        bw.Write(CInt(ms.Length))
                        bw.Write(22)
                        bw.Write(ms.ToArray())
                    End Using
                    MsgBox("已转换为Ico图标文件：" & vbCrLf & icoFile, vbInformation, "Png图片转Ico")
                Catch ex As Exception
                    MsgBox(ex.Message, vbExclamation, "Png图片转Ico")
                End Try
            End If
        End With
    End Sub

    Private Sub 提取Exe的图标文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 提取Exe的图标文件ToolStripMenuItem.Click
        With Me.OpenFileDialog1
            .Title = "选择一个Exe文件，提取它的图标(放在Exe旁).."
            .Filter = "Exe文件（*.exe)|*.exe"
            .FilterIndex = 0
            .Multiselect = False
            .FileName = ""
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    Dim icoFile As String = ChangeExtension(.FileName, ".ico")
                    Using ico As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(.FileName), fs As FileStream = File.Create(icoFile)
                        ico.Save(fs)
                    End Using
                    MsgBox("已提取Exe的图标文件：" & vbCrLf & icoFile, vbInformation, "提取Exe的图标文件")
                Catch ex As Exception
                    MsgBox(ex.Message, vbExclamation, "提取Exe的图标文件")
                End Try
            End If
        End With
    End Sub

    Private Sub 更换Exe的图标文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 更换Exe的图标文件ToolStripMenuItem.Click
        With Me.OpenFileDialog1
            .Title = "选择一个要更换图标的Exe文件.."
            .Filter = "Exe文件（*.exe)|*.exe"
            .FilterIndex = 0
            .Multiselect = False
            .FileName = ""
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Return
            Dim exeWjm As String = .FileName
            .Title = "选择一个图标文件，作为这个Exe的新图标.."
            .Filter = "图标文件（*.ico)|*.ico"
            .FileName = ""
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Return
            Dim modiRLT$ = ModifyZALRINEX_Ico(exeWjm, .FileName)
            If modiRLT.StartsWith("OK") Then
                MsgBox("Exe的图标已更换：" & vbCrLf & exeWjm, vbInformation, "更换Exe的图标文件")
            Else
                MsgBox("图标修改失败，选择的图标文件可能不是一个合格的Ico文件。" & vbCrLf & modiRLT, vbExclamation, "更换Exe的图标文件")
            End If
        End With
    End Sub

    Private Sub VisiGrpA(TF As Boolean)
        '第一步（选文件、设限、选项）的控件
        ChkLimit.Visible = TF
        ChkStrict.Visible = TF And ChkLimit.Checked
        ChkCloud.Visible = TF And ChkLimit.Checked
        ComboCS.Visible = TF And ChkLimit.Checked
        DateTimePicker1.Visible = TF And ChkLimit.Checked
        ChkWorkSheet.Visible = TF
        ChkICO.Visible = TF
        rtIcobox1.Visible = TF And ChkICO.Checked
        CmdNextStep.Visible = TF
    End Sub

    Private Sub VisiGrpB(TF As Boolean)
        '第二步（预处理结果、封装、打开Exe）的控件
        lblMK.Visible = TF
        CmdFZJ.Visible = TF
        CmdOpenExe.Visible = TF
        PicLastStep.Visible = TF
    End Sub

    Private Sub LetReadOnlySet()
        '读取工作表保护设置，没有设置时用窗体上的默认值
        Dim RoSet As String = M_INI.getSubKey("ReadOnlySet", "")
        If RoSet IsNot Nothing AndAlso RoSet.Length = 4 Then
            ChkHideForm.Checked = (Mid(RoSet, 1, 1) = "1")
            ChkNoForm.Checked = (Mid(RoSet, 2, 1) = "1")
            ChkWK.Checked = (Mid(RoSet, 3, 1) = "1")
            RDShtA.Checked = (Mid(RoSet, 4, 1) = "1")
            RDAllShts.Checked = Not RDShtA.Checked
        End If
    End Sub

    Private Sub SaveReadOnlySet()
        '保存工作表保护设置：隐藏公式、非公式单元格不可输入、保护工作簿、仅第一张表
        M_INI.addSubKey("ReadOnlySet", IIf(ChkHideForm.Checked, "1", "0") & IIf(ChkNoForm.Checked, "1", "0") & IIf(ChkWK.Checked, "1", "0") & IIf(RDShtA.Checked, "1", "0"), "")
    End Sub

    Private Sub ReadandWriteSBM()
        '本软件识别码：从注册表读出，没有则产生一个并写入
        MySoftSBM_Fri = ReadSubKey("SBM")
        If Len(MySoftSBM_Fri) = 0 Then
            MySoftSBM_Fri = GenerateRandomString(8)
            WriteSubKey("SBM", MySoftSBM_Fri)
        End If
    End Sub

    ''' <summary>
    ''' VBA工程加密：打开VBE的工程属性窗口，按键勾选“查看时锁定工程”并两次填入密码。
    ''' 工程属性窗口是模态的，所以按键由另一线程稍后送出。成功返回"OK"，否则返回错误信息。
    ''' </summary>
    Private Function AddVBProjectProtection(ByVal psd As String) As String
        Try
            xlApp.VBE.ActiveVBProject = xlApp.ActiveWorkbook.VBProject
            Dim keys As String = "+{TAB}{RIGHT}%V{+}{TAB}" & psd & "{TAB}" & psd & "~"
            Dim t As New Threading.Thread(Sub()
                                              Threading.Thread.Sleep(1000)
                                              SendKeys.SendWait(keys)
                                          End Sub)
            t.Start()
            xlApp.VBE.CommandBars(1).FindControl(ID:=2578, recursive:=True).Execute() '2578：工程属性...
            t.Join()
            Return "OK"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function AddJSAProjectProtection(ByVal psd As String) As String
        ' TODO JSA工程加密：WPS的JSA工程如何加密尚不清楚，目前不加密
        Return "OK"
    End Function

#Region "打包"
    ''' <summary>
    ''' 封装：复制壳程序，把 FZList_This 中的文件分段倒序追加其后，再写入加密的说明(文件表+infoStr)与长度标识，格式与 ZALRINEX 的 ReDabao 相同
    ''' </summary>
    Private Function Dabao(ZalrinexForCopy As String, BuildName As String, infoStr As String) As String
        Try
            If File.Exists(BuildName) Then File.Delete(BuildName)
            File.Copy(ZalrinexForCopy, BuildName)
            Dim lnglen As Long = New FileInfo(BuildName).Length
            Dim ForWhatInfo As String = ""
            For Each nmi As String In FZList_This
                Dim bsAll() As Byte = File.ReadAllBytes(nmi)
                Dim lenth As ULong = bsAll.Length
                Dim post2fn As Short = GetNewConstLen(lenth)
                For pos As Long = 0 To bsAll.Length - 1 Step ConstfsLen_Fri
                    Dim bs(Math.Min(ConstfsLen_Fri, bsAll.Length - pos) - 1) As Byte
                    Array.Copy(bsAll, pos, bs, 0, bs.Length)
                    Array.Reverse(bs)
                    My.Computer.FileSystem.WriteAllBytes(BuildName, bs, True)
                Next
                ForWhatInfo += ExtraFlesDic_This(nmi) & vbTab & lnglen.ToString & vbTab & lenth.ToString & CovertNumto30(post2fn) & vbTab & Path.GetExtension(nmi) & "!"
                lnglen += lenth
            Next
            ForWhatInfo += ConstExeHeader_Fri & "|" & infoStr
            Dim txtEnc As String = Encrypt(ForWhatInfo)
            Dim LenStr20 As String = Covert10toNum(Len(txtEnc).ToString.PadLeft(20, "0"c)) & ConstExeHeader_Fri
            My.Computer.FileSystem.WriteAllBytes(BuildName, System.Text.Encoding.ASCII.GetBytes(txtEnc & LenStr20), True)
            CmdOpenExe.Tag = BuildName
            Return ToGMK(New FileInfo(BuildName).Length)
        Catch ex As Exception
            Return "Err:" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' 把要素文件(YuanSuFilesPath_Fri 的 3 至 7 号)原样追加到壳程序后面成为 ZALRINEX_with_ySu.exe，返回 ZALRINEX 读取它们的说明(各项以 ? 分开)
    ''' </summary>
    Private Function RebulitZALRINEX(YuanSuDir As String) As String
        IsFatZALRINEX_Fri = False
        If Len(YuanSuDir) = 0 Then Return ""
        Dim FatExe As String = curEXEPath_Fri & "\ZALRINEX_with_ySu.exe"
        Dim Words As String = "0""0""0""ZALRINEX_with_ySu.exe"
        File.Copy(curEXEPath_Fri & "\Working_ZALRINEX.exe", FatExe, True)
        Dim lnglen As Long = New FileInfo(FatExe).Length
        For k As Integer = 3 To 7
            If Not YuanSuFilesPath_Fri.ContainsKey(k) OrElse Len(YuanSuFilesPath_Fri(k)) = 0 Then Continue For
            Dim fl As String = YuanSuFilesPath_Fri(k)
            If Not File.Exists(fl) Then fl = Path.Combine(YuanSuDir, fl)
            If File.Exists(fl) Then
                Dim bs() As Byte = File.ReadAllBytes(fl)
                My.Computer.FileSystem.WriteAllBytes(FatExe, bs, True)
                Words += "?" & k & """" & lnglen & """" & bs.Length & """" & Path.GetFileName(fl)
                lnglen += bs.Length
            Else    '帮助④、链接⑦可以是网址
                Words += "?" & k & """0""0""" & YuanSuFilesPath_Fri(k)
            End If
            IsFatZALRINEX_Fri = True
        Next
        If Not IsFatZALRINEX_Fri Then Return ""
        Return Words
    End Function

    ''' <summary>
    ''' Exe还原：从选中的 .exe 中取出被封装的工作簿，放在 .exe 旁边
    ''' </summary>
    Private Function ReleaseFile() As String
        Dim arrXML = GetXML(SelectExeFile_This).Split("!")
        If arrXML.Length < 2 Then Return "Err:" & arrXML(0)
        Dim sp() As String = arrXML(0).Split(vbTab)
        Dim outFile As String = Path.Combine(Path.GetDirectoryName(SelectExeFile_This), Mid(sp(0), 3))
        GetNewConstLen4JB(Strings.Right(sp(2), 2))
        Dim msg As String = Jiebao(SelectExeFile_This, sp(1), CLng(Strings.Left(sp(2), Len(sp(2)) - 2)), outFile)
        If msg.StartsWith("OK") Then Return "OK:已还原为 " & outFile
        Return msg
    End Function
#End Region
End Class
