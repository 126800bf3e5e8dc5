Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.IO
Public Class FrmBuy

    Private Sub PicBuy_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicBuy.Paint
        Dim buypath As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "pics", "buy.png")   'Image.Save 不经 MONO_IOMAP
        ' Any earlier copy is deleted first, so every paint writes the resource afresh.
        If File.Exists(buypath) Then File.Delete(buypath)
        My.Resources.buy.Save(buypath, ImageFormat.Png)
        Dim buyImage As Image = Nothing
        Try
            ' The file just saved is reopened and loaded as an Image for drawing.
            Using stream As New FileStream(buypath, FileMode.Open)
                buyImage = Image.FromStream(stream)
            End Using

            If buyImage IsNot Nothing Then
                With e.Graphics
                    ' Clearing before drawing stops leftovers of earlier paints showing through.
                    .Clear(Color.Transparent)
                    .TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    .InterpolationMode = InterpolationMode.HighQualityBicubic
                    .PixelOffsetMode = PixelOffsetMode.HighQuality
                    .SmoothingMode = SmoothingMode.HighQuality
                    .CompositingQuality = CompositingQuality.HighQuality

                    ' Width and Height are read late-bound from sender, so the image is stretched
                    ' to the whole picture box.
                    .DrawImage(buyImage, 0, 0, sender.Width, sender.Height)
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblJQM_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblJQM.MouseLeave
        ' Restores the regular 8-point face and black colour that MouseMove replaced with bold
        ' dark green.
        Dim lblJQMfont As Font
        lblJQMfont = New Font(New FontFamily("黑体"), 8, FontStyle.Regular)
        lblJQM.Font = lblJQMfont
        lblJQM.ForeColor = Color.Black
    End Sub

    Private Sub lblJQM_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblJQM.MouseMove
        Dim lblJQMfont As Font
        lblJQMfont = New Font(New FontFamily("黑体"), 8, FontStyle.Bold)
        lblJQM.Font = lblJQMfont
        lblJQM.ForeColor = Color.DarkGreen
    End Sub

    Private Sub lblJQM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblJQM.Click
        ' YourJQM_Fri is put on the clipboard as plain text, and its value also titles the message
        ' box.
        Clipboard.SetData(DataFormats.Text, YourJQM_Fri)
        MsgBox("机器码已被复制到剪切板，可贴在任何文本框内。", vbInformation, YourJQM_Fri)
    End Sub


    Private Sub lblQQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQQ.Click
        Try
            ' The URI puts YourJQM_Fri inside its Site part, and any exception is shown as a
            ' message.
            Call ShellExecute(0, "open", "tencent://message/?uin=" & 100000001 & "&Site=你好我想注册一格,我的机器序列号是：" & YourJQM_Fri & "&Menu=yes", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub

    Private Sub lblqq_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQQ.MouseLeave
        ' Restores the plain 9-point black look that MouseMove turns into blue underline.
        Dim lblqqfont As Font
        lblqqfont = New Font(New FontFamily("黑体"), 9, FontStyle.Regular)
        lblQQ.Font = lblqqfont
        lblQQ.ForeColor = Color.Black
    End Sub

    Private Sub lblqq_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblQQ.MouseMove
        Dim lblqqfont As Font
        lblqqfont = New Font(New FontFamily("黑体"), 9, FontStyle.Underline)
        lblQQ.Font = lblqqfont
        lblQQ.ForeColor = Color.Blue
    End Sub

    Private Sub FrmBuy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tooltip title follows FrmMain's caption.
        ToolTip1.ToolTipTitle = FrmMain.Text
    End Sub

    Private Sub PicBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicBuy.Click

    End Sub
End Class
