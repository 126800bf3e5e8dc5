Imports System.Reflection
Imports ZALRINEX

Public Class ShellUnpackTests
    Private Shared Function CallPrivate(frm As Object, name As String, ParamArray args() As Object) As Object
        Return frm.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    '按 ReDabao 的写法：文件字节分段倒序 + 加密的说明 + 20位长度 + "Z0Q4"
    Friend Shared Sub WriteTail(outFile As String, info As String)
        Dim txtEnc As String = M_Sub.Encrypt(info)
        Dim lenStr As String = M_Sub.Covert10toNum(Len(txtEnc).ToString.PadLeft(20, "0"c)) & "Z0Q4"
        File.AppendAllText(outFile, txtEnc & lenStr, Text.Encoding.ASCII)
    End Sub

    <Fact>
    Public Sub GetXML_ReadsTheEncryptedInfoAtTheTail()
        Dim exe = Path.GetTempFileName()
        File.WriteAllBytes(exe, New Byte() {77, 90, 1, 2, 3})
        WriteTail(exe, "1:a.xlsx" & vbTab & "5" & vbTab & "3" & "!settings|x")
        Using frm As New FrmZALRINEX
            Assert.Equal("1:a.xlsx" & vbTab & "5" & vbTab & "3!settings|x", CallPrivate(frm, "GetXML", exe))
        End Using
    End Sub

    <Fact>
    Public Sub GetXML_RefusesAFileWithoutTheHeader()
        Dim exe = Path.GetTempFileName()
        File.WriteAllBytes(exe, New Byte(99) {})
        Using frm As New FrmZALRINEX
            Assert.StartsWith("Err:", CStr(CallPrivate(frm, "GetXML", exe)))
        End Using
    End Sub

    <Fact>
    Public Sub Jiebao_RestoresChunksThatWereWrittenReversed()
        Dim src(150 * 1024) As Byte
        Call New Random(1).NextBytes(src)
        M_Sub.GetNewConstLen4JB(M_Sub.CovertNumto30(1))  '每段 50K，三段多
        Dim chunk As Integer = M_Sub.ConstfsLen_Fri
        Dim packed As New List(Of Byte)({9, 9})
        For pos As Integer = 0 To src.Length - 1 Step chunk
            Dim part = src.Skip(pos).Take(chunk).ToArray
            Array.Reverse(part)
            packed.AddRange(part)
        Next
        Dim exe = Path.GetTempFileName(), outFile = Path.GetTempFileName()
        File.WriteAllBytes(exe, packed.ToArray)
        Assert.Equal("OK", M_Sub.Jiebao(exe, 2, src.Length, outFile))
        Assert.Equal(src, File.ReadAllBytes(outFile))
    End Sub
End Class
