Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' 壳程序(ZALRINEX)自己的全局参数与API声明；与封装机共用的部分在 M_Sub (001_WPS\src\M_Sub.vb)
''' </summary>
Module MSub
    Friend ExcelApp_Fri As Object              'Excel/WPS 的 Application
    Friend MainXlsWorkBook_Fri As Object       '打开的主工作簿
    Friend HaveExcelInstalled_Fri As Boolean   '是否已安装MS Office Excel
    Friend YourExePath_Fri As String           '本.exe的路径
    Friend YourExeLogoFile_Fri As String       '本.exe的图标文件
    Friend ExceltempPath_Fri As String         '解包的临时文件夹
    Friend ExcelMainFile_Fri As String         '解包出的主工作簿
    Friend ExcelMainFileWithVBABas_Fri As String
    Friend ExcelBiaoTi_Fri As String           '窗口标题
    Friend ExcelBiaoTi2_Fri As String
    Friend YourOwnerJQM_Fri As String          '封装者的机器码
    Friend YourPassword_Fri As String          '打开密码
    Friend LoginPassWord_Fri As String         '登录账号与密码的编码串
    Friend UserQyPSDCombo_Fri As Boolean       '登录时用下拉框选账号
    Friend SheetsNo4ThisUser_Fri() As String   '当前登录账号能打开的工作表
    Friend StartPic_Fri As String              '启动图片
    Friend StartPicPsdPos_Fri As String
    Friend StartPicSize_Fri As String
    Friend PicQdColorValue_Fri As String       '"R,G,B"
    Friend ExeReadOnly_Fri As String
    Friend UserSaveDo_Fri As String
    Friend NoShowVBE_Fri As String
    Friend NoCopyRange_Fri As String
    Friend ExitQuery_Fri As String
    Friend NoBeepWhenExitExe_Fri As Boolean
    Friend ExeWinFstIco_Fri As String
    Friend ExeWinFstIcoSaved_Fri As String
    Friend FatZALRINEXInfo_Fri As String
    Friend ExeInGroup_Fri As String
    Friend DontWrite2Exe_Fri As Boolean        '关闭时不写回.exe
    Friend ImGuarder_Fri As Boolean            '本进程是守护进程
    Friend IsBendi_Fri As Boolean              '本地授权
    Friend ExitZcFormCode_Fri As Integer
    Friend ExitWindowHwnd_Fri As IntPtr
    Friend AllJQ_CS_Fri As New Dictionary(Of String, String)   '机器码/已打开次数
    Friend AllJQ_TM_Fri As New Dictionary(Of String, String)   '机器码/最后打开时间
    Friend DicFatZalrinexFiles_Fri As New Dictionary(Of String, String)
    Friend ReleaseFilesFromFatZALRINEX_Fri As New Dictionary(Of String, String)

    Declare Auto Function GetClassName Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer
    Declare Auto Function GetParent Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Declare Auto Function GetWindowText Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpString As StringBuilder, ByVal nMaxCount As Integer) As Integer
    Declare Auto Function GetWindowText Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpString As String, ByVal nMaxCount As Integer) As Integer
    Declare Auto Function GetWindowTextLength Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
    Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    Declare Auto Function PostMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    Declare Auto Function SetWindowText Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpString As String) As Boolean
    Declare Function IsWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Declare Function MoveWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Declare Function ImmGetContext Lib "imm32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Declare Function ImmSetOpenStatus Lib "imm32.dll" (ByVal hIMC As IntPtr, ByVal fOpen As Boolean) As Boolean
    Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Boolean
    Friend Delegate Function EnumWindowsProc(ByVal hWnd As IntPtr, ByVal lParam As IntPtr) As Boolean
    Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As IntPtr) As Boolean

    Public Sub Beep(ByVal frequency As Integer, ByVal duration As Integer)
        Try
            Console.Beep(frequency, duration)
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetWindowClassName(ByVal hWnd As IntPtr) As String
        Try
            Dim sb As New StringBuilder(256)
            If GetClassName(hWnd, sb, sb.Capacity) > 0 Then Return sb.ToString
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function IsPidLive(ByVal pid As String) As Boolean
        Try
            Return Not Process.GetProcessById(CInt(pid)).HasExited
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 解包(不倒序)：从 TobeJiefle 的 BeginPos 起原样取 fstLen 字节写入 outFile
    ''' </summary>
    Public Function Jiebao_Zhi(ByVal TobeJiefle As String, ByVal BeginPos As Long, ByVal fstLen As Long, ByVal outFile As String) As String
        Try
            Dim bDest(fstLen - 1) As Byte
            Using fs As New FileStream(TobeJiefle, FileMode.Open, FileAccess.Read, FileShare.Read)
                fs.Seek(BeginPos, SeekOrigin.Begin)
                fs.Read(bDest, 0, bDest.Length)
            End Using
            File.WriteAllBytes(outFile, bDest)
            Return "OK"
        Catch ex As Exception
            Return "Err:" & ex.Message
        End Try
    End Function
End Module

''' <summary>
''' 剪贴板监视：窗体加入剪贴板查看链，剪贴板变为文字时发 ClipTextChged，变为文件列表时发 FilesDropped
''' </summary>
Public Class MyMoniJQBan
    Inherits NativeWindow
    Public Event ClipTextChged(ByVal txt As String)
    Public Event FilesDropped(ByVal fls As String())
    Private NextViewer As IntPtr
    Private WithEvents PollTimer As Timer
    Private LastText As String

    Public Sub SetFormMoniJQB(ByVal handle As IntPtr)
        AssignHandle(handle)
        Try
            NextViewer = SetClipboardViewer(handle)
        Catch ex As Exception   '没有 user32 时改为定时查看剪贴板
            PollTimer = New Timer With {.Interval = 500, .Enabled = True}
        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_DRAWCLIPBOARD
                ClipChanged()
                If NextViewer <> IntPtr.Zero Then SendMessage(NextViewer, m.Msg, m.WParam, m.LParam)
            Case WM_CHANGECBCHAIN
                If m.WParam = NextViewer Then
                    NextViewer = m.LParam
                ElseIf NextViewer <> IntPtr.Zero Then
                    SendMessage(NextViewer, m.Msg, m.WParam, m.LParam)
                End If
        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub PollTimer_Tick(sender As Object, e As EventArgs) Handles PollTimer.Tick
        Dim cur As String = Nothing
        Try
            If Clipboard.ContainsFileDropList Then
                cur = String.Join(vbLf, Clipboard.GetFileDropList.Cast(Of String))
            ElseIf Clipboard.ContainsText Then
                cur = Clipboard.GetText
            End If
        Catch ex As Exception
        End Try
        If cur IsNot Nothing AndAlso cur <> LastText Then ClipChanged()
        LastText = cur
    End Sub

    Private Sub ClipChanged()
        Try
            If Clipboard.ContainsFileDropList Then
                Dim fls As New List(Of String)
                For Each f As String In Clipboard.GetFileDropList
                    fls.Add(f)
                Next
                RaiseEvent FilesDropped(fls.ToArray)
            ElseIf Clipboard.ContainsText Then
                RaiseEvent ClipTextChged(Clipboard.GetText)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>
''' 枚举顶层窗口，找出标题含有给定文字的窗口，FoundWindows 的每项为 "句柄|标题"
''' </summary>
Public Class ChildWindowEnumerator
    Public ReadOnly FoundWindows As New List(Of String)

    Public Sub FindModalDialogsWithTitle(ByVal title As String)
        FoundWindows.Clear()
        Try
            EnumWindows(Function(hWnd As IntPtr, lParam As IntPtr)
                            Dim sb As New StringBuilder(256)
                            GetWindowText(hWnd, sb, sb.Capacity)
                            If sb.ToString.Contains(title) Then FoundWindows.Add(hWnd.ToString & "|" & sb.ToString)
                            Return True
                        End Function, IntPtr.Zero)
        Catch ex As Exception
        End Try
    End Sub
End Class
