Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.File
Imports System.IO.Directory
Imports System.IO.Path

Partial Class FrmOptional
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the chosen image scaled to fit inside PicK with its aspect ratio kept, centred on
    ''' PicK, and places the marker. If the file cannot be loaded, PicImg is cleared and nothing
    ''' else changes, though Tag already holds the path.
    ''' </summary>
    Private Sub ShowPic(selectedPic As String)
        PicImg.Tag = selectedPic
        Dim returnImage As Image = Nothing

        Try
            Using stream As New FileStream(selectedPic, FileMode.Open, FileAccess.Read)
                returnImage = Image.FromStream(stream)
            End Using
        Catch ex As Exception
            PicImg.Image = Nothing
        End Try

        If returnImage IsNot Nothing Then
            PicImg.BringToFront()

            ' A wider image fills PicK's width; otherwise it fills PicK's height. With PicK at
            ' 400x300, an 800x400 image becomes 400x200, and a 300x600 image becomes 150x300.
            If returnImage.Width > returnImage.Height Then
                PicImg.Size = New System.Drawing.Size(PicK.Width, CInt(PicK.Width / (returnImage.Width / returnImage.Height)))
            Else
                PicImg.Size = New System.Drawing.Size(CInt(PicK.Height * (returnImage.Width / returnImage.Height)), PicK.Height)
            End If
            ' This centres the image by adding half of the leftover space on each axis. A 400x200
            ' image in a 400x300 PicK is placed 50 pixels below PicK.Top.
            PicImg.Location = New Point(CInt(PicK.Left + (PicK.Width - PicImg.Width) / 2), CInt(PicK.Top + (PicK.Height - PicImg.Height) / 2))

            ' The image is drawn once at the display size with high-quality bicubic settings, so
            ' the PictureBox shows it at its final size.
            Dim bmp As New Bitmap(PicImg.Width, PicImg.Height) '创建新背景图

            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Transparent)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.PixelOffsetMode = PixelOffsetMode.HighQuality
                g.SmoothingMode = SmoothingMode.HighQuality
                g.CompositingQuality = CompositingQuality.HighQuality
                g.DrawImage(returnImage, New Rectangle(0, 0, PicImg.Width, PicImg.Height))
            End Using

            PicImg.Image = bmp

            ' The path is saved only after the image has loaded, so a file that fails to load does
            ' not replace the stored qdPic.
            M_INI.addSubKey("qdPic", selectedPic, "")
            ' The marker position is the image's own pixel size multiplied by the stored factors,
            ' and RDSecondBiao selects which pair is used. For example, a width of 800 with a
            ' factor of 0.25 gives x = 200.
            If RDSecondBiao.Checked Then
                PicPlus.Location = New Point(CInt(returnImage.Width * QDPicL2_This), CInt(returnImage.Height * QDPicT2_This))
            Else
                PicPlus.Location = New Point(CInt(returnImage.Width * QDPicL_This), CInt(returnImage.Height * QDPicT_This))
            End If

        End If
    End Sub
    Private Sub PicK_DoubleClick(sender As Object, e As EventArgs) Handles PicK.DoubleClick, PicImg.DoubleClick
        AddPic()
    End Sub
    Private Sub AddPic()

        OpenFileDialog1.Title = "选择一个图片文件..."
        OpenFileDialog1.Filter = "图片文件（*.jpg;*.jpeg;*.png;*.bmp）|*.jpg;*.jpeg;*.png;*.bmp"
        OpenFileDialog1.Multiselect = False

        ' The dialog reopens in the last image's folder with that file preselected, but only while
        ' the file still exists. Otherwise it starts in My Pictures.
        Dim lastDir As String = M_INI.getSubKey("LastqdPic", "")
        If lastDir IsNot Nothing AndAlso Len(lastDir) > 0 Then
            If System.IO.File.Exists(lastDir) Then
                OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(lastDir)
                OpenFileDialog1.FileName = System.IO.Path.GetFileName(lastDir)
            Else
                OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                OpenFileDialog1.FileName = ""
            End If
        Else
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            OpenFileDialog1.FileName = ""
        End If

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim youLookPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\tmp\"
            If Not System.IO.Directory.Exists(youLookPath) Then
                System.IO.Directory.CreateDirectory(youLookPath)
            End If

            Dim selectedPic As String = OpenFileDialog1.FileName
            ' This is stored before ShowPic, so it is kept even when the image then fails to load.
            M_INI.addSubKey("LastqdPic", selectedPic, "")

            ShowPic(selectedPic)
        End If
    End Sub

    ''' <summary>
    ''' Failures go only to the console, so a missing or unreadable icon leaves the current icon
    ''' unchanged.
    ''' </summary>
    Private Sub ChangeFormIcon(iconPath As String)
        Try
            If System.IO.File.Exists(iconPath) Then
                Me.Icon = New System.Drawing.Icon(iconPath)
                Console.WriteLine("图标已成功更新")
            Else
                Console.WriteLine("图标文件不存在")
            End If
        Catch ex As Exception
            Console.WriteLine("更改图标时出错: " & ex.Message)
        End Try
    End Sub

    Private Sub LstFlesInDir(path As String)

        ' The folder is saved to ExtraDir and the list is cleared before GetFiles runs, so an
        ' error during listing still leaves the setting saved and the list empty.
        M_Sub.ExtraFilesPath_Fri = path
        ChkDir.Text = M_Sub.ExtraFilesPath_Fri
        M_INI.addSubKey("ExtraDir", M_Sub.ExtraFilesPath_Fri, "")

        ListBox1.Items.Clear()

        Dim fls() As String = System.IO.Directory.GetFiles(M_Sub.ExtraFilesPath_Fri, "*.*", SearchOption.AllDirectories).ToArray()
        Dim i As Integer = 0

        Dim excludedFiles As New List(Of String) From {lblXlsm.Text, System.IO.Path.GetFileNameWithoutExtension(lblXlsm.Text) & ".exe"}

        For Each fl As String In fls
            i += 1
            ' The counter includes excluded files, so at most the first 1000 files found are
            ' considered.
            If i > 1000 Then
                Exit For
            End If

            If System.IO.File.Exists(fl) Then
                ' Contains matches whole strings exactly, including case.
                If Not excludedFiles.Contains(fl) Then
                    ' Entries are shown relative to the folder, and ListBox1.Tag keeps the base
                    ' path.
                    ListBox1.Items.Add(fl.Replace(M_Sub.ExtraFilesPath_Fri, ""))
                End If
            End If
        Next
        ListBox1.Tag = M_Sub.ExtraFilesPath_Fri
        ChkDir.Text = M_Sub.ExtraFilesPath_Fri
    End Sub

End Class
