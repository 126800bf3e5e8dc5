' Settings window for a packaging tool. On Load it reads each option through M_INI.getSubKey and
' maps the stored codes onto check boxes, radio buttons and combo indexes, and it puts several
' choices into shared _Fri variables. SaveSetWhenHide and ClickJixu write the options back with
' addSubKey and build what other code reads: the title strings, encrypted passwords, start_pic.jpg
' and the YuanSuFilesPath_Fri element map. Closing is cancelled and turned into a hide, so the
' same instance and its fields survive between showings, and LoadOK stays False until Load ends so
' gated handlers stay silent while initial values are assigned. A chosen start picture is scaled
' into PicImg inside the PicK frame, and clicks on it set the relative position of the PicPlus
' marker.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.File
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Drawing.Imaging
Imports System.Management
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOptional
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents so the Handles clauses on the procedures below can
    ''' attach to their events.
    ''' </summary>
    Friend WithEvents ChkQyPSD As System.Windows.Forms.CheckBox
    Friend WithEvents RdPsdNmMM As System.Windows.Forms.RadioButton
    Friend WithEvents RdPsdOnly As System.Windows.Forms.RadioButton
    Friend WithEvents PicQdColor As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents GrpExeBT As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeBiaoti As System.Windows.Forms.TextBox
    Friend WithEvents RdBTc As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTb As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTa As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeBiaoti2 As System.Windows.Forms.TextBox
    Friend WithEvents RdBTa2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTc2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTb2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RdBTd2 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdViewStyle As System.Windows.Forms.Button
    Friend WithEvents lblTip_Biaoti As System.Windows.Forms.Label
    Friend WithEvents CmdSeeSample As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkZipQdPic As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CmdSelYUanSu As System.Windows.Forms.Button
    Friend WithEvents PicWin As System.Windows.Forms.PictureBox
    Friend WithEvents ChkYuanSu As System.Windows.Forms.CheckBox
    Friend WithEvents TxtYuanSu As System.Windows.Forms.TextBox
    Friend WithEvents LstYuanSu As System.Windows.Forms.ListBox
    Friend WithEvents PicVideo As System.Windows.Forms.PictureBox
    Friend WithEvents PicVideo2 As System.Windows.Forms.PictureBox
    Friend WithEvents RDSecondBiao As System.Windows.Forms.RadioButton
    Friend WithEvents RDPsdPos As System.Windows.Forms.RadioButton
    Friend WithEvents ChkErB4StartPic As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarErB As System.Windows.Forms.TrackBar
    Friend WithEvents ComboErBFont As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrackBarErBV As System.Windows.Forms.Label
    Friend WithEvents CmdShou As System.Windows.Forms.Button
    Friend WithEvents GrpRDRegistWho As System.Windows.Forms.GroupBox
    Friend WithEvents RDRegistWhoB As System.Windows.Forms.RadioButton
    Friend WithEvents RDRegistWhoA As System.Windows.Forms.RadioButton
    Friend WithEvents ChkQyPSDCombo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Relative position of the password-area marker on the start picture, as fractions of picture
    ''' width and height (0.4 and 0.65 when nothing is stored); PicImg_MouseUp sets them from a
    ''' click and SaveSetWhenHide stores them under qdPicLT.
    ''' </summary>
    Dim QDPicL_This, QDPicT_This As Double
    ''' <summary>
    ''' The same pair for the RDSecondBiao marker, defaulting to 0.4 and 0.35 and stored under
    ''' qdPicLT2.
    ''' </summary>
    Dim QDPicL2_This, QDPicT2_This As Double

    ''' <summary>
    ''' False until the last line of FrmOptional_Load; handlers that revert a gated option show
    ''' their message only when this is True, so assigning initial values during Load raises no
    ''' dialogs.
    ''' </summary>
    Dim LoadOK As Boolean

    ''' <summary>
    ''' Loads selectedPic, fits it into the PicK frame with its aspect ratio kept, centres PicImg
    ''' over the frame, paints a resampled copy into it, records the path under qdPic and moves
    ''' PicPlus; an unreadable file leaves PicImg empty and skips everything after the Try.
    ''' </summary>
    Private Sub ShowPic(selectedPic As String)
        ' The path is kept in the Tag even when loading then fails.
        PicImg.Tag = selectedPic
        Dim returnImage As Image = Nothing

        Try
            ' Reading through a FileStream inside Using closes the file as soon as the image is
            ' decoded, so the file is not held open while shown.
            Using stream As New FileStream(selectedPic, FileMode.Open, FileAccess.Read)
                returnImage = Image.FromStream(stream)
            End Using
        Catch ex As Exception
            PicImg.Image = Nothing
        End Try

        If returnImage IsNot Nothing Then
            PicImg.BringToFront()

            ' Landscape images take the full frame width, others the full frame height; an 800x400
            ' image in a 400x300 frame becomes 400 by 400/(800/400) = 200, and a 300x600 image
            ' becomes 300*(300/600) = 150 by 300.
            If returnImage.Width > returnImage.Height Then
                PicImg.Size = New System.Drawing.Size(PicK.Width, CInt(PicK.Width / (returnImage.Width / returnImage.Height)))
            Else
                PicImg.Size = New System.Drawing.Size(CInt(PicK.Height * (returnImage.Width / returnImage.Height)), PicK.Height)
            End If
            ' Centres the box in the frame: for the 400x200 result above the left offset is
            ' (400-400)/2 = 0 and the top offset (300-200)/2 = 50.
            PicImg.Location = New Point(CInt(PicK.Left + (PicK.Width - PicImg.Width) / 2), CInt(PicK.Top + (PicK.Height - PicImg.Height) / 2))

            ' The bitmap has PicImg's final size, so the picture is resampled once here instead of
            ' being stretched by the control.
            Dim bmp As New Bitmap(PicImg.Width, PicImg.Height) '创建新背景图

            Using g As Graphics = Graphics.FromImage(bmp)
                ' The transparent clear and the high-quality modes set how DrawImage resamples the
                ' source into the smaller rectangle.
                g.Clear(Color.Transparent)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.PixelOffsetMode = PixelOffsetMode.HighQuality
                g.SmoothingMode = SmoothingMode.HighQuality
                g.CompositingQuality = CompositingQuality.HighQuality
                g.DrawImage(returnImage, New Rectangle(0, 0, PicImg.Width, PicImg.Height))
            End Using

            PicImg.Image = bmp

            ' qdPic is written only after the image loaded.
            M_INI.addSubKey("qdPic", selectedPic, "")
            ' The marker is placed by multiplying the source image's pixel size, not PicImg's, by
            ' the fractions of whichever marker RDSecondBiao selects.
            If RDSecondBiao.Checked Then
                PicPlus.Location = New Point(CInt(returnImage.Width * QDPicL2_This), CInt(returnImage.Height * QDPicT2_This))
            Else
                PicPlus.Location = New Point(CInt(returnImage.Width * QDPicL_This), CInt(returnImage.Height * QDPicT_This))
            End If

        End If
    End Sub
    ''' <summary>
    ''' Double-clicking the frame or the picture opens the same picker as CmdSelPic.
    ''' </summary>
    Private Sub PicK_DoubleClick(sender As Object, e As EventArgs) Handles PicK.DoubleClick, PicImg.DoubleClick
        AddPic()
    End Sub
    ''' <summary>
    ''' Opens a one-file picture dialog at the last chosen picture (LastqdPic) if that file still
    ''' exists, otherwise in My Pictures; on OK it makes sure Packaged_files\tmp under My Documents
    ''' exists, stores the path as LastqdPic and shows it.
    ''' </summary>
    Private Sub AddPic()

        OpenFileDialog1.Title = "选择一个图片文件..."
        OpenFileDialog1.Filter = "图片文件（*.jpg;*.jpeg;*.png;*.bmp）|*.jpg;*.jpeg;*.png;*.bmp"
        OpenFileDialog1.Multiselect = False

        ' LastqdPic holds a full file path, so it is split into the dialog's folder and file name.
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
            ' SaveSetWhenHide later copies or resizes the chosen picture into this folder as
            ' start_pic.jpg.
            Dim youLookPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\tmp\"
            If Not System.IO.Directory.Exists(youLookPath) Then
                System.IO.Directory.CreateDirectory(youLookPath)
            End If

            Dim selectedPic As String = OpenFileDialog1.FileName
            M_INI.addSubKey("LastqdPic", selectedPic, "")

            ShowPic(selectedPic)
        End If
    End Sub

    ''' <summary>
    ''' Writes the outcome to the console only; a missing or unreadable icon leaves the form's
    ''' current icon in place.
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

    ''' <summary>
    ''' Makes path the shared extra-files folder (ExtraFilesPath_Fri, the ChkDir caption and the
    ''' ExtraDir key) and fills ListBox1 with up to 1000 files from it and its subfolders, each
    ''' shown relative to the folder.
    ''' </summary>
    Private Sub LstFlesInDir(path As String)

        M_Sub.ExtraFilesPath_Fri = path
        ChkDir.Text = M_Sub.ExtraFilesPath_Fri
        M_INI.addSubKey("ExtraDir", M_Sub.ExtraFilesPath_Fri, "")

        ListBox1.Items.Clear()

        ' AllDirectories makes the search recursive; an exception from GetFiles propagates to the
        ' caller.
        Dim fls() As String = System.IO.Directory.GetFiles(M_Sub.ExtraFilesPath_Fri, "*.*", SearchOption.AllDirectories).ToArray()
        Dim i As Integer = 0

        ' The loop compares full paths, so a file is skipped only when its full path equals one of
        ' these strings.
        Dim excludedFiles As New List(Of String) From {lblXlsm.Text, System.IO.Path.GetFileNameWithoutExtension(lblXlsm.Text) & ".exe"}

        For Each fl As String In fls
            ' The counter rises before the existence check, so at most 1000 returned paths are
            ' examined and the 1001st ends the loop.
            i += 1
            If i > 1000 Then
                Exit For
            End If

            If System.IO.File.Exists(fl) Then
                If Not excludedFiles.Contains(fl) Then
                    ' Removing the folder prefix turns D:\pack\sub\a.txt into \sub\a.txt for the
                    ' folder D:\pack.
                    ListBox1.Items.Add(fl.Replace(M_Sub.ExtraFilesPath_Fri, ""))
                End If
            End If
        Next
        ' The Tag keeps the base folder so the relative entries can be joined back to it.
        ListBox1.Tag = M_Sub.ExtraFilesPath_Fri
        ChkDir.Text = M_Sub.ExtraFilesPath_Fri
    End Sub

    ''' <summary>
    ''' Starts at the current extra folder, or at My Documents with the Desktop as root when none is
    ''' set.
    ''' </summary>
    Private Sub CmdDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDir.Click
        Dim fbd As New FolderBrowserDialog
        With fbd
            .Description = "封装的同时，要同时封装的文件夹..."
            If Len(ExtraFilesPath_Fri) > 0 Then
                .SelectedPath = ExtraFilesPath_Fri
            Else
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .RootFolder = Environment.SpecialFolder.Desktop
            End If
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A path ending in a backslash, as a drive root like C:\ does, is refused with a
                ' message instead of being listed.
                If .SelectedPath.EndsWith("\") Then
                    MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, .SelectedPath)
                    Exit Sub
                End If
                LstFlesInDir(.SelectedPath)
            Else
                Exit Sub
            End If
        End With
    End Sub
    ''' <summary>
    ''' Reads every stored option in a fixed order, so later blocks can override earlier ones:
    ''' PackReadOnly_Fri overrides the save-as boxes set above it, and the ZcYet_Fri block picks the
    ''' start picture before the marker fractions are read, after which the marker is placed again.
    ''' </summary>
    Private Sub FrmOptional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A relative path, resolved against the current working directory.
        ChangeFormIcon("pics\set.ico")
        Me.Text = FrmMain.Text + " - 封装设置"

        Dim BeepWhenExitIniVal As String = M_INI.getSubKey("BeepWhenExitExe", "")
        ' "Y" checks the box; a missing or any other value clears it, and the next block follows
        ' the same rule.
        If BeepWhenExitIniVal IsNot Nothing AndAlso BeepWhenExitIniVal = "Y" Then
            Me.ChkNoBeepWhenExitExe.Checked = True
        Else
            Me.ChkNoBeepWhenExitExe.Checked = False
        End If
        Dim BeepWhenFZIniVal As String = M_INI.getSubKey("BeepWhenFZ", "")
        If BeepWhenFZIniVal IsNot Nothing AndAlso BeepWhenFZIniVal = "Y" Then
            Me.ChkNoBeepWhenFZ.Checked = True
        Else
            Me.ChkNoBeepWhenFZ.Checked = False
        End If
        Dim iniPicQdColor As String = M_INI.getSubKey("PicQdColorV", "")
        If iniPicQdColor IsNot Nothing AndAlso iniPicQdColor.Length > 0 Then
            ' The stored colour is "R,G,B", e.g. "255,128,0"; without a comma PicQdColor_Fri keeps
            ' its current value.
            If InStr(iniPicQdColor, ",") > 0 Then
                Dim R As Integer = iniPicQdColor.Split(",")(0)
                Dim G As Integer = iniPicQdColor.Split(",")(1)
                Dim B As Integer = iniPicQdColor.Split(",")(2)
                PicQdColor_Fri = Color.FromArgb(R, G, B)
            End If
        End If
        Me.PicQdColor.BackColor = PicQdColor_Fri
    

        Dim SaveAsIniVal As String = M_INI.getSubKey("UserSaveAs", "")
        ' The codes are "n" for ChkSaveProhi, "1" for RDSaveF and "0" for RDSaveNoF; an empty or
        ' absent value falls back to prohibiting save-as.
        If SaveAsIniVal IsNot Nothing AndAlso SaveAsIniVal.Length > 0 Then '读取ini中“另存为”的设置
            If SaveAsIniVal = "n" Then Me.ChkSaveProhi.Checked = True
            If SaveAsIniVal = "1" Then Me.RDSaveF.Checked = True
            If SaveAsIniVal = "0" Then Me.RDSaveNoF.Checked = True
        Else
            Me.ChkSaveProhi.Checked = True
        End If
        ' The save-as radios are usable only while ChkSaveProhi is clear, the same rule
        ' ChkSaveProhi_CheckedChanged applies.
        Me.RDSaveF.Enabled = Not ChkSaveProhi.Checked
        Me.RDSaveNoF.Enabled = Not ChkSaveProhi.Checked

        ' Backup is checked only when the stored value is "1".
        Dim BackUpNewIniValue As String = M_INI.getSubKey("SaveExe_ExcelFZJ", "")
        If BackUpNewIniValue Is Nothing Then
            Me.ChkBackupExe.Checked = False
        Else
            If BackUpNewIniValue = "1" Then
                Me.ChkBackupExe.Checked = True
            Else
                Me.ChkBackupExe.Checked = False
            End If
        End If

        ' Checked only for "1"; its handler enables or disables RDSecondBiao to match.
        Dim PicStartIniVal As String = M_INI.getSubKey("ErBiao4StartPic", "")
        If PicStartIniVal IsNot Nothing AndAlso PicStartIniVal = "1" Then
            Me.ChkErB4StartPic.Checked = True
        Else
            Me.ChkErB4StartPic.Checked = False
        End If

        ' ErBiaoFont stores an index into these four entries and ErBiaoFontSize a TrackBarErB
        ' value, 8 when nothing numeric is stored.
        ComboErBFont.Items.Add("黑体")
        ComboErBFont.Items.Add("宋体")
        ComboErBFont.Items.Add("仿宋体")
        ComboErBFont.Items.Add("楷体")
        ComboErBFont.SelectedIndex = 0
        Dim errfontIni As String = M_INI.getSubKey("ErBiaoFont", "")
        If errfontIni IsNot Nothing AndAlso Len(errfontIni) > 0 AndAlso IsNumeric(errfontIni) Then
            ComboErBFont.SelectedIndex = CInt(errfontIni)
        End If
        Me.TrackBarErB.Value = 8
        Dim errSizeIni As String = M_INI.getSubKey("ErBiaoFontSize", "")
        If errSizeIni IsNot Nothing AndAlso Len(errSizeIni) > 0 AndAlso IsNumeric(errSizeIni) Then
            Me.TrackBarErB.Value = CInt(errSizeIni)
        End If

        Dim sYSFilesPath As String = M_INI.getSubKey("YuanSuFilesPath", "")
        ' The element list is rebuilt only when the stored element folder still exists.
        If sYSFilesPath IsNot Nothing AndAlso Len(sYSFilesPath) > 0 AndAlso Directory.Exists(sYSFilesPath) Then
            addListYSu(sYSFilesPath)
        End If

        ' Checked only for "1"; SaveSetWhenHide uses this setting to decide whether start_pic.jpg
        ' is resized or copied.
        Dim ZipQdPicIniVal As String = M_INI.getSubKey("ZipQdPic", "")
        If ZipQdPicIniVal IsNot Nothing AndAlso ZipQdPicIniVal = "1" Then
            Me.ChkZipQdPic.Checked = True
        Else
            Me.ChkZipQdPic.Checked = False
        End If

        Dim BackUpNewIniValueRO As String = M_INI.getSubKey("SaveReadOnlyExe_ExcelFZJ", "")
        ' PackReadOnly_Fri is "1" or "0"; "1" forces ChkSaveProhi on and ChkBackupExe off and
        ' disables the exit query and save-as group, overriding the values loaded above.
        If BackUpNewIniValueRO IsNot Nothing AndAlso Len(BackUpNewIniValueRO) > 0 Then
            PackReadOnly_Fri = BackUpNewIniValueRO
        Else
            PackReadOnly_Fri = "0"
        End If
        If PackReadOnly_Fri = "1" Then
            Me.ComboQuery.Enabled = False
            Me.ChkReadOnly.Checked = True
            Me.ChkSaveProhi.Checked = True
            Me.ChkBackupExe.Checked = False
            Me.GrpSaveAs.Enabled = False
        Else
            Me.ChkReadOnly.Checked = False
            Me.ComboQuery.Enabled = True
            Me.GrpSaveAs.Enabled = ZcYet_Fri
        End If
        '------------------exe放到哪------------------------'
        Dim IniDirNo As String = M_INI.getSubKey("ExeExtra2Dir", "")
        ' When the file named by lblXlsm.Text exists, ExeExtra2Dir is decoded as a destination
        ' digit followed by ":" (ChkSave2Where checked) or ";" (cleared).
        If File.Exists(Me.lblXlsm.Text) Then '正常打开
            If IniDirNo IsNot Nothing AndAlso IniDirNo.Length > 0 Then
                Me.ChkSave2Where.Checked = IIf(IniDirNo.EndsWith(":"), True, False)
                ' Only the first character picks the radio: "3:" checks RDMyDocu with
                ' ChkSave2Where on, "9;" checks RDXlsmPath with it off and lists that file's
                ' folder; other digits select no radio.
                Select Case CInt(Strings.Left(IniDirNo, 1))
                    Case 3
                        Me.RDMyDocu.Checked = True
                    Case 4
                        Me.RDDesktop.Checked = True
                    Case 5
                        Me.RDProgramm.Checked = True
                    Case 6
                        Me.RDThisDir.Checked = True
                    Case 7
                        Me.RDExe.Checked = True
                    Case 8
                        Me.RDLastArea.Checked = True
                    Case 9
                        Me.RDXlsmPath.Checked = True
                        Dim dName As String = Path.GetDirectoryName(Me.lblXlsm.Text)
                        If dName.EndsWith("\") Then
                            MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, dName)
                        Else
                            LstFlesInDir(dName)
                        End If
                End Select
            Else
                ' With nothing stored, or when lblXlsm.Text names no file, tag "1" is written with
                ' ":" because the box was just checked, giving "1:".
                Me.ChkSave2Where.Checked = True
                Me.RDMyDocu.Checked = True
                Me.lblSave2Where.Tag = "1"
                M_INI.addSubKey("ExeExtra2Dir", Me.lblSave2Where.Tag.ToString & IIf(Me.ChkSave2Where.Checked, ":", ";"), "")
            End If
        Else '直接读取可以执行文件
            Me.ChkSave2Where.Checked = True
            Me.RDMyDocu.Checked = True
            Me.lblSave2Where.Tag = "1"
            M_INI.addSubKey("ExeExtra2Dir", Me.lblSave2Where.Tag.ToString & IIf(Me.ChkSave2Where.Checked, ":", ";"), "")

        End If
        '-----------------------------exe标题-------------------------'
        Dim ExeBTIniVal As String = M_INI.getSubKey("ExeBiaotiStr", "")
        ' The title text falls back to the name of FrmMain.rtbox1.Text without extension, so
        ' "C:\data\Report.xlsm" gives "Report".
        If ExeBTIniVal IsNot Nothing AndAlso Len(ExeBTIniVal) > 0 Then
            Me.TxtExeBiaoti.Text = ExeBTIniVal
        Else
            Me.TxtExeBiaoti.Text = Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If

        ' HowShowExeBT_Fri is a mode letter, a colon and, for modes a and c, text: "a:Report",
        ' "b:" or "c:" plus the custom text; without ZcYet_Fri mode a is forced whatever ExeBiaoti
        ' holds.
        If Not ZcYet_Fri Then
            Me.RdBTa.Checked = True
            HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
            Me.TxtExeBiaoti.Enabled = False
        Else
            Dim ExeBTwhichIniVal As String = M_INI.getSubKey("ExeBiaoti", "")
            If ExeBTwhichIniVal IsNot Nothing AndAlso Len(ExeBTwhichIniVal) > 0 Then
                Select Case Strings.Left(ExeBTwhichIniVal, 1)
                    Case "b"
                        Me.RdBTb.Checked = True
                        HowShowExeBT_Fri = "b:"
                        Me.TxtExeBiaoti.Enabled = False
                    Case "c"
                        Me.RdBTc.Checked = True
                        HowShowExeBT_Fri = "c:" + Me.TxtExeBiaoti.Text
                        Me.TxtExeBiaoti.Enabled = True
                    Case Else
                        Me.RdBTa.Checked = True
                        HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                        Me.TxtExeBiaoti.Enabled = False
                End Select
            Else
                Me.RdBTa.Checked = True
                HowShowExeBT_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                Me.TxtExeBiaoti.Enabled = False
            End If
        End If
        '-----------------------------exe标题二-------------------------'
        Dim ExeBT2IniVal As String = M_INI.getSubKey("ExeBiaotiStr2", "")
        ' The second title follows the same scheme under ExeBiaotiStr2 and ExeBiaoti2, with an
        ' extra mode d that loads as "d:" with no text.
        If ExeBT2IniVal IsNot Nothing AndAlso Len(ExeBT2IniVal) > 0 Then
            Me.TxtExeBiaoti2.Text = ExeBT2IniVal
        Else
            Me.TxtExeBiaoti2.Text = Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If Not ZcYet_Fri Then
            Me.RdBTa2.Checked = True
            HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
            Me.TxtExeBiaoti2.Enabled = False
        Else
            Dim ExeBT2whichIniVal As String = M_INI.getSubKey("ExeBiaoti2", "")
            If ExeBT2whichIniVal IsNot Nothing AndAlso Len(ExeBT2whichIniVal) > 0 Then
                Select Case Strings.Left(ExeBT2whichIniVal, 1)
                    Case "b"
                        Me.RdBTb2.Checked = True
                        HowShowExeBT2_Fri = "b:"
                        Me.TxtExeBiaoti2.Enabled = False
                    Case "c"
                        Me.RdBTc2.Checked = True
                        HowShowExeBT2_Fri = "c:" + Me.TxtExeBiaoti2.Text
                        Me.TxtExeBiaoti2.Enabled = True
                    Case "d"
                        Me.RdBTd2.Checked = True
                        HowShowExeBT2_Fri = "d:"
                        Me.TxtExeBiaoti2.Enabled = False
                    Case Else
                        Me.RdBTa2.Checked = True
                        HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                        Me.TxtExeBiaoti2.Enabled = False
                End Select
            Else
                Me.RdBTa2.Checked = True
                HowShowExeBT2_Fri = "a:" + Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
                Me.TxtExeBiaoti2.Enabled = False
            End If
        End If
        '-----------标签原素---------------

        Dim YSIniVal As String = M_INI.getSubKey("ChkYuanSu", "")
        ' Element replacement is on only for "1".
        If YSIniVal IsNot Nothing AndAlso YSIniVal = "1" Then
            Me.ChkYuanSu.Checked = True
        Else
            Me.ChkYuanSu.Checked = False
        End If
        Dim YSiniVal2 As String = M_INI.getSubKey("YourYuanSu_Text", "")
        If YSiniVal2 IsNot Nothing AndAlso Len(YSiniVal2) > 0 Then
            ' The element rules are stored on one line with tabs standing for line breaks, and are
            ' expanded back here.
            Me.TxtYuanSu.Text = YSiniVal2.Replace(vbTab, vbCrLf)
        Else
            ' Default rules, one per line as label|value; a value is a list number from LstYuanSu
            ' or, for the help and link entries, literal text.
            Me.TxtYuanSu.Text = "图标③|" & vbCrLf &
                        "帮助④|www.packager.example/WPS/" & vbCrLf &
                        "继续⑤|" & vbCrLf &
                        "改密⑥|" & vbCrLf &
                        "链接⑦|www.packager.example"
        End If
        ' The element controls follow ChkYuanSu.
        Me.CmdSelYUanSu.Enabled = Me.ChkYuanSu.Checked
        Me.TxtYuanSu.Enabled = Me.ChkYuanSu.Checked
        Me.LstYuanSu.Enabled = Me.ChkYuanSu.Checked

        ' The start password is enabled only for "1", and both password modes are usable only
        ' while it is on.
        Dim AvaPSDIniVal As String = M_INI.getSubKey("Ava_qdPsd", "")
        If AvaPSDIniVal IsNot Nothing AndAlso Len(AvaPSDIniVal) > 0 Then
            If AvaPSDIniVal = "1" Then
                Me.ChkQyPSD.Checked = True
            Else
                Me.ChkQyPSD.Checked = False
            End If
        Else
            Me.ChkQyPSD.Checked = False
        End If
        Me.RdPsdOnly.Enabled = Me.ChkQyPSD.Checked
        Me.RdPsdNmMM.Enabled = Me.ChkQyPSD.Checked
        ' The stored start password is decrypted into both boxes, so they match until edited.
        Dim qdPsdIniVal As String = M_INI.getSubKey("qdPsd", "")
        If qdPsdIniVal Is Nothing Then
        Else
            Me.TxtPsd1.Text = Decrypt(qdPsdIniVal, "")
            Me.TxtPsd2.Text = Me.TxtPsd1.Text
        End If
        ' qdPsdChk "Y" selects single-password mode and enables both boxes; missing or other
        ' values clear it.
        qdPsdIniVal = M_INI.getSubKey("qdPsdChk", "")
        If qdPsdIniVal Is Nothing Then
            Me.RdPsdOnly.Checked = False
            Me.TxtPsd1.Enabled = False
            Me.TxtPsd2.Enabled = False
        Else
            If qdPsdIniVal = "Y" Then
                Me.RdPsdOnly.Checked = True
                Me.TxtPsd1.Enabled = True
                Me.TxtPsd2.Enabled = True
            Else
                Me.RdPsdOnly.Checked = False
                Me.TxtPsd1.Enabled = False
                Me.TxtPsd2.Enabled = False
            End If
        End If
        ' These two lines override the state just set, tying the boxes to whether RdPsdOnly is
        ' enabled, that is to ChkQyPSD, rather than to whether it is checked.
        Me.TxtPsd1.Enabled = Me.RdPsdOnly.Enabled
        Me.TxtPsd2.Enabled = Me.RdPsdOnly.Enabled
        ' The combined login option is on only for "Y".
        Dim LoginPsdComboIniValue As String = M_INI.getSubKey("qdLoginPsdChkCombo", "")
        If LoginPsdComboIniValue IsNot Nothing AndAlso LoginPsdComboIniValue = "Y" Then
            Me.ChkQyPSDCombo.Checked = True
        Else
            Me.ChkQyPSDCombo.Checked = False
        End If
        Dim qdPsdLoginIniVal As String = M_INI.getSubKey("qdLoginPsdChk", "")
        ' In login mode the file named by SetLoginDicPath is loaded again, refilling
        ' DicLoginPsdPair_Fri; the loader also generates and stores a new workbook password, which
        ' the qdPsdWk read below then picks up.
        If qdPsdLoginIniVal IsNot Nothing AndAlso Len(qdPsdLoginIniVal) > 0 Then
            Me.RdPsdNmMM.Enabled = True
            If qdPsdLoginIniVal = "Y" Then
                DicLoginPsdPair_Fri.Clear()
                Dim PsdPath As String = M_INI.getSubKey("SetLoginDicPath", "")
                If PsdPath IsNot Nothing AndAlso Len(PsdPath) > 0 Then
                    If File.Exists(PsdPath) Then
                        Call FuckLoginDic(PsdPath)
                    End If
                End If
                Me.RdPsdNmMM.Checked = True
                Me.CmdSelPsdTxt.Enabled = True
            Else
                Me.RdPsdNmMM.Checked = False
                Me.CmdSelPsdTxt.Enabled = False
            End If
        Else
            Me.RdPsdNmMM.Checked = False
            Me.RdPsdNmMM.Enabled = False
        End If
        ' Index 0 keeps the size and index 1 uses the default; index i+1 for i = 1..31 carries the
        ' limit 450+i*50, so index 2 reads "03.长边<=500" and index 32 "33.长边<=2000", and
        ' SaveSetWhenHide derives the same limit from the index.
        ComboLongSide.Items.Add("01.维持原大")
        ComboLongSide.Items.Add("02.软件默认")
        For i As Int16 = 1 To 31
            ComboLongSide.Items.Add((i + 2).ToString("00") + ".长边<=" & 450 + i * 50)
        Next
        ' qdPicLongSide stores the combo index; index 0 when nothing is stored.
        Dim LongSideInfIniVal As String = M_INI.getSubKey("qdPicLongSide", "")
        If LongSideInfIniVal IsNot Nothing AndAlso Len(LongSideInfIniVal) > 0 Then
            ComboLongSide.SelectedIndex = CInt(LongSideInfIniVal)
        Else
            ComboLongSide.SelectedIndex = 0
        End If
        ' QueryExitExe stores the index into these three entries.
        Me.ComboQuery.Items.Add("1.退出时询问")
        Me.ComboQuery.Items.Add("2.退出时不询问+保存")
        Me.ComboQuery.Items.Add("3.退出时不询问+不保存")
        Dim DelXlsmRegIniVal As String = M_INI.getSubKey("QueryExitExe", "")
        If DelXlsmRegIniVal IsNot Nothing AndAlso Len(DelXlsmRegIniVal) > 0 Then
            ComboQuery.SelectedIndex = CInt(DelXlsmRegIniVal)
        Else
            ComboQuery.SelectedIndex = 0
        End If
        Dim PSDWKIniVal As String = M_INI.getSubKey("qdPsdWk", "")
        ' The stored value is the encryption of the password in parentheses; after decrypting, Mid
        ' drops the first and last characters, so "(abc123)" yields "abc123", and stored values of
        ' two characters or fewer mean no password.
        If PSDWKIniVal IsNot Nothing AndAlso Len(PSDWKIniVal) > 2 Then
            PassWordWK_Fri = Decrypt(PSDWKIniVal, "")
            PassWordWK_Fri = Mid(PassWordWK_Fri, 2, Len(PassWordWK_Fri) - 2)
        Else
            PassWordWK_Fri = ""
        End If
        Me.TxtPSDWk.Text = PassWordWK_Fri
        '——开始加密（sheet）
        Dim shtPSD_Read As String = M_INI.getSubKey("qdPsdSht", "")
        ' The sheet password uses the same parenthesis-wrapped scheme under qdPsdSht.
        If shtPSD_Read IsNot Nothing AndAlso Len(shtPSD_Read) > 2 Then
            PassWordSht_Fri = Decrypt(shtPSD_Read, "")
            PassWordSht_Fri = Mid(PassWordSht_Fri, 2, Len(PassWordSht_Fri) - 2)
        Else
            PassWordSht_Fri = ""
        End If
        Me.TxtPSDSht.Text = PassWordSht_Fri

        Dim wps_Cloud_Disk_A As String = M_INI.getSubKey("WPS_Cloud_Disk.A", "")
        ' The two cloud-folder labels fall back to built-in defaults when the stored text has two
        ' characters or fewer.
        If wps_Cloud_Disk_A IsNot Nothing AndAlso Len(wps_Cloud_Disk_A) > 2 Then
            Me.txtWangP1.Text = wps_Cloud_Disk_A
        Else
            Me.txtWangP1.Text = "WPS云盘"
        End If
        Dim wps_Cloud_Disk_Aa As String = M_INI.getSubKey("WPS_Cloud_Disk.Aa", "")
        If wps_Cloud_Disk_Aa IsNot Nothing AndAlso Len(wps_Cloud_Disk_Aa) > 2 Then
            Me.txtWangP2.Text = wps_Cloud_Disk_Aa
        Else
            Me.txtWangP2.Text = "共享文件夹"
        End If
        ' pic1111 is pics\welcome.jpg beside the executable and StatPic is start_pic.jpg in
        ' Packaged_files\tmp, which is created if absent.
        Dim NewPicpath As String = Path.GetDirectoryName(Application.ExecutablePath) + "\pics"
        Dim pic1111 As String = Path.Combine(NewPicpath, "welcome.jpg")
        Dim bjFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\Packaged_files\tmp\"
        If Not Directory.Exists(bjFolder) Then Directory.CreateDirectory(bjFolder)
        Dim StatPic As String = bjFolder + "start_pic.jpg"
        Try '以防在2007无法读取高版本系统的RES图片，故采用。
            ' Writes the embedded myface resource over welcome.jpg in PNG format despite the .jpg
            ' name; if that throws, the existing welcome.jpg is copied to start_pic.jpg instead.
            My.Resources.myface.Save(pic1111, ImageFormat.Png)
        Catch ex As Exception
            File.Copy(pic1111, StatPic, True)
        End Try

        ToolTip1.ToolTipTitle = FrmMain.Text

        ' Without ZcYet_Fri the protection options are disabled, the picture chooser is hidden,
        ' and ZcJY_Try_Fri decides whether the start picture is on; when it is not set,
        ' welcome.jpg replaces start_pic.jpg and index 2 (limit 500) is chosen.
        If Not ZcYet_Fri Then
            Me.ChkNoCopyRange.Enabled = False
            Me.ChkVBE.Enabled = False
            Me.ChkNoCopyRange.Checked = False
            Me.ChkPic.Enabled = False
            Me.CmdSelPic.Enabled = False
            If ZcJY_Try_Fri Then
                Me.ChkPic.Checked = False
            Else
                Me.ChkPic.Checked = True
                File.Copy(pic1111, StatPic, True)
                Me.ComboLongSide.SelectedIndex = 2
            End If
            Me.GrpQuery.Enabled = False
            Me.CmdSelPic.Enabled = False
            Me.CmdSelPic.Visible = False
            Me.ComboLongSide.Visible = False
            Me.PicQdColor.Visible = True
            ShowPic(StatPic)
        Else
            ' With ZcYet_Fri an absent start_pic.jpg is recreated from welcome.jpg before being
            ' shown, and qdPicChk then decides whether the picture controls or the colour swatch
            ' are visible.
            Me.ChkVBE.Enabled = True
            If StatPic Is Nothing Then
                Me.ChkPic.Checked = False
                Me.CmdSelPic.Enabled = False
                File.Copy(pic1111, StatPic, True)
            Else
                If StatPic.Length = 0 Then
                    StatPic = pic1111
                End If
                If Not File.Exists(StatPic) Then
                    Me.ChkPic.Checked = False
                    Me.CmdSelPic.Enabled = False
                    File.Copy(pic1111, StatPic, True)
                End If
            End If
            ShowPic(StatPic)
            Dim qdPicChkIniVal As String = M_INI.getSubKey("qdPicChk", "")
            If qdPicChkIniVal IsNot Nothing AndAlso qdPicChkIniVal = "1" Then
                Me.ChkPic.Checked = True
            Else
                Me.ChkPic.Checked = False
            End If
            Me.CmdSelPic.Enabled = Me.ChkPic.Checked
            Me.CmdSelPic.Visible = Me.ChkPic.Checked
            Me.ComboLongSide.Visible = Me.ChkPic.Checked
            Me.PicQdColor.Visible = Not Me.ChkPic.Checked

            Dim noVBEiniValue As String = M_INI.getSubKey("NoShowVBE", "")
            If noVBEiniValue IsNot Nothing AndAlso noVBEiniValue = "1" Then
                Me.ChkVBE.Checked = True
            Else
                Me.ChkVBE.Checked = False
            End If
            Dim noRangeCopyIniValue As String = M_INI.getSubKey("NoRangeCopy", "")
            If noRangeCopyIniValue IsNot Nothing AndAlso noRangeCopyIniValue = "1" Then
                Me.ChkNoCopyRange.Checked = True
            Else
                Me.ChkNoCopyRange.Checked = False
            End If
            Me.GrpQuery.Enabled = True
        End If
        ' The save-as options need both ZcYet_Fri and HaveVBACODE_Fri, and the group is hidden
        ' entirely without ZcYet_Fri.
        If Not ZcYet_Fri Or Not HaveVBACODE_Fri Then
            Me.GrpSaveAs.Enabled = False
        Else
            Me.GrpSaveAs.Enabled = True
        End If
        Me.GrpSaveAs.Visible = ZcYet_Fri
        ' As a child of PicImg, PicPlus gets its Location in picture coordinates, and its
        ' transparent back colour shows the picture beneath.
        PicPlus.Parent = PicImg
        PicPlus.BackColor = Color.Transparent
        PicPlus.BringToFront()

        ' qdPicLT and qdPicLT2 hold "left,top" fractions such as "0.4,0.65", converted implicitly
        ' to Double.
        Dim POSifny As String = M_INI.getSubKey("qdPicLT", "")
        If POSifny IsNot Nothing AndAlso POSifny.Length > 0 Then
            QDPicL_This = POSifny.Split(",")(0)
            QDPicT_This = POSifny.Split(",")(1)
        Else
            QDPicL_This = 0.4
            QDPicT_This = 0.65
        End If

        Dim POSifny2 As String = M_INI.getSubKey("qdPicLT2", "")
        If POSifny2 IsNot Nothing AndAlso POSifny2.Length > 0 Then
            QDPicL2_This = POSifny2.Split(",")(0)
            QDPicT2_This = POSifny2.Split(",")(1)
        Else
            QDPicL2_This = 0.4
            QDPicT2_This = 0.35
        End If

        ' Unlike ShowPic, this placement scales by PicImg's displayed size: a 400x200 PicImg with
        ' 0.4 and 0.65 puts the marker at (160, 130).
        If Me.RDSecondBiao.Checked Then
            Me.PicPlus.Location = New Point(PicImg.Width * QDPicL2_This, PicImg.Height * QDPicT2_This)
        Else
            Me.PicPlus.Location = New Point(PicImg.Width * QDPicL_This, PicImg.Height * QDPicT_This)
        End If

        ' "B" selects RDRegistWhoB; anything else, including nothing stored, selects RDRegistWhoA.
        Dim RegIniValue As String = M_INI.getSubKey("ExeRegistWho", "")
        If RegIniValue IsNot Nothing AndAlso RegIniValue = "B" Then
            RDRegistWhoB.Checked = True
        Else
            RDRegistWhoA.Checked = True
        End If

        ' The same listing as LstFlesInDir, here with no 1000-file cap, leaving out lblXlsm.Text,
        ' that path with .xlsm appended, and the .exe with the same name in the same folder.
        Dim ExtraDirIniVal As String = M_INI.getSubKey("ExtraDir", "")
        If ExtraDirIniVal IsNot Nothing AndAlso Directory.Exists(ExtraDirIniVal) Then
            ExtraFilesPath_Fri = ExtraDirIniVal
            Me.ChkDir.Text = ExtraFilesPath_Fri
            M_INI.addSubKey("ExtraDir", ExtraFilesPath_Fri, "")
            Me.ListBox1.Items.Clear()


            Dim nowExeName As String = lblXlsm.Text
            Dim tmp2 As Integer
            Dim fies() As String = Directory.GetFiles(ExtraFilesPath_Fri, "*.*", SearchOption.AllDirectories)
            Dim filesList As New List(Of String) From {nowExeName, nowExeName + ".xlsm", Path.GetDirectoryName(nowExeName) + "\" + Path.GetFileNameWithoutExtension(nowExeName) + ".exe"}
            For Each fi As String In fies
                tmp2 += 1
                If File.Exists(fi) Then
                    If Not filesList.Contains(fi) Then
                        Me.ListBox1.Items.Add(fi.Replace(ExtraFilesPath_Fri, ""))
                    End If
                End If
            Next
            ListBox1.Tag = ExtraFilesPath_Fri
        Else
            ExtraFilesPath_Fri = 0
        End If
        ' Every control in GrpMoreFles follows ChkDir; ChkDir is enabled again afterwards so it
        ' can still be toggled if the loop disabled it.
        Dim ExtraDirChkIniVal As String = M_INI.getSubKey("ExtraDirChk", "")
        If ExtraDirChkIniVal IsNot Nothing AndAlso ExtraDirChkIniVal = "1" Then
            Me.ChkDir.Checked = True
        Else
            Me.ChkDir.Checked = False
        End If
        For Each Ctrl As Control In GrpMoreFles.Controls
            Ctrl.Enabled = Me.ChkDir.Checked
        Next
        Me.ChkDir.Enabled = True
        ' lblHide.Text "9" makes Load end by running ClickJixu at once, which validates, saves and
        ' hides the form.
        If lblHide.Text = "9" Then
            ClickJixu()
        End If
        ' From here on, gated handlers show their messages.
        LoadOK = True
    End Sub

    ''' <summary>
    ''' Closing is cancelled and turned into a save and hide, so the instance, its controls and its
    ''' fields outlive each showing.
    ''' </summary>
    Private Sub FrmOptional_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = True
        SaveSetWhenHide()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Writes the option controls back under the keys Load reads, rebuilds the shared save-as code,
    ''' marker positions and YuanSuFilesPath_Fri, and prepares start_pic.jpg; it runs on every close
    ''' and from CmdJixu before ClickJixu.
    ''' </summary>
    Private Sub SaveSetWhenHide() '入口3	 
        If ChkReadOnly.Checked Then
            PackReadOnly_Fri = "1"
        Else
            PackReadOnly_Fri = "0"
        End If

        ' Written as "A" or "B", the two values Load tests.
        If RDRegistWhoA.Checked Then M_INI.addSubKey("ExeRegistWho", "A", "")
        If RDRegistWhoB.Checked Then M_INI.addSubKey("ExeRegistWho", "B", "")

        ' An enabled start password with neither mode selected is stored as disabled.
        If RdPsdOnly.Checked = False And RdPsdNmMM.Checked = False Then ChkQyPSD.Checked = False

        M_INI.addSubKey("SaveReadOnlyExe_ExcelFZJ", PackReadOnly_Fri, "")

        ' The INI gets one code ("n", "1" or "0") written before the backup flag is appended, so
        ' UserSaveAs_Fri ends up two characters: RDSaveF with backup gives "1e", prohibited
        ' save-as without backup "nn"; if no code applies, the previous value is kept.
        If ChkSaveProhi.Checked Then UserSaveAs_Fri = "n"

        If RDSaveF.Enabled And RDSaveF.Checked Then
            UserSaveAs_Fri = "1"
        End If

        If RDSaveNoF.Enabled And RDSaveNoF.Checked Then
            UserSaveAs_Fri = "0"
        End If

        M_INI.addSubKey("UserSaveAs", UserSaveAs_Fri.ToString, "")
        If ChkQyPSDCombo.Checked Then
            M_INI.addSubKey("qdLoginPsdChkCombo", "Y", "")
        Else
            M_INI.addSubKey("qdLoginPsdChkCombo", "N", "")
        End If

        If ChkBackupExe.Enabled And ChkBackupExe.Checked Then
            UserSaveAs_Fri = UserSaveAs_Fri & "e"
        Else
            UserSaveAs_Fri = UserSaveAs_Fri & "n"
        End If
        If ChkNoBeepWhenFZ.Checked Then
            M_INI.addSubKey("BeepWhenFZ", "Y", "")
        Else
            M_INI.addSubKey("BeepWhenFZ", "N", "")
        End If
        If ChkNoBeepWhenExitExe.Checked Then
            M_INI.addSubKey("BeepWhenExitExe", "Y", "")
        Else
            M_INI.addSubKey("BeepWhenExitExe", "N", "")
        End If
        If ChkQyPSD.Checked Then
            M_INI.addSubKey("Ava_qdPsd", "1", "")
        Else
            M_INI.addSubKey("Ava_qdPsd", "0", "")
        End If

        If ChkBackupExe.Checked Then
            M_INI.addSubKey("SaveExe_ExcelFZJ", "1", "")
        Else
            M_INI.addSubKey("SaveExe_ExcelFZJ", "0", "")
        End If
        ' The destination tag is one digit 3 to 9, matching the Select Case in Load; with no radio
        ' checked the previous tag stays.
        If RDMyDocu.Checked Then lblSave2Where.Tag = "3"
        If RDDesktop.Checked Then lblSave2Where.Tag = "4"
        If RDProgramm.Checked Then lblSave2Where.Tag = "5"
        If RDThisDir.Checked Then lblSave2Where.Tag = "6"
        If RDExe.Checked Then lblSave2Where.Tag = "7"
        If RDLastArea.Checked Then lblSave2Where.Tag = "8"
        If RDXlsmPath.Checked Then lblSave2Where.Tag = "9"

        If ChkVBE.Checked Then
            M_INI.addSubKey("NoShowVBE", "1", "")
        Else
            M_INI.addSubKey("NoShowVBE", "0", "")
        End If


        If ChkZipQdPic.Checked Then
            M_INI.addSubKey("ZipQdPic", "1", "")
        Else
            M_INI.addSubKey("ZipQdPic", "0", "")
        End If


        If ChkNoCopyRange.Checked Then
            M_INI.addSubKey("NoRangeCopy", "1", "")

        Else
            M_INI.addSubKey("NoRangeCopy", "0", "")
        End If


        If ChkDir.Checked Then
            M_INI.addSubKey("ExtraDirChk", "1", "")

        Else
            M_INI.addSubKey("ExtraDirChk", "0", "")
        End If

        If ChkPic.Checked Then
            M_INI.addSubKey("qdPicChk", "1", "")

        Else
            M_INI.addSubKey("qdPicChk", "0", "")
        End If
        M_INI.addSubKey("qdPicLongSide", ComboLongSide.SelectedIndex.ToString, "")

        If RDSecondBiao.Checked Then
            ' lblPosPass shows the active marker as percentages, 0.4 becoming "40.00%".
            lblPosPass.Text = "指定点:" & (100 * QDPicL2_This).ToString("0.00") & "%," & (100 * QDPicT2_This).ToString("0.00") & "%)"
        Else
            lblPosPass.Text = "指定点:" & (100 * QDPicL_This).ToString("0.00") & "%," & (100 * QDPicT_This).ToString("0.00") & "%)"
        End If


        M_INI.addSubKey("ErBiao4StartPic", IIf(ChkErB4StartPic.Checked, "1", "0"), "")
        M_INI.addSubKey("ErBiaoFont", ComboErBFont.SelectedIndex.ToString, "")
        M_INI.addSubKey("ErBiaoFontSize", TrackBarErB.Value.ToString, "")
        ' The Tag carries seven comma-separated values in this order: both fraction pairs, the
        ' second-marker flag, the font index and the font size, e.g. "0.4,0.65,0.4,0.35,1,0,8".
        lblPosPass.Tag = QDPicL_This & "," & QDPicT_This & "," & QDPicL2_This & "," & QDPicT2_This & "," & IIf(ChkErB4StartPic.Checked, "1", "0") & "," & ComboErBFont.SelectedIndex.ToString & "," & TrackBarErB.Value.ToString
        M_INI.addSubKey("qdPicLT", QDPicL_This & "," & QDPicT_This, "")
        M_INI.addSubKey("qdPicLT2", QDPicL2_This & "," & QDPicT2_This, "")


        Dim strSrcDIR As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\tmp\"
        If Directory.Exists(strSrcDIR) = False Then Directory.CreateDirectory(strSrcDIR)
        Dim qdPicDst As String = Path.Combine(strSrcDIR, "start_pic.jpg")

        ' ZipOK is the value written above from ChkZipQdPic, so both checks below agree.
        Dim ZipOK As String = M_INI.getSubKey("ZipQdPic", "")

        Dim strPicSrc As String = M_INI.getSubKey("LastqdPic", "")
        ' start_pic.jpg is rebuilt from LastqdPic when that file exists: resized to a long-side
        ' limit when compression is on, otherwise copied unchanged.
        If Not strPicSrc Is Nothing AndAlso Len(strPicSrc) > 0 Then
            If File.Exists(strPicSrc) Then
                If ChkZipQdPic.Checked Then
                    If Not ZipOK Is Nothing Then
                        If ZipOK = "1" Then
                            If File.Exists(qdPicDst) Then File.Delete(qdPicDst)
                            Dim k As Integer = 0
                            ' Index 0 passes 0, index 1 passes 456, and a higher index passes
                            ' 450+(index-1)*50, the limit in its label; index 5 gives 450+4*50 =
                            ' 650.
                            Select Case ComboLongSide.SelectedIndex
                                Case 0
                                    k = 0
                                Case 1
                                    k = 456
                                Case Is > 1 '第3,4,5,6,7
                                    k = 450 + (ComboLongSide.SelectedIndex - 1) * 50
                            End Select

                            Call ResizeImageAndSave(strPicSrc, qdPicDst, k)
                        Else
                            File.Copy(strPicSrc, qdPicDst, True)
                        End If
                    Else
                        File.Copy(strPicSrc, qdPicDst, True)
                    End If
                Else
                    File.Copy(strPicSrc, qdPicDst, True)
                End If
            End If
        End If

        ' Group text is trimmed and has "|" and "\" removed.
        If Len(Trim(TxtExeGroup.Text)) > 0 Then
            TxtExeGroup.Text = Trim(TxtExeGroup.Text).Replace("|", "").Replace("\", "")
        End If

        M_INI.addSubKey("QueryExitExe", ComboQuery.SelectedIndex.ToString, "")
        If Not lblSave2Where.Tag Is Nothing Then
            ' Written as tag digit plus ":" or ";", the format Load decodes, e.g. "4;" for
            ' RDDesktop with ChkSave2Where cleared.
            M_INI.addSubKey("ExeExtra2Dir", lblSave2Where.Tag.ToString & IIf(ChkSave2Where.Checked, ":", ";"), "")
        End If

        ' Entries 1 to 20 are blanked before the element map is rebuilt from the rules.
        For i As Short = 1 To 20
            YuanSuFilesPath_Fri(i.ToString) = ""
        Next


        Dim YuanshiIcoPath As String = FrmMain.rtIcobox1.Text
        ' Rules apply only when element replacement is on, rule text exists and an element folder
        ' has been listed.
        If ChkYuanSu.Checked And Len(TxtYuanSu.Text) > 0 And LstYuanSu.Items.Count > 0 Then

            Dim arrRTBOX As String() = TxtYuanSu.Text.Split(vbCrLf)
            '循环读取文本框的所使用的待替换的元素的规则
            For Each line As String In arrRTBOX
                ' Each rule is label|value; lines without "|" are ignored.
                Dim st As String() = line.Split("|")
                If st.Length >= 2 Then
                    Dim strIndex As String = st(1).Trim

                    If Len(strIndex) > 0 Then
                        ' A non-numeric value is kept only for the help and link labels, stored as
                        ' literal text in slots 4 and 7.
                        If Not IsNumeric(strIndex) Then '不是序号的，检查一下是二次弹窗，三次弹窗，可能会有哪些。
                            Select Case st(0).Trim
                                Case "帮助④"
                                    YuanSuFilesPath_Fri(4) = strIndex
                                Case "链接⑦"
                                    YuanSuFilesPath_Fri(7) = strIndex
                            End Select

                            Continue For '不是序号，使用了自定文件，暂不检查是否包含，其他的后续处理
                        End If
                        ' The number is clamped to 1..Count and used as a list position: "9" with
                        ' three items becomes "3", and "0" becomes "1".
                        If CInt(strIndex) > LstYuanSu.Items.Count Then strIndex = LstYuanSu.Items.Count.ToString
                        If CInt(strIndex) < 1 Then strIndex = "1"

                        strIndex = LstYuanSu.Items(CInt(strIndex) - 1)
                        ' Drops the list number up to the first dot, so "2.help.chm" becomes
                        ' "help.chm".
                        strIndex = Mid(strIndex, InStr(strIndex, ".") + 1) '去掉序号

                        If Len(strIndex) > 1 Then
                            ' Executables are never taken as replacement elements.
                            If strIndex.ToLower.EndsWith(".exe") Then '用exe 替换exe
                                Continue For
                            End If
                            ' LstYuanSu.Tag holds the element folder set by addListYSu.
                            Dim epath As String = Path.Combine(LstYuanSu.Tag.ToString(), strIndex)
                            ' Slots 3 to 7 take a file only if it exists and, for the icon slot
                            ' and the two picture slots, only with the listed extensions; other
                            ' labels are ignored.
                            Select Case st(0).Trim
                                Case "图标③"
                                    If strIndex.ToLower.EndsWith(".ico") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(3) = epath
                                        End If
                                    End If
                                Case "帮助④"

                                    If File.Exists(epath) Then
                                        YuanSuFilesPath_Fri(4) = epath

                                    End If
                                Case "继续⑤"
                                    If strIndex.ToLower.EndsWith(".jpg") Or strIndex.ToLower.EndsWith(".png") Or strIndex.ToLower.EndsWith(".bmp") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(5) = epath

                                        End If
                                    End If

                                Case "改密⑥"
                                    If strIndex.ToLower.EndsWith(".jpg") Or strIndex.ToLower.EndsWith(".png") Or strIndex.ToLower.EndsWith(".bmp") Then
                                        If File.Exists(epath) Then
                                            YuanSuFilesPath_Fri(6) = epath

                                        End If
                                    End If

                                Case "链接⑦"
                                    If File.Exists(epath) Then
                                        YuanSuFilesPath_Fri(7) = epath
                                    End If
                            End Select
                        End If
                    End If
                End If
                '序号指定的
            Next
            '未指定的
            AutoIcoAppened_UserDir_Fri = ""
            ' If no rule supplied an icon, the original icon from FrmMain.rtIcobox1 is copied into
            ' the element folder; AutoIcoAppened_UserDir_Fri holds the full copy path while slot 3
            ' gets only the file name.
            Dim isYuanReplace2Ico As Boolean = False
            If Not YuanSuFilesPath_Fri.ContainsKey(3) Then
                isYuanReplace2Ico = True
            Else
                If Len(YuanSuFilesPath_Fri(3).Trim) = 0 Then
                    isYuanReplace2Ico = True
                End If
            End If
            If isYuanReplace2Ico Then '如果原图标替换了，则不用自动加的。这里我们要将原文件拷贝一份 
                Dim FilNameIco = Path.GetFileName(YuanshiIcoPath)
                If IO.File.Exists(YuanshiIcoPath) Then '复制到自定目录去
                    AutoIcoAppened_UserDir_Fri = Path.Combine(LstYuanSu.Tag.ToString(), FilNameIco)
                    File.Copy(YuanshiIcoPath, AutoIcoAppened_UserDir_Fri, True)
                    YuanSuFilesPath_Fri(3) = FilNameIco
                End If
            End If

        Else
            ' Without element replacement, slot 3 carries the original icon's file name only when
            ' FrmMain.ChkICO is checked, and a missing icon file clears the whole map.
            If File.Exists(YuanshiIcoPath) Then
                If FrmMain.ChkICO.Checked Then
                    YuanSuFilesPath_Fri(3) = Path.GetFileName(YuanshiIcoPath)
                End If
            Else
                YuanSuFilesPath_Fri.Clear()
            End If

        End If
        ' Saved as "1" only when the box is both checked and enabled.
        M_INI.addSubKey("ChkYuanSu", IIf(ChkYuanSu.Checked And ChkYuanSu.Enabled, "1", "0"), "")
        ' "!" characters and tabs are removed first so tabs can stand for line breaks in the
        ' stored one-line value.
        M_INI.addSubKey("YourYuanSu_Text", TxtYuanSu.Text.Replace("!", "").Replace(vbTab, "").Replace(vbCrLf, vbTab), "")

    End Sub
    ''' <summary>
    ''' Without ZcYet_Fri a newly checked box is handled before the visibility update; when
    ''' ZcJY_Try_Fri is set, unchecking raises this event again with Checked False, which then hides
    ''' the picture controls.
    ''' </summary>
    Private Sub ChkPic_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPic.CheckedChanged
        If sender.Checked = True Then

            If ZcYet_Fri = False Then
                If ZcJY_Try_Fri Then sender.Checked = False
                If LoadOK Then MsgBox("此功能是专业版（及以上）才有的功能。", vbExclamation + vbOKOnly, "温馨提示")
                Exit Sub
            End If

        End If
        ' The picture chooser and size list show only while the picture is on, and the colour
        ' swatch only while it is off.
        Me.CmdSelPic.Enabled = ChkPic.Checked
        Me.CmdSelPic.Visible = ChkPic.Checked
        ComboLongSide.Visible = ChkPic.Checked
        PicQdColor.Visible = Not ChkPic.Checked
    End Sub
    Private Sub CmdSelPic_Click(sender As Object, e As EventArgs) Handles CmdSelPic.Click
        AddPic()
    End Sub

    ''' <summary>
    ''' Saving runs first so ClickJixu works with the values just stored.
    ''' </summary>
    Private Sub CmdJixu_Click(sender As Object, e As EventArgs) Handles CmdJixu.Click
        SaveSetWhenHide() '入口3
        ClickJixu()
    End Sub
    ''' <summary>
    ''' Stores both title modes, validates the start password and login table, stores encrypted
    ''' passwords and the cloud-folder labels, then hides the form; a failed check shows a message
    ''' and returns with the form still shown and later values unsaved.
    ''' </summary>
    Private Sub ClickJixu() ''入口3	 
        ' An empty title falls back to the source name without extension.
        If TxtExeBiaoti.Text.Trim.Length = 0 Then
            TxtExeBiaoti.Text = IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        M_INI.addSubKey("ExeBiaotiStr", TxtExeBiaoti.Text, "")
        If RdBTa.Checked Then
            M_INI.addSubKey("ExeBiaoti", "a", "")
            HowShowExeBT_Fri = "a:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If RdBTb.Checked Then
            M_INI.addSubKey("ExeBiaoti", "b", "")
            HowShowExeBT_Fri = "b:"
        End If
        If RdBTc.Checked Then
            M_INI.addSubKey("ExeBiaoti", "c", "")
            HowShowExeBT_Fri = "c:" & TxtExeBiaoti.Text.Trim
        End If
        M_INI.addSubKey("ExeBiaotiStr2", TxtExeBiaoti2.Text, "")
        If RdBTa2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "a", "")
            HowShowExeBT2_Fri = "a:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If
        If RdBTb2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "b", "")
            HowShowExeBT2_Fri = "b:"
        End If
        If RdBTc2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "c", "")
            HowShowExeBT2_Fri = "c:" & TxtExeBiaoti2.Text.Trim
        End If
        If RdBTd2.Checked Then
            M_INI.addSubKey("ExeBiaoti2", "d", "")
            ' Unlike Load, which sets "d:" alone, mode d here carries the source name.
            HowShowExeBT2_Fri = "d:" & IO.Path.GetFileNameWithoutExtension(FrmMain.rtbox1.Text)
        End If

        If ChkYuanSu.Checked And ChkYuanSu.Enabled Then
            ' Element replacement needs a listed folder before anything further is stored.
            If LstYuanSu.Items.Count = 0 Or YuanSuFilesPath_Fri Is Nothing Then
                MsgBox("您勾选了替换元素，请选择用于替换的文件所在的目录！", vbExclamation + vbOKOnly)
                Exit Sub
            End If
        End If

        ' The password must have at least six characters after trimming and be typed the same
        ' twice; "abc12" fails the length check.
        If RdPsdOnly.Checked Then
            TxtPsd1.Text = TxtPsd1.Text.Trim
            TxtPsd2.Text = TxtPsd2.Text.Trim
            If TxtPsd1.Text.Length < 6 Then
                TxtPsd1.Focus()
                MsgBox("您勾选了需要打开文件密码，请输入6位以上的密码！", vbExclamation + vbOKOnly)
                Exit Sub
            Else
                If Not (TxtPsd1.Text = TxtPsd2.Text) Then
                    TxtPsd2.Focus()
                    MsgBox("两次输入的密码不一致！", vbExclamation + vbOKOnly)
                    Exit Sub
                Else
                    M_INI.addSubKey("qdPsdChk", "Y", "")
                End If
            End If
        Else
            M_INI.addSubKey("qdPsdChk", "N", "")

        End If
        ' A disabled workbook password box, as when save-as is prohibited, stores an empty
        ' password; login mode then takes the box text whatever its state.
        PassWordWK_Fri = IIf(TxtPSDWk.Enabled, TxtPSDWk.Text, "")
        ' Login mode with an empty login table stops here.
        If ChkQyPSD.Checked And RdPsdNmMM.Checked Then
            If DicLoginPsdPair_Fri.Count = 0 Then
                MsgBox("没有可用的登录+密码，请要使用【登录+密码】，请点击【+】按钮选择包含有登录+密码组合的文本文件...", vbExclamation + vbOKOnly, RdPsdNmMM.Text)
                Exit Sub
            Else
                M_INI.addSubKey("qdLoginPsdChk", "Y", "")
                PassWordWK_Fri = TxtPSDWk.Text
            End If
        Else
            M_INI.addSubKey("qdLoginPsdChk", "N", "")

        End If


        ' Passwords are wrapped in parentheses before encryption and Load strips them again, so an
        ' empty password is stored as the encryption of "()".
        M_INI.addSubKey("qdPsdWk", Encrypt("(" & PassWordWK_Fri & ")", 3, ""), "")

        PassWordSht_Fri = IIf(TxtPSDSht.Enabled, TxtPSDSht.Text, "")
        M_INI.addSubKey("qdPsdSht", Encrypt("(" & PassWordSht_Fri & ")", 3, ""), "")

        WPS_Cloud_DiskStrA_Fri = txtWangP1.Text
        M_INI.addSubKey("WPS_Cloud_Disk.A", WPS_Cloud_DiskStrA_Fri, "")
        WPS_Cloud_DiskStrAa_Fri = txtWangP2.Text
        M_INI.addSubKey("WPS_Cloud_Disk.Aa", WPS_Cloud_DiskStrAa_Fri, "")


        ' Over 999 listed files only warns; without ZcYetIsEnt_Fri the folder option is unchecked.
        If ChkDir.Checked Then
            If ListBox1.Items.Count > 999 Then MsgBox("最多支持同时封装1000个文件！", vbExclamation + vbOKOnly)
            If Not ZcYetIsEnt_Fri Then
                ChkDir.Checked = False
                MsgBox("封装【附带文件夹】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        End If
        ' The start password is stored encrypted even when RdPsdOnly is off.
        M_INI.addSubKey("qdPsd", Encrypt(TxtPsd1.Text, 3, ""), "")
        ' Marks the dialog as completed before hiding; Load's "9" test reads the same label.
        lblHide.Text = "1"
        ' 只是隐藏，但实际还是存在的
        Me.Hide()

    End Sub


    ''' <summary>
    ''' Hovering over either password box focuses it.
    ''' </summary>
    Private Sub TxtPsd1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtPsd1.MouseMove, TxtPsd2.MouseMove
        sender.Focus()
    End Sub

    ''' <summary>
    ''' Keeps the group's controls in step with ChkDir and then enables ChkDir again.
    ''' </summary>
    Private Sub ChkDir_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDir.CheckedChanged
        For Each ctrl As Control In GrpMoreFles.Controls
            ctrl.Enabled = ChkDir.Checked
        Next
        ChkDir.Enabled = True
    End Sub

    ''' <summary>
    ''' Reverting the check re-enters this handler with Checked False, which then hides the password
    ''' boxes' companions and the marker.
    ''' </summary>
    Private Sub RdPsdOnly_CheckedChanged(sender As Object, e As EventArgs) Handles RdPsdOnly.CheckedChanged
        If sender.Checked = True AndAlso Not ZcYet_Fri Then
            sender.Checked = False
            If LoadOK Then
                MsgBox("【设置Exe打开密码】功能是专业版、企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        Else
            TxtPsd1.Enabled = RdPsdOnly.Checked
            TxtPsd2.Enabled = RdPsdOnly.Checked
            ' The marker and its position labels are visible only in single-password mode.
            lblPosPass.Visible = RdPsdOnly.Checked
            lblPicPos.Visible = RdPsdOnly.Checked
            PicPlus.Visible = RdPsdOnly.Checked
        End If

    End Sub


    ''' <summary>
    ''' Shows the pointer as percentages of the picture, so x = 100 on a 400-pixel picture reads
    ''' 25.00%; the label is centred under the frame again each time because its width changes with
    ''' the text.
    ''' </summary>
    Private Sub PicImg_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PicImg.MouseMove
        lblPicPos.Text = "左" & (100 * e.X / PicImg.Width).ToString("0.00") & "%,高" & (100 * e.Y / PicImg.Height).ToString("0.00") & "%"
        lblPicPos.Left = PicK.Left + (PicK.Width - lblPicPos.Width) / 2
    End Sub

    ''' <summary>
    ''' A click stores the pointer as fractions of the picture size for the marker RDSecondBiao
    ''' selects, (120, 90) on 400x300 giving 0.30 and 0.30, and moves PicPlus to the click point;
    ''' without ZcYetIsEnt_Fri nothing changes.
    ''' </summary>
    Private Sub PicImg_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PicImg.MouseUp


        If Not ZcYetIsEnt_Fri Then
            If LoadOK Then
                MsgBox("【指定密码框在启动图中的位置】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
            End If
        Else
            If RDSecondBiao.Checked Then
                QDPicL2_This = e.X / sender.width
                QDPicT2_This = e.Y / sender.height
                lblPosPass.Text = "【二标】相对位(左" & (100 * QDPicL2_This).ToString("0.00") & "%,高" & (100 * QDPicT2_This).ToString("0.00") & "%)"
            Else
                QDPicL_This = e.X / sender.width
                QDPicT_This = e.Y / sender.height
                lblPosPass.Text = "【密码区】相对位(左" & (100 * QDPicL_This).ToString("0.00") & "%,高" & (100 * QDPicT_This).ToString("0.00") & "%)"
            End If
            PicPlus.Location = New Point(e.X, e.Y)
            PicPlus.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Asks the shell to open pics\fjml.jpg, resolved against the working directory.
    ''' </summary>
    Private Sub CmdChakan_Click(sender As Object, e As EventArgs) Handles CmdChakan.Click
        Try
            Dim Res As Long = ShellExecute(0, "open", "pics\fjml.jpg", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation + vbOKOnly, vbNullString)
        End Try
    End Sub


    ''' <summary>
    ''' Choosing the source folder as destination also makes it the extra-files folder, with a drive
    ''' root refused.
    ''' </summary>
    Private Sub RDXlsmPath_CheckedChanged(sender As Object, e As EventArgs) Handles RDXlsmPath.CheckedChanged
        If RDXlsmPath.Checked Then
            If File.Exists(lblXlsm.Text) Then
                Dim V_O_Dir As String = System.IO.Path.GetDirectoryName(lblXlsm.Text)
                If V_O_Dir.EndsWith("\") Then MsgBox("不允许直接选择根\来打包！", MsgBoxStyle.Exclamation, V_O_Dir) : Exit Sub

                Call LstFlesInDir(V_O_Dir)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Without ZcYet_Fri, selecting RDSaveNoF checks ChkSaveProhi, whose handler disables both
    ''' save-as radios.
    ''' </summary>
    Private Sub RDSaveNoF_CheckedChanged(sender As Object, e As EventArgs) Handles RDSaveNoF.CheckedChanged
        If RDSaveNoF.Checked Then
            If Not ZcYet_Fri Then
                ChkSaveProhi.Checked = True
                If LoadOK Then
                    MsgBox("【表格导出】功能是企业版、专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
                End If
                Exit Sub
            End If
        End If
    End Sub

    Private Sub RDSaveF_CheckedChanged(sender As Object, e As EventArgs) Handles RDSaveF.CheckedChanged
        If RDSaveNoF.Checked Then
            If Not ZcYet_Fri Then
                ChkSaveProhi.Checked = True
                If LoadOK Then
                    MsgBox("【表格导出】功能是企业版、专业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 12345678 购买，感谢支持!", vbExclamation + vbOKOnly, "温馨提示")
                End If
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prohibiting save-as also disables both extra password boxes, and ClickJixu then stores empty
    ''' passwords for them.
    ''' </summary>
    Private Sub ChkSaveProhi_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSaveProhi.CheckedChanged

        RDSaveF.Enabled = Not ChkSaveProhi.Checked
        RDSaveNoF.Enabled = Not ChkSaveProhi.Checked
        TxtPSDWk.Enabled = Not ChkSaveProhi.Checked
        TxtPSDSht.Enabled = Not ChkSaveProhi.Checked

    End Sub

    ''' <summary>
    ''' Read-only forces save-as prohibited and backup off and locks the exit query; without
    ''' ZcYet_Fri the message appears and nothing else changes.
    ''' </summary>
    Private Sub ChkReadOnly_CheckedChanged(sender As Object, e As EventArgs) Handles ChkReadOnly.CheckedChanged
        If Not ZcYet_Fri Then
            MsgBox("使用多用户【登录名+密码】功能是专业版（及以上）才有的功能。", vbExclamation + vbOKOnly, "温馨提示")
            Exit Sub
        End If

        If ChkReadOnly.Checked Then
            ComboQuery.Enabled = False
            ChkSaveProhi.Checked = True
            ChkBackupExe.Checked = False
            ChkBackupExe.Checked = False
            ChkBackupExe.Checked = False
            GrpSaveAs.Enabled = False
        Else
            ComboQuery.Enabled = True
            GrpSaveAs.Enabled = ZcYet_Fri
        End If
        ' This last test decides GrpSaveAs.Enabled whatever the branch above set.
        If Not ZcYet_Fri Or Not HaveVBACODE_Fri Then GrpSaveAs.Enabled = False Else GrpSaveAs.Enabled = True
        GrpSaveAs.Visible = ZcYet_Fri
    End Sub

#Region "登录名+密码+专享"
    ''' <summary>
    ''' Works only with ZcYetIsEnt_Fri; otherwise the message describes the file format of one
    ''' login|password per line without spaces.
    ''' </summary>
    Private Sub CmdSelPsdTxt_Click(sender As Object, e As EventArgs) Handles CmdSelPsdTxt.Click
        If Not ZcYetIsEnt_Fri Then
            MsgBox("使用多用户【登录名+密码】功能是企业版才有的功能。" & vbCrLf & "如何使用呢？" & vbCrLf & "(1)将您Exe要使用的<登录名+密码>分成若干行(限500行内）存放在一个文本文件中，每行50个字符内，不允许空格，登录名和密码之间用|分隔;" & vbCrLf & "(2)点击此+号按钮选择该文本文件。",
                   vbExclamation, "温馨提示")
        Else
            OpenFileDialog1.Title = "选择一个由若干行【登录名+密码】构成的文本文件（每行限500个字符内，不允许空格，登录名和密码以|分隔，限500行）..."
            OpenFileDialog1.Filter = "【登录名+密码】文本文件（*.txt）|*.txt"
            OpenFileDialog1.Multiselect = False
            ' The dialog starts at the previously loaded login file if it still exists, else at
            ' login_sample.txt under curEXEPath_Fri.
            Dim mInfo As String = getSubKey("SetLoginDicPath", "")
            If mInfo IsNot Nothing AndAlso Len(mInfo) > 0 Then
                If System.IO.File.Exists(mInfo) Then
                    OpenFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(mInfo)
                    OpenFileDialog1.FileName = System.IO.Path.GetFileName(mInfo)
                Else
                    OpenFileDialog1.InitialDirectory = curEXEPath_Fri & "\login_form\"
                    OpenFileDialog1.FileName = "login_sample.txt"
                End If
            Else
                OpenFileDialog1.InitialDirectory = CStr(39)
                OpenFileDialog1.InitialDirectory = CStr(39)
                OpenFileDialog1.FileName = ""
            End If
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The returned count is the number of lines that named sheets, and the message
                ' adds its note only when it is above zero.
                Dim CntData As Integer = FuckLoginDic(OpenFileDialog1.FileName)
                MsgBox("已经成功导入" & DicLoginPsdPair_Fri.Keys.Count.ToString & "对登录名+密码。" & vbCrLf & IIf(CntData > 0, "登录表指定了工作表权限，请确保要封装的工作簿没有工作簿密码", ""), vbInformation, "导入")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds DicLoginPsdPair_Fri from lines of login|password or login|password|sheets, records
    ''' the file in SetLoginDicPath, generates a new 16-character workbook password and stores it
    ''' encrypted, and returns how many lines had a sheet field; a later line with the same login
    ''' overwrites the earlier one.
    ''' </summary>
    Private Function FuckLoginDic(filePath As String) As Integer
        DicLoginPsdPair_Fri.Clear()
        Dim CntData As Integer
        Using reader As New StreamReader(filePath)
            While Not reader.EndOfStream
                Dim line As String = reader.ReadLine()
                ' Lines starting with an apostrophe are treated as comments.
                If Microsoft.VisualBasic.Left(line, 1) <> "'" Then
                    If line.Length > 500 Then line = line.Substring(0, 500)
                    Dim value As Int16 = InStr(line, "|")
                    ' The first "|" must be at position 3 or later, so a login needs at least two
                    ' characters: "ab|pw" is taken and "a|pw" skipped.
                    If value > 2 Then
                        Dim fff() As String = line.Split("|"c)
                        ' Two fields give a login with sheet value "0", three fields also give a
                        ' sheet list, and any other count is ignored.
                        Select Case fff.Length
                            Case 2
                                DicLoginPsdPair_Fri(fff(0)) = fff(1) : DicLoginCanOpenShtPair_Fri(fff(0)) = "0"
                            Case 3
                                DicLoginPsdPair_Fri(fff(0)) = fff(1)
                                ' Spaces are removed and full-width commas turned into ASCII
                                ' commas before RemoveNonNumeric; a result of "-1" is replaced by
                                ' EachShtThisWKVisible_Fri.
                                Dim shts As String = RemoveNonNumeric(fff(2).Replace(" ", "").Replace("，", ","))
                                DicLoginCanOpenShtPair_Fri(fff(0)) = IIf(shts = "-1", EachShtThisWKVisible_Fri, shts)
                                CntData += 1
                            Case Else
                        End Select
                    End If
                End If
            End While
        End Using
        addSubKey("SetLoginDicPath", filePath, "")
        ' The workbook password is regenerated on every load, including the one Load runs at
        ' startup, and ClickJixu stores the value now in the box.
        TxtPSDWk.Text = GenerateRandomString(16)
        PassWordWK_Fri = TxtPSDWk.Text
        addSubKey("qdPsdWk", Encrypt("(" & PassWordWK_Fri & ")", 3, ""), "")

        ' The "!" suffix on the radio text shows that at least one pair is loaded.
        RdPsdNmMM.Text = "⑧登录名+⑨密码" & IIf(DicLoginPsdPair_Fri.Count > 0, "!", "")
        Return CntData
    End Function
    ''' <summary>
    ''' The login-file button is usable only in login mode.
    ''' </summary>
    Private Sub RdPsdNmMM_CheckedChanged(sender As Object, e As EventArgs) Handles RdPsdNmMM.CheckedChanged
        CmdSelPsdTxt.Enabled = sender.Checked
    End Sub
    ''' <summary>
    ''' Runs alongside RdPsdOnly_CheckedChanged on the same event; it focuses the first box and sets
    ''' the selection length to its text length.
    ''' </summary>
    Private Sub RdPsdOnly_CheckedChanged_1(sender As Object, e As EventArgs) Handles RdPsdOnly.CheckedChanged
        TxtPsd1.Enabled = sender.Checked
        TxtPsd2.Enabled = sender.Checked
        If TxtPsd1.Visible Then TxtPsd1.Focus() : TxtPsd1.SelectionLength = Len(TxtPsd1.Text)
    End Sub
    ''' <summary>
    ''' Without ZcYet_Fri the check is reverted, which re-enters this handler with Checked False and
    ''' disables both password modes.
    ''' </summary>
    Private Sub ChkQyPSD_CheckedChanged(sender As Object, e As EventArgs) Handles ChkQyPSD.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                If LoadOK Then MsgBox("[启用Exe打开密码]功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
                Exit Sub
            End If
        End If
        Dim v As Boolean = ChkQyPSD.Checked
        RdPsdNmMM.Enabled = v
        RdPsdOnly.Enabled = v
    End Sub
    ''' <summary>
    ''' The dialog opens on the stored "R,G,B" colour if there is one, else on PicQdColor_Fri; a
    ''' chosen colour is shown, shared and saved in the same form, e.g. "0,128,255".
    ''' </summary>
    Private Sub PicQdColor_Click(sender As Object, e As EventArgs) Handles PicQdColor.Click
        Dim MRGB As Color = PicQdColor_Fri
        Dim r As Integer = 0
        Dim g As Integer = 0
        Dim b As Integer = 0
        Dim sss As String = getSubKey("PicQdColorV", "")
        If InStr(sss, ",") > 0 Then
            ' 按逗号分隔字符串，获取每个颜色分量
            r = CInt(sss.Split(","c)(0))
            g = CInt(sss.Split(","c)(1))
            b = CInt(sss.Split(","c)(2))
            MRGB = Color.FromArgb(r, g, b)
        End If

        With ColorDialog1
            .Color = MRGB
            If .ShowDialog = DialogResult.OK Then
                PicQdColor.BackColor = .Color
                PicQdColor_Fri = .Color
                Dim MyColor As String = .Color.R.ToString & "," & .Color.G.ToString & "," & .Color.B.ToString
                addSubKey("PicQdColorV", MyColor, "")
            End If
        End With
    End Sub
#End Region
#Region "更多选项"
    ''' <summary>
    ''' Without ZcYet_Fri the title mode reverts to a and the message is shown with no LoadOK test.
    ''' </summary>
    Private Sub RdBTc_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTc.CheckedChanged '自定义标题
        If Not ZcYet_Fri Then
            RdBTa.Checked = True
            MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        End If

        ' The custom title box is enabled only in mode c.
        TxtExeBiaoti.Enabled = RdBTc.Checked
        TxtExeBiaoti.Focus()

    End Sub
    Private Sub TxtExeBiaoti_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeBiaoti.MouseMove
        If sender.Enabled = True Then
            sender.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Mode b is reverted only when ZcYet_Fri is False; otherwise nothing changes.
    ''' </summary>
    Private Sub RdBTb_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTb.CheckedChanged '自定义标题
        If Not ZcYet_Fri Then
            RdBTa.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    ''' <summary>
    ''' The same rule for the second title.
    ''' </summary>
    Private Sub RdBTc2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTc2.CheckedChanged '自定义标题2
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            ' Exit Sub belongs to the single-line If, so during Load the handler goes on and sets
            ' the box state.
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "") : Exit Sub
        End If
        TxtExeBiaoti2.Enabled = RdBTc2.Checked
        TxtExeBiaoti2.Focus()
    End Sub
    Private Sub RdBTd2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTd2.CheckedChanged
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    Private Sub TxtExeBiaoti2_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeBiaoti2.MouseMove
        If TxtExeBiaoti2.Enabled = True Then TxtExeBiaoti2.Focus()
    End Sub
    Private Sub RdBTb2_CheckedChanged(sender As Object, e As EventArgs) Handles RdBTb2.CheckedChanged '自定义标题2
        If Not ZcYet_Fri Then
            RdBTa2.Checked = True
            If LoadOK Then MsgBox("此功能是专业版的特有功能，请注册后使用。", vbExclamation, "")
            Exit Sub
        Else

        End If
    End Sub
    ''' <summary>
    ''' Opens the online style guide in the default browser; errors are shown with SoftName_Fri as
    ''' caption.
    ''' </summary>
    Private Sub CmdViewStyle_Click(sender As Object, e As EventArgs) Handles CmdViewStyle.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://docs.example/docx/style-guide", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the sample login file from My Documents\Packaged_files\login_form, or reports its path
    ''' when the file is absent.
    ''' </summary>
    Private Sub CmdSeeSample_Click(sender As Object, e As EventArgs) Handles CmdSeeSample.Click
        Dim FilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\login_form\login_sample.txt"
        If File.Exists(FilePath) Then
            Try
                Dim rtn As Long = ShellExecute(Me.Handle, "open", FilePath, 0, 0, 1)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
            End Try
            Exit Sub
        Else
            MsgBox("范例文件已丢失，请重新安装《" & SoftName_Fri & "》" & vbCrLf & FilePath, vbExclamation, curEXEPath_Fri)
        End If
    End Sub
    Private Sub TxtHelpGoto_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtHelpGoto.MouseMove
        If sender.Enabled = True Then sender.Focus()
    End Sub
    ''' <summary>
    ''' The form's help button opens the online help page.
    ''' </summary>
    Private Sub FrmOptional_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles MyBase.HelpButtonClicked
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "http://toolsite.example/WPS/help.html", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提醒")
        End Try
    End Sub
    ''' <summary>
    ''' Lists the top-level files of directoryPath in LstYuanSu as "n.name", n being the file's
    ''' place in the listing; .exe files are left out but still use a number, so a.ico, b.exe, c.jpg
    ''' give "1.a.ico" and "3.c.jpg".
    ''' </summary>
    Private Sub addListYSu(directoryPath As String)
        Dim directoryInfo As New DirectoryInfo(directoryPath)
        Dim fileInfos As FileInfo() = directoryInfo.GetFiles()
        Dim fileCount As Integer = fileInfos.Length
        ' An empty folder leaves the list as it was, and a folder with exactly one file only
        ' disables the rule box.
        If fileCount = 0 Then Exit Sub
        If fileCount > 1 Then
            LstYuanSu.Items.Clear()
            Dim cnti As Integer = 1
            For Each fileInfo As FileInfo In fileInfos
                If Path.GetExtension(fileInfo.Name).ToLower <> ".exe" Then LstYuanSu.Items.Add(cnti.ToString & "." & fileInfo.Name.Replace(directoryPath, ""))
                cnti += 1
            Next
            ' The folder is kept in Tag for building element paths in SaveSetWhenHide, and the
            ' caret goes to position 5 of the rule text.
            LstYuanSu.SelectedIndex = 0
            LstYuanSu.Tag = directoryPath
            TxtYuanSu.Enabled = True
            TxtYuanSu.Focus()
            TxtYuanSu.SelectionStart = 5
            TxtYuanSu.SelectionLength = 0
        Else
            TxtYuanSu.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Works only with ZcYetIsEnt_Fri; the folder is saved as YuanSuFilesPath only after it was
    ''' listed without an exception.
    ''' </summary>
    Private Sub CmdSelYUanSu_Click(sender As Object, e As EventArgs) Handles CmdSelYUanSu.Click
        If ZcYetIsEnt_Fri Then
            Dim folderDialog As New FolderBrowserDialog()
            With folderDialog
                .Description = "请将ico,chm,jpg等文件放置于同一文件夹中，然后选择此文件夹..."
                If LstYuanSu.Tag Is Nothing = False AndAlso Len(LstYuanSu.Tag.ToString) > 0 Then
                    .SelectedPath = LstYuanSu.Tag.ToString
                Else
                    .SelectedPath = curEXEPath_Fri & "\login_form\source material\"
                End If

                If .ShowDialog() = DialogResult.OK Then
                    If .SelectedPath.EndsWith("\") Then
                        MsgBox("不允许直接选择根\来处理！", MsgBoxStyle.Exclamation, .SelectedPath)
                        Exit Sub
                    End If
                    Dim directoryPath As String = .SelectedPath
                    Try
                        addListYSu(directoryPath)
                        addSubKey("YuanSuFilesPath", directoryPath, "")
                    Catch ex As UnauthorizedAccessException
                        MsgBox("没有权限访问目录: " & directoryPath, MsgBoxStyle.Exclamation, SoftName_Fri)
                    Catch ex As Exception
                        MsgBox("发生错误: " & ex.Message)
                    End Try
                Else
                    Exit Sub
                End If
            End With
        Else
            MsgBox("【替换启动界面元素和帮助】功能是企业版专用功能，因此本次勾选未生效或无法使用此功能!" & vbCrLf & "请联系客服 QQ 123456789 购买，感谢支持!", MsgBoxStyle.Exclamation, "温馨提示")
        End If
    End Sub
    ''' <summary>
    ''' After Load, element replacement can be turned on only while the start password or start
    ''' picture is on.
    ''' </summary>
    Private Sub ChkYuanSu_CheckedChanged(sender As Object, e As EventArgs) Handles ChkYuanSu.CheckedChanged
        If ChkYuanSu.Checked Then
            If LoadOK Then
                If Not ChkQyPSD.Checked And Not ChkPic.Checked Then
                    ChkYuanSu.Checked = False
                    Exmsgbox("请先启用背景图/色，或先启用Exe打开密码", SoftName_Fri, 0, 5, "http://www.toolsite.example/")
                End If
            End If
        End If
        CmdSelYUanSu.Enabled = ChkYuanSu.Checked
        TxtYuanSu.Enabled = ChkYuanSu.Checked
    End Sub
    ''' <summary>
    ''' Enter in the first password box moves to the confirmation box.
    ''' </summary>
    Private Sub TxtPsd1_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPsd1.KeyDown
        If e.KeyValue = Keys.Enter Then TxtPsd2.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' In login mode hovering disables the workbook password box, so the value the login loader
    ''' generated stays as it is.
    ''' </summary>
    Private Sub TxtPSDWk_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtPSDWk.MouseMove
        If ChkQyPSD.Checked And RdPsdNmMM.Checked Then TxtPSDWk.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens the second tutorial video in the default browser; errors are shown with SoftName_Fri
    ''' as caption.
    ''' </summary>
    Private Sub PicVideo2_Click(sender As Object, e As EventArgs) Handles PicVideo2.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://video.example/tutorial-2/", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the first tutorial video the same way.
    ''' </summary>
    Private Sub PicVideo_Click(sender As Object, e As EventArgs) Handles PicVideo.Click
        Try
            Dim rtn As Long = ShellExecute(Me.Handle, "open", "https://video.example/tutorial-1/", 0, 0, 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, SoftName_Fri)
        End Try


    End Sub
    ''' <summary>
    ''' Without ZcYet_Fri the check is reverted and a message shown, with no LoadOK test.
    ''' </summary>
    Private Sub ChkNoCopyRange_CheckedChanged(sender As Object, e As EventArgs) Handles ChkNoCopyRange.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                MsgBox("【屏蔽单元格复制】功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' The same rule for ChkVBE.
    ''' </summary>
    Private Sub ChkVBE_CheckedChanged(sender As Object, e As EventArgs) Handles ChkVBE.CheckedChanged
        If sender.Checked = True Then
            If Not ZcYet_Fri Then
                sender.Checked = False
                MsgBox("【屏蔽VBE窗口】功能是专业版（及以上）才有的功能。", vbExclamation, "温馨提示")
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Turning the second marker off disables its radio and selects RDPsdPos, whose handler moves
    ''' PicPlus back to the password-area position.
    ''' </summary>
    Private Sub ChkErB4StartPic_CheckedChanged(sender As Object, e As EventArgs) Handles ChkErB4StartPic.CheckedChanged
        If sender.Checked = False Then
            RDSecondBiao.Enabled = False
            RDPsdPos.Checked = True
        Else
            RDSecondBiao.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Both radios share this handler, so it runs for the one being cleared and the one being set;
    ''' placement scales by PicImg's size, as in Load.
    ''' </summary>
    Private Sub RDPsdPos_CheckedChanged(sender As Object, e As EventArgs) Handles RDSecondBiao.CheckedChanged, RDPsdPos.CheckedChanged
        If RDSecondBiao.Checked Then
            PicPlus.Location = New Point(PicImg.Width * QDPicL2_This, PicImg.Height * QDPicT2_This)
            lblPosPass.Text = "【二标】相对位(左" & (100 * QDPicL2_This).ToString("0.00") & "%,高" & (100 * QDPicT2_This).ToString("0.00") & "%)"
        Else
            PicPlus.Location = New Point(PicImg.Width * QDPicL_This, PicImg.Height * QDPicT_This)
            lblPosPass.Text = "【密码区】相对位(左" & (100 * QDPicL_This).ToString("0.00") & "%,高" & (100 * QDPicT_This).ToString("0.00") & "%)"
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the slider value in its label.
    ''' </summary>
    Private Sub TrackBarErB_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarErB.ValueChanged
        lblTrackBarErBV.Text = TrackBarErB.Value.ToString
    End Sub

    ''' <summary>
    ''' CmdShou only shows a not-yet-available message.
    ''' </summary>
    Private Sub CmdShou_Click(sender As Object, e As EventArgs) Handles CmdShou.Click
        MsgBox("功能暂未开放。", MsgBoxStyle.Information, "注意")
        Dim fr As FomShou
    End Sub

    ''' <summary>
    ''' Group text is allowed only while FrmMain.ChkCloud is checked; otherwise it is cleared and a
    ''' message is shown.
    ''' </summary>
    Private Sub TxtExeGroup_TextChanged(sender As Object, e As EventArgs) Handles TxtExeGroup.TextChanged

        If Not FrmMain.ChkCloud.Checked Then
            TxtExeGroup.Text = ""
            TxtExeGroup.Focus()
            Exmsgbox("分组授权功能需要【云】授权支持，请在封装前勾选", SoftName_Fri, 0, 5, "http://www.toolsite.example/WPS/")
        End If
    End Sub

    ''' <summary>
    ''' Focuses on hover, like the other text boxes.
    ''' </summary>
    Private Sub TxtExeGroup_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtExeGroup.MouseMove
        TxtExeGroup.Focus()
    End Sub
End Class
