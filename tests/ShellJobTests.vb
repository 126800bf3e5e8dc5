Imports System.Windows.Forms
Imports ZALRINEX

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>  '壳程序与封装机的全局参数是共享的

Public Class ShellJobTests
    '模态窗口出现时对它做 act(在它自己的消息循环里)
    Friend Shared Sub OnDialog(Of T As Form)(act As Action(Of T), Optional pick As Func(Of T, Boolean) = Nothing)
        Threading.Tasks.Task.Run(Sub()
                                     For i As Integer = 1 To 300
                                         Threading.Thread.Sleep(100)
                                         Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (pick Is Nothing OrElse pick(x)))
                                         If f IsNot Nothing Then
                                             f.BeginInvoke(act, f)
                                             Return
                                         End If
                                     Next
                                 End Sub)
    End Sub

    Private Shared Function Info(cs As String, lastDate As String, openPsd As String, Optional logins As String = "") As String
        Return "SBM12345|Jy2V1.31.20261219.120000|16.0|0|" & cs & "|" & lastDate & "|B1|DealRegist/B\JQ0/0\|DealRegist/B\JQ0/2026-12-19 12:00:00\|*|hello|" & openPsd & "|0|0|0|0|0|()|()|||2|0|0|N|" & logins & "|255,255,255|b:|b:|NONE|NONE|0||0||"
    End Function

    Private Shared Function Logins() As String
        '与 BeginFZJ 一样加密登录名、密码与工作表
        Dim iv = WPS封装机.M_Sub.GenerateRandomBytes(16)
        Dim str = Convert.ToBase64String(iv) & "_"
        For Each u In {({"zhang", "abc123", "1,2"}), ({"li", "xyz789", "2"})}
            str &= WPS封装机.M_Sub.EncryptString(u(0), iv) & Chr(7) & WPS封装机.M_Sub.EncryptString(u(1), iv) & Chr(7) & WPS封装机.M_Sub.EncryptString(u(2), iv) & Chr(7)
        Next
        Return str
    End Function

    Private Shared Sub Click(frm As Form, handler As String)
        frm.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndGivesTheUserHisSheets()
        Dim afterWrong As String = Nothing
        OnDialog(Of FrmWelcome)(Sub(f)
                                    f.TxtUser.Text = "zhang"
                                    f.TxtOpenPass.Text = "xyz789"
                                    Click(f, "CmdOK_Click")
                                    afterWrong = f.TxtOpenPass.Text
                                    f.TxtOpenPass.Text = "abc123"
                                    Click(f, "CmdOK_Click")
                                End Sub)
        Try
            Assert.StartsWith("OK:", PackRoundTripTests.PackAndRelease(New Byte() {5}, Info("-1", "9999-12-31 11:59:59", "", Logins())))
            Assert.Equal("(输入打开密码)", afterWrong)
            Assert.Equal({"1", "2"}, MSub.SheetsNo4ThisUser_Fri)
        Finally
            ZALRINEX.M_Sub.DicLoginPsdPair_Fri.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub ExpiredExeRefusesToOpenAndSaysSo()
        Dim tip As String = Nothing
        OnDialog(Of FrmZC)(Sub(f)
                               tip = f.lblTip.Text
                               f.TabControl1.SelectedTab = f.TabPage2
                               f.Button2.PerformClick()
                           End Sub)
        Assert.Equal("Err:User Abandon Loadding", PackRoundTripTests.PackAndRelease(New Byte() {1, 2, 3}, Info("0", "2020-01-01 00:00:00", "")))
        Assert.Contains("已经超过限制的条件", tip)
        Assert.Contains("2020-01-01", tip)
    End Sub

    <Fact>
    Public Sub ExeLimitedToOtherComputersRefusesThisOne()
        Assert.Equal("Err:Not in PC list", PackRoundTripTests.PackAndRelease(New Byte() {1}, Info("-1", "9999-12-31 11:59:59", "").Replace("|*|hello|", "|12345/|hello|")))
        Assert.StartsWith("OK:", PackRoundTripTests.PackAndRelease(New Byte() {1}, Info("-1", "9999-12-31 11:59:59", "").Replace("|*|hello|", "|12345/0/|hello|")))
    End Sub

    <Fact>
    Public Sub WrongRegistrationCodeIsRefused()
        Dim registered As Boolean = True
        OnDialog(Of FrmZC)(Sub(f)
                               f.TabControl1.SelectedTab = f.TabPage2
                               f.TxtZCM.Text = "not-a-code"
                               OnDialog(Of Form)(Sub(m) m.Close(), Function(m) m.GetType.Name.Contains("MessageBox"))   '“请重新贴入正确的注册码”
                               f.Button1.PerformClick()
                               registered = ZALRINEX.M_Sub.ZcYet_Fri
                               f.Button2.PerformClick()
                           End Sub)
        Assert.Equal("Err:User Abandon Loadding", PackRoundTripTests.PackAndRelease(New Byte() {1}, Info("0", "2020-01-01 00:00:00", "")))
        Assert.False(registered)
    End Sub

    <Fact>
    Public Sub ChangedLoginPasswordIsWhatTheNextStartReads()
        OnDialog(Of FrmWelcome)(Sub(f)
                                    f.ComboUser.SelectedItem = "zhang"
                                    f.TxtOpenPass.Text = "abc123"
                                    OnDialog(Of FrmModifyPsd)(Sub(m)
                                                                  m.TxtOpenPass.Text = "new1"
                                                                  m.TxtOpenPass2.Text = "new1"
                                                                  Click(m, "CmdOK_Click")
                                                              End Sub)
                                    Click(f, "CmdKey_Click")
                                End Sub)
        Try
            Assert.StartsWith("OK:", PackRoundTripTests.PackAndRelease(New Byte() {5}, Info("-1", "9999-12-31 11:59:59", "", Logins()).Replace("|0||0||", "|0||1||")))
            ZALRINEX.M_Sub.DicLoginPsdPair_Fri.Clear()
            ZALRINEX.M_Sub.DicLoginCanOpenShtPair_Fri.Clear()
            Using frm As New FrmZALRINEX   '下次启动时读入重建的登录串
                frm.GetType.GetMethod("FuzhiDic", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
            End Using
            Assert.Equal("new1", ZALRINEX.M_Sub.DicLoginPsdPair_Fri("zhang"))
            Assert.Equal("xyz789", ZALRINEX.M_Sub.DicLoginPsdPair_Fri("li"))
            Assert.Equal("1,2", ZALRINEX.M_Sub.DicLoginCanOpenShtPair_Fri("zhang"))
        Finally
            ZALRINEX.M_Sub.DicLoginPsdPair_Fri.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub ASecondStartInTheSameFolderIsRefused()
        Assert.True(SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory())
        Assert.False(SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory())   'Load 关闭这一个
    End Sub
End Class
