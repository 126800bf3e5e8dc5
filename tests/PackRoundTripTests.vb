Imports System.Reflection
Imports WPS封装机
Imports ZALRINEX

Public Class PackRoundTripTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    '与 BeginFZJ 拼出的一样：不限次数，工作簿密码 wk，工作表密码 sh，只读，无登录
    Private Shared ReadOnly InfoStr As String =
        "SBM12345|Jy2V1.31.20261219.120000|16.0|0|-1|9999-12-31 11:59:59|B0|DealRegist/B\JQ0/0\|DealRegist/B\JQ0/2026-12-19 12:00:00\|*|hello||1|0|0|0|0|(wk)|(sh)|||2|0|0|N||255,255,255|b:|b:|NONE|NONE|0||0||"

    Friend Shared Function Pack(book As String, exe As String, Optional info As String = Nothing) As String
        Dim frm As New FrmMain
        Dim fzList = CType(GetType(FrmMain).GetField("FZList_This", Flags).GetValue(frm), List(Of String))
        Dim dic = CType(GetType(FrmMain).GetField("ExtraFlesDic_This", Flags).GetValue(frm), Dictionary(Of String, String))
        fzList.Add(book)
        dic(book) = "1:" & Path.GetFileName(book)
        Dim shell = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZALRINEX.exe")
        Return CStr(GetType(FrmMain).GetMethod("Dabao", Flags).Invoke(frm, New Object() {shell, exe, If(info, InfoStr)}))
    End Function

    '封装 book 后让壳程序读出它：返回 ReleaseFile 的结果
    Friend Shared Function PackAndRelease(bytes() As Byte, Optional info As String = Nothing, Optional after As Action(Of FrmZALRINEX) = Nothing) As String
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        Dim book = Path.Combine(dir, "book.xlsx"), exe = Path.Combine(dir, "book.exe")
        File.WriteAllBytes(book, bytes)
        Assert.DoesNotContain("Err:", Pack(book, exe, info))
        Return Release(exe, after)
    End Function

    Friend Shared Function Release(exe As String, Optional after As Action(Of FrmZALRINEX) = Nothing) As String
        MSub.YourExePath_Fri = exe
        ZALRINEX.M_Sub.YourJQM_Fri = "0"
        MSub.ExceltempPath_Fri = Path.Combine(Path.GetDirectoryName(exe), Guid.NewGuid.ToString("N"))
        MSub.ExcelMainFile_Fri = Path.Combine(MSub.ExceltempPath_Fri, "main.TMP")
        Using frm As New FrmZALRINEX
            Dim rlt = CStr(GetType(FrmZALRINEX).GetMethod("ReleaseFile", Flags).Invoke(frm, Nothing))
            If after IsNot Nothing Then after(frm)
            Return rlt
        End Using
    End Function

    <Fact>
    Public Sub ChangedWorkbookIsWrittenBackIntoANewExeThatOpensWithIt()
        Dim newExe = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".exe")
        Dim msg As String = Nothing
        PackAndRelease(New Byte() {1, 2, 3}, InfoStr.Replace("|hello||1|", "|hello||0|"), Sub(frm)
                                                        MSub.DontWrite2Exe_Fri = False   '不是只读：关闭时写回
                                                        File.WriteAllBytes(MSub.ExcelMainFile_Fri, New Byte() {4, 5, 6, 7})   '工作簿被修改并关闭
                                                        msg = CStr(GetType(FrmZALRINEX).GetMethod("ReDabao", Flags).Invoke(frm, New Object() {newExe, True, "test"}))
                                                    End Sub)
        Assert.StartsWith("OK|", msg)
        Assert.StartsWith("OK:", Release(newExe))
        Assert.Equal(New Byte() {4, 5, 6, 7}, File.ReadAllBytes(MSub.ExcelMainFile_Fri))
        Assert.Equal("1", MSub.AllJQ_CS_Fri("0"))   '打开次数记在新的 exe 里
    End Sub

    <Fact>
    Public Sub PackedWorkbookAndSettingsComeBackThroughTheShell()
        Dim bytes(200 * 1024) As Byte
        Call New Random(7).NextBytes(bytes)
        Assert.StartsWith("OK:", PackAndRelease(bytes))
        Assert.Equal(bytes, File.ReadAllBytes(MSub.ExcelMainFile_Fri))
        Assert.Equal("(wk)", ZALRINEX.M_Sub.PassWordWK_Fri)
        Assert.Equal("(sh)", ZALRINEX.M_Sub.PassWordSht_Fri)
        Assert.Equal("1", MSub.ExeReadOnly_Fri)
        Assert.Equal("hello", ZALRINEX.M_Sub.GivenWords_Fri)
    End Sub
End Class
