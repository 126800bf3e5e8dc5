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
End Class
