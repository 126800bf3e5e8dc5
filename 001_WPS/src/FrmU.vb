' Copies the running program's folder into a fixed subfolder on the drive picked in ListBox1, then
' writes a text file there that embeds an identifier taken from the picked entry. The entry
' supplies both the drive letter (its first character) and the identifier (the text after its last
' "|"). MakeU drives the work: it calls the recursive CopyDirectory, builds the text, calls
' addSubKey and lists the copied files. CmdGo.Tag carries the path that CmdGo opens. It holds the
' drive root after a selection and the target folder after a successful run.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Public Class FrmU

    Private Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)
        If Not Directory.Exists(destPath) Then
            Directory.CreateDirectory(destPath)
        End If
        '遍历所有的文件和目录
        For Each sFile As String In Directory.GetFiles(sourcePath)
            ' Lets lblJD repaint during long copies; CmdMake_Click disables the button and list
            ' first, so a second run cannot start meanwhile.
            Application.DoEvents()
            Dim dest As String = Path.Combine(destPath, Path.GetFileName(sFile))
            ' A file that fails to copy is skipped silently and the loop goes on; existing files
            ' are overwritten.
            Try
                lblJD.Text = sFile
                File.Copy(sFile, dest, True)
            Catch ex As Exception

            End Try
        Next
        ' Each recursive call creates its own destination folder first, so nested folders appear
        ' top-down.
        For Each folder As String In Directory.GetDirectories(sourcePath)
            Dim dest As String = Path.Combine(destPath, Path.GetFileName(folder))
            CopyDirectory(folder, dest)
        Next
    End Sub
    Private Sub MakeU()


        ' For an entry such as "E:\ ... |ABC123", Driver is "E".
        Dim Driver As String = VB.Left(ListBox1.SelectedItem, 1)
        Dim DriverUSF As String = Driver & ":\WPS封装机\"

        CopyDirectory(Path.GetDirectoryName(Application.ExecutablePath), DriverUSF)

        Dim UID As String = ""
        lblJD.Text = "制作说明文件中..."
        Dim stbItem As String = ListBox1.SelectedItem.ToString
        ' Requires a "|" followed by at least six characters: "|ABC123" passes with UID "ABC123",
        ' "|ABC12" fails.
        If InStrRev(stbItem, "|") > 0 AndAlso Mid(stbItem, InStrRev(stbItem, "|") + 1).Length >= 6 Then
            UID = Mid(stbItem, InStrRev(stbItem, "|") + 1)

            Dim FS As String = "★ WPS封装机(便携版)使用说明 ★" & vbCrLf
            FS &= "  (Ver:" & MelsaRoVer_Fri & " UID:" & UID & ")" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "此《WPS封装机(U盘便携版)》(下称'U版')由packer-tools.example网站提供，由" & YourJQM_Fri & "制作于" & Now & vbCrLf
            FS &= "" & vbCrLf
            FS &= "请仔细阅读以下文字：" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "□U版实现了在U盘上移动封装，且与这个U盘进行了绑定，换句话说，把这个目录下的文件直接拷贝到其他U盘上是打不开的。" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "□U版能够、而且只能由硬盘版《WPS封装机》制作出来，无论您是否已经注册过硬盘版《WPS封装机》都可以制作。" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "□U版虽然是由硬盘版《WPS封装机》制作，但它已经完全独立于硬盘版《WPS封装机》，且二者功能是完全一致的。" & vbCrLf
            FS &= "  若您尚未注册硬盘版，且未来无注册硬盘版《WPS封装机》意愿，您可以将硬盘版《WPS封装机》从您的电脑上卸载。" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "□无论您是否已经注册过硬盘版《WPS封装机》，U版均需单独注册。" & vbCrLf
            FS &= "  注册U版时，请将本文件(便携版(UID_" & UID & ")使用说明.txt)发送给我们，我们将为您授权。" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "*以下是UID验证码，切勿改动*" & vbCrLf
            FS &= CryptU(UID) & vbCrLf
            FS &= "*UID验证码结束*" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "如果有任何疑问，您都可以与我们取得联系，我们的联系方式如下：" & vbCrLf
            FS &= "官  网：www.packer-tools.example" & vbCrLf
            FS &= "客服QQ：10000001" & vbCrLf
            FS &= "Email ：support@packer-tools.example" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "" & vbCrLf
            FS &= "附：U版文件清单" & vbCrLf

            FS &= "" & vbCrLf

            ' Runs only after the copy, so DriverUSF already holds the program files.
            addSubKey("Usf", CryptU(UID), DriverUSF)

            Dim i As Integer = 1
            ' Lists everything under DriverUSF, including files left there by earlier runs.
            Dim uFiles() As String = Directory.GetFiles(DriverUSF, "*.*", SearchOption.AllDirectories).ToArray()
            For Each sFi In uFiles
                ' Removing the DriverUSF prefix leaves the relative path; numbering starts at 1,
                ' so after N files i equals N+1 for the closing entry.
                FS &= i.ToString & "." & sFi.Replace(DriverUSF, "") & vbCrLf
                i += 1
            Next

            FS &= i.ToString & ".便携版(UID_" & UID & ")使用说明.txt" & vbCrLf
            FS &= "" & vbCrLf

            Dim MyPath As String = Path.Combine(DriverUSF, "WPS封装机(便携版)使用说明.txt")
            ' False means any earlier text file is replaced, not appended to.
            My.Computer.FileSystem.WriteAllText(MyPath, FS, False)

            ' Points CmdGo at the new folder instead of the drive root.
            CmdGo.Tag = DriverUSF
            lblJD.ForeColor = Color.DarkGreen
            lblJD.Text = "恭喜:" & vbCrLf & vbCrLf & "您已经成功制作了《WPS封装机(U盘便携版)》，位于" & vbCrLf & DriverUSF & vbCrLf & "请将文件《便携版(UID_" & UID & ")使用说明.txt》发给我们。"
        Else
            lblJD.ForeColor = Color.Red
            lblJD.Text = "检查结果:" & vbCrLf & vbCrLf & "选择的U盘不符合封装机的制作要求，请更换选择。" & vbCrLf & stbItem
        End If


    End Sub

    Private Sub CmdMake_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdMake.Click
        CmdMake.Enabled = False
        ListBox1.Enabled = False
        MakeU()
        CmdMake.Enabled = True
        ListBox1.Enabled = True
    End Sub

    Private Sub PicLeft_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PicLeft.Paint

        Dim img As Image = Nothing
        Try
            ' The image is read from disk again on every paint; if the file is missing, img stays
            ' Nothing and nothing is drawn.
            Using fs As New FileStream(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath) & "\pics\u.png"), FileMode.Open)
                img = Image.FromStream(fs)
            End Using
        Catch ex As Exception

        End Try
        If Not img Is Nothing Then
            e.Graphics.Clear(Color.Transparent)
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            e.Graphics.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            ' Stretches the image to the control's current size, read late-bound from sender.
            e.Graphics.DrawImage(img, 0, 0, sender.Width, sender.Height)
        End If
    End Sub

    Private Sub CmdGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdGo.Click
        Try
            Dim rc As Long
            ' If Tag was never set (no selection yet), ToString throws and the catch shows the
            ' message.
            rc = ShellExecute(Me.Handle.ToInt32, "open", CmdGo.Tag.ToString, 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim tDiskPath As String = ListBox1.SelectedItem.ToString
        ' Keeps the drive prefix, e.g. "E:", for both the Tag and the button caption.
        CmdGo.Tag = VB.Left(tDiskPath, 2)
        CmdGo.Text = "转至 " & VB.Left(tDiskPath, 2)
    End Sub

    Private Sub FrmU_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ToolTip1.ToolTipTitle = FrmMain.Text
    End Sub

End Class
