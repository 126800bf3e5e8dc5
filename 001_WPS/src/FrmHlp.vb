' Drives a help window: on load it fills a text box from txt\hlp.txt and builds two read-only
' grids from tab-separated files beside the executable, ver.txt first and then diff.txt. Labels
' and a picture act as links, switching font, colour or border on hover and reverting on leave. On
' click they hand a target string to ShellExecute or copy YourJQM_Fri to the clipboard. The form
' paints a background image stretched to its size.
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class FrmHlp
    ''' <summary>
    ''' Show-window value passed as the last ShellExecute argument in each launch below.
    ''' </summary>
    Private Const SW_SHOWNORMAL As Integer = 1

    Private Sub lblUrl_MouseLeave(sender As Object, e As EventArgs) Handles lblUrl.MouseLeave
        ' Restores the resting look that MouseMove replaces; the pair makes the label behave like
        ' a hyperlink.
        lblUrl.Font = New Font("黑体", 9, FontStyle.Regular)
        lblUrl.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' MouseMove fires on every pointer movement over the label, so a new Font is created
    ''' repeatedly while hovering.
    ''' </summary>
    Private Sub lblUrl_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblUrl.MouseMove
        lblUrl.Font = New Font("黑体", 9, FontStyle.Underline)
        lblUrl.ForeColor = Color.Blue
    End Sub

    Private Sub lblUrl_Click(sender As Object, e As EventArgs) Handles lblUrl.Click
        Try
            Dim lngReturn As Long
            ' The label's own text is the launch target, so changing lblUrl.Text changes where the
            ' click goes; the return code is stored but never inspected.
            lngReturn = ShellExecute(Me.Handle, "open", lblUrl.Text, 0, 0, SW_SHOWNORMAL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    Private Sub lblJQM_MouseLeave(sender As Object, e As EventArgs) Handles lblJQM.MouseLeave
        lblJQM.Font = New Font("黑体", 9, FontStyle.Regular)
        lblJQM.ForeColor = Color.Black
    End Sub

    Private Sub lblJQM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblJQM.MouseMove
        lblJQM.Font = New Font("黑体", 9, FontStyle.Bold)
        lblJQM.ForeColor = Color.DarkGreen
    End Sub

    Private Sub lblJQM_Click(sender As Object, e As EventArgs) Handles lblJQM.Click
        ' Copies YourJQM_Fri as plain text, and the confirmation box uses the same value as its
        ' title.
        Clipboard.SetData(DataFormats.Text, YourJQM_Fri)
        MsgBox("机器码已被复制到剪切板，可贴在任何文本框内。", MsgBoxStyle.Information, YourJQM_Fri)
    End Sub

    Private Sub lblQQ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblQQ.Click
        Try
            Dim lngReturn As Long
            ' The URI is built by concatenation, with YourJQM_Fri appended inside the Site
            ' parameter; 0 as the window handle means no owner window.
            lngReturn = ShellExecute(0, "open", "tencent://message/?uin=" & "10000001" & "&Site=你好我想注册WPS封装机,我的机器序列号是：" & YourJQM_Fri & "&Menu=yes", 0, 0, SW_SHOWNORMAL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub lblqq_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblQQ.MouseLeave
        lblQQ.Font = New Font("黑体", 9, FontStyle.Regular)
        lblQQ.ForeColor = Color.Black
    End Sub

    Private Sub lblqq_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblQQ.MouseMove
        lblQQ.Font = New Font("黑体", 9, FontStyle.Underline)
        lblQQ.ForeColor = Color.Blue
    End Sub

    Private Sub FrmHlp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The Catch below is empty, so if hlp.txt cannot be read the remaining steps,
            ' including both grid builds, are skipped without any message.
            ToolTip1.ToolTipTitle = FrmMain.Text
            ' Transparent label backgrounds let the painted image show through.
            lblJQM.BackColor = Color.Transparent
            lblUrl.BackColor = Color.Transparent
            lblQQ.BackColor = Color.Transparent
            Dim filePath As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "txt\hlp.txt")
            ' Encoding.Default is also used for ver.txt and diff.txt, so all three files must be
            ' saved in the same encoding to display correctly.
            Dim txt As String = My.Computer.FileSystem.ReadAllText(filePath, System.Text.Encoding.Default)
            TextBox1.Text = txt
            LoadDataVer()
            LoadData()
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Rebuilds the four-column comparison grid; clearing the columns first keeps a repeated call
    ''' from stacking a second set of headers.
    ''' </summary>
    Private Sub LoadData()
        With DataGridView1
            .Columns.Clear()
            .ReadOnly = True ' 关闭编辑
            .AllowUserToAddRows = False ' 不允许添加行
            .RowTemplate.Height = 20 ' 设置默认行高
            .RowHeadersVisible = False ' 不显示首列
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Columns.Add("Column1", "序号")
            .Columns.Add("Column2", "功能点")
            .Columns.Add("Column3", "WPS封装机")
            .Columns.Add("Column4", "Excel封装机")
            For Each column As DataGridViewColumn In .Columns
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' 单元格内容垂直和水平居中
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter ' 表头文本垂直和水平居中
                ' Choose is 1-based, hence Index + 1: column 0 gets 60, column 1 gets 265, and
                ' columns 2 and 3 get 100 each.
                column.Width = Choose(column.Index + 1, 60, 265, 100, 100) ' 重新调整列宽

            Next

            Dim filePath As String = Path.GetDirectoryName(Application.ExecutablePath) & "\txt\diff.txt"
            If File.Exists(filePath) Then
                Dim lines() As String = File.ReadAllLines(filePath, Encoding.Default)
                For Each line As String In lines
                    ' StringSplitOptions.None keeps empty fields, so a line with a missing value
                    ' still produces the full field count and is caught by the blank check below.
                    Dim data As String() = line.Split(New String() {vbTab}, StringSplitOptions.None)
                    ' A line is added only with exactly four non-blank fields; "1<tab>A<tab>B"
                    ' (three fields) or a blank line is skipped silently.
                    If data.Length = 4 AndAlso Not data.Any(Function(s) String.IsNullOrWhiteSpace(s)) Then
                        .Rows.Add(data)
                    End If
                Next
            Else
                ' The grid stays with headers and no rows.
                MessageBox.Show("diff.txt 文件不存在")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern as LoadData but for the six-column edition grid; Load calls it first.
    ''' </summary>
    Private Sub LoadDataVer()
        With DVVer
            .Columns.Clear()
            .ReadOnly = True ' 关闭编辑
            .AllowUserToAddRows = False ' 不允许添加行
            .RowTemplate.Height = 20 ' 设置默认行高
            .RowHeadersVisible = False ' 不显示首列
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Columns.Add("Column1", "序号")
            .Columns.Add("Column2", "WPS封装机主要功能")
            .Columns.Add("Column3", "试用版")
            .Columns.Add("Column3-1", "敬业版")
            .Columns.Add("Column4", "专业版")
            .Columns.Add("Column5", "企业版")
            For Each column As DataGridViewColumn In .Columns
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' 单元格内容垂直和水平居中
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter ' 表头文本垂直和水平居中
                ' Widths by position: 55 for column 0, 200 for column 1, and 70 for each of the
                ' four edition columns.
                column.Width = Choose(column.Index + 1, 55, 200, 70, 70, 70, 70) ' 重新调整列宽
            Next

            Dim filePath As String = Path.GetDirectoryName(Application.ExecutablePath) & "\txt\ver.txt"
            If File.Exists(filePath) Then
                Dim lines() As String = File.ReadAllLines(filePath, Encoding.Default)
                For Each line As String In lines
                    Dim data As String() = line.Split(New String() {vbTab}, StringSplitOptions.None)
                    ' Requires exactly six non-blank fields, matching the six columns added above.
                    If data.Length = 6 AndAlso Not data.Any(Function(s) String.IsNullOrWhiteSpace(s)) Then
                        .Rows.Add(data)
                    End If
                Next
            Else
                MessageBox.Show("ver.txt 文件不存在")
            End If
        End With
        
    End Sub
    Private Sub FrmHlp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The image is reloaded from disk on every repaint, and this handler has no Try, so a
        ' missing file raises an exception during painting.
        Dim img As Image = Image.FromFile(Path.Combine(curEXEPath_Fri, "pics", "face_hlp.jpg"))   'Image.FromFile 不经 MONO_IOMAP，路径不写 \
        If img IsNot Nothing Then
            e.Graphics.Clear(Color.Transparent)
            e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            e.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality

            '开始绘制图片到窗体上
            e.Graphics.DrawImage(img, 0, 0, sender.Width - 5, sender.Height - 30)
        End If
    End Sub

    Private Sub CmdFZJ_Click(sender As Object, e As EventArgs) Handles CmdFZJ.Click
        ' Closing the form is this button's only action.
        Me.Close()
    End Sub


    Private Sub PicVideo_Click(sender As Object, e As EventArgs) Handles PicVideo.Click
        Try
            Dim lngReturn As Long
            ' Opens a fixed web address with no owner window; failures show as an information box.
            lngReturn = ShellExecute(0, "open", "https://www.bilibili.com/video/BV0example00/", 0, 0, SW_SHOWNORMAL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub


    Private Sub PicVideo_MouseLeave(sender As Object, e As EventArgs) Handles PicVideo.MouseLeave
        ' The border appears only while the pointer is over the picture, signalling that it is
        ' clickable.
        PicVideo.BorderStyle = BorderStyle.None
    End Sub

    Private Sub PicVideo_MouseMove(sender As Object, e As MouseEventArgs) Handles PicVideo.MouseMove
        PicVideo.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub FrmHlp_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            Dim lngReturn As Long
            ' Cancel is left unset, so the form's default help-button handling still follows the
            ' page launch.
            lngReturn = ShellExecute(Me.Handle, "open", "http://product-site.example/WPS/", 0, 0, SW_SHOWNORMAL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub
End Class
