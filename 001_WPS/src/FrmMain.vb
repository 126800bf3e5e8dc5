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

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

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
End Class
