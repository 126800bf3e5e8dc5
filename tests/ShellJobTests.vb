Imports System.Windows.Forms
Imports ZALRINEX

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>  '壳程序与封装机的全局参数是共享的

Public Class ShellJobTests
    '模态窗口出现时对它做 act(在它自己的消息循环里)
    Private Shared Sub OnDialog(Of T As Form)(act As Action(Of T), Optional pick As Func(Of T, Boolean) = Nothing)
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

    Private Shared Function Info(cs As String, lastDate As String, openPsd As String) As String
        Return "SBM12345|Jy2V1.31.20261219.120000|16.0|0|" & cs & "|" & lastDate & "|B1|DealRegist/B\JQ0/0\|DealRegist/B\JQ0/2026-12-19 12:00:00\|*|hello|" & openPsd & "|0|0|0|0|0|()|()|||2|0|0|N||255,255,255|b:|b:|NONE|NONE|0||0||"
    End Function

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
End Class
