Imports System.Management
Imports System.Drawing.Imaging
Imports System.Text

Imports System.IO
Imports System.IO.Path


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private ExitSoftWithoutWarnning As Boolean
    Private ExitPostion_This As Point

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer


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

    Private Sub 封装机对OfficeWPS的支持ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 封装机对OfficeWPS的支持ToolStripMenuItem.Click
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

    Private Sub rtIcobox1_DragEnter(sender As Object, e As DragEventArgs) Handles rtIcobox1.DragEnter
        ' Other data leaves Effect at None, so DragDrop never fires for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.All
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
