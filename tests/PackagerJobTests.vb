Imports System.Reflection
Imports System.Windows.Forms
Imports WPS封装机

Public Class PackagerJobTests
    Private Shared Sub SelFile(frm As FrmMain, file As String)
        GetType(FrmMain).GetMethod("SelFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {file})
    End Sub

    <Fact>
    Public Sub ChosenWorkbookIsTakenAndAWrongFileTypeIsRefused()
        Using frm As New FrmMain
            Dim shown As String = Nothing
            ShellJobTests.OnDialog(Of Form)(Sub(m)   '“选择或拖拉的文件格式必须是…”
                                                shown = m.Text
                                                m.Close()
                                            End Sub, Function(m) m.GetType.Name.Contains("MessageBox"))
            SelFile(frm, "/tmp/notes.txt")
            Assert.NotEqual("/tmp/notes.txt", frm.rtbox1.Text)
            Assert.NotNull(shown)
            SelFile(frm, "/tmp/book.xlsx")
            Assert.Equal("/tmp/book.xlsx", frm.rtbox1.Text)
            Assert.Equal(">>预处理(&D)", frm.CmdNextStep.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsChosenBeforeThePackReachThePackedExe()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        File.WriteAllBytes(Path.Combine(dir, "book.xlsx.xlsx"), {1, 2, 3})   '预处理后的工作簿
        Using frm As New FrmMain
            frm.Show()
            M_Sub.curEXEPath_Fri = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)   '测试运行器的 BaseDirectory 末尾没有 /
            File.Delete(Path.Combine(M_Sub.curEXEPath_Fri, "set.ini"))
            M_Sub.FzjAppDataPath_Fri = dir
            frm.rtbox1.Text = Path.Combine(dir, "book.xlsx")
            ShellJobTests.OnDialog(Of FrmOptional)(Sub(o)
                                                       o.ChkSaveProhi.Checked = False
                                                       o.TxtPSDWk.Text = "wkpass"
                                                       o.TxtPSDSht.Text = "shpass"
                                                       o.RDRegistWhoB.Checked = True
                                                       o.ChkNoBeepWhenExitExe.Checked = True
                                                       o.CmdJixu.PerformClick()
                                                   End Sub)
            GetType(FrmMain).GetMethod("BeginFZJ", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {False})
        End Using
        ShellJobTests.OnDialog(Of ZALRINEX.FrmZC)(Sub(f) f.CmdGo.PerformClick())   '未注册的封装机做的 exe：试用提示后继续
        Assert.StartsWith("OK:", PackRoundTripTests.Release(Path.Combine(dir, "book.exe")))
        Assert.Equal("(wkpass)", ZALRINEX.M_Sub.PassWordWK_Fri)
        Assert.Equal("(shpass)", ZALRINEX.M_Sub.PassWordSht_Fri)
        Assert.Equal("B", ZALRINEX.MSub.AllJQ_CS_Fri("DealRegist"))
        Assert.True(ZALRINEX.MSub.NoBeepWhenExitExe_Fri)
        Assert.Equal("0", ZALRINEX.MSub.ExitQuery_Fri)   '退出时询问(经 set.ini 传到封装说明)
    End Sub

    <Fact>
    Public Sub CloudAuthorisationNeedsItsFieldsAndEndsAsATimeoutWhenTheHostCannotBeReached()
        M_Sub.YourJQM_Fri = "0"   '本机的机器码(FrmMain 启动时读出)
        Using frm As New FrmZC
            frm.Show()
            Dim note = frm.lblSQ.Text
            ShellJobTests.OnDialog(Of Form)(Sub(m) m.Close(), Function(m) m.GetType.Name.Contains("MessageBox"))   '“授权依据是识别码+机器码，不能为空白”
            frm.CmdSQ.PerformClick()
            Assert.Equal(note, frm.lblSQ.Text)
            frm.TxtSBM.Text = "ABC123"
            frm.TxtJQM.Text = "0"
            frm.TxtJYM.Text = frm.LbLHuman.Text
            frm.CmdSQ.PerformClick()
            Assert.StartsWith("超时了", frm.lblSQ.Text)
        End Using
    End Sub
End Class
