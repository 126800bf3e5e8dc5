Partial Class FrmOptional
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ChkPic = New System.Windows.Forms.CheckBox()
        Me.PicQdColor = New System.Windows.Forms.PictureBox()
        Me.CmdSelPic = New System.Windows.Forms.Button()
        Me.ComboLongSide = New System.Windows.Forms.ComboBox()
        Me.ChkZipQdPic = New System.Windows.Forms.CheckBox()
        Me.PicK = New System.Windows.Forms.PictureBox()
        Me.PicImg = New System.Windows.Forms.PictureBox()
        Me.PicPlus = New System.Windows.Forms.PictureBox()
        Me.lblPicPos = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RDPsdPos = New System.Windows.Forms.RadioButton()
        Me.RDSecondBiao = New System.Windows.Forms.RadioButton()
        Me.lblPosPass = New System.Windows.Forms.Label()
        Me.ChkErB4StartPic = New System.Windows.Forms.CheckBox()
        Me.ComboErBFont = New System.Windows.Forms.ComboBox()
        Me.TrackBarErB = New System.Windows.Forms.TrackBar()
        Me.lblTrackBarErBV = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ChkQyPSD = New System.Windows.Forms.CheckBox()
        Me.RdPsdOnly = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtPsd1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtPsd2 = New System.Windows.Forms.TextBox()
        Me.RdPsdNmMM = New System.Windows.Forms.RadioButton()
        Me.CmdSelPsdTxt = New System.Windows.Forms.Button()
        Me.CmdSeeSample = New System.Windows.Forms.Button()
        Me.ChkQyPSDCombo = New System.Windows.Forms.CheckBox()
        Me.CmdShou = New System.Windows.Forms.Button()
        Me.GrpExeBT = New System.Windows.Forms.GroupBox()
        Me.RdBTa = New System.Windows.Forms.RadioButton()
        Me.RdBTb = New System.Windows.Forms.RadioButton()
        Me.RdBTc = New System.Windows.Forms.RadioButton()
        Me.TxtExeBiaoti = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RdBTa2 = New System.Windows.Forms.RadioButton()
        Me.RdBTb2 = New System.Windows.Forms.RadioButton()
        Me.RdBTc2 = New System.Windows.Forms.RadioButton()
        Me.RdBTd2 = New System.Windows.Forms.RadioButton()
        Me.TxtExeBiaoti2 = New System.Windows.Forms.TextBox()
        Me.lblTip_Biaoti = New System.Windows.Forms.Label()
        Me.CmdViewStyle = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtPSDWk = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtPSDSht = New System.Windows.Forms.TextBox()
        Me.GrpOther = New System.Windows.Forms.GroupBox()
        Me.ChkVBE = New System.Windows.Forms.CheckBox()
        Me.ChkNoCopyRange = New System.Windows.Forms.CheckBox()
        Me.ChkNoBeepWhenExitExe = New System.Windows.Forms.CheckBox()
        Me.ChkNoBeepWhenFZ = New System.Windows.Forms.CheckBox()
        Me.GrpRDRegistWho = New System.Windows.Forms.GroupBox()
        Me.RDRegistWhoA = New System.Windows.Forms.RadioButton()
        Me.RDRegistWhoB = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtExeGroup = New System.Windows.Forms.TextBox()
        Me.GrpSave = New System.Windows.Forms.GroupBox()
        Me.ChkReadOnly = New System.Windows.Forms.CheckBox()
        Me.GrpQuery = New System.Windows.Forms.GroupBox()
        Me.ComboQuery = New System.Windows.Forms.ComboBox()
        Me.ChkSaveProhi = New System.Windows.Forms.CheckBox()
        Me.GrpSaveAs = New System.Windows.Forms.GroupBox()
        Me.RDSaveF = New System.Windows.Forms.RadioButton()
        Me.RDSaveNoF = New System.Windows.Forms.RadioButton()
        Me.ChkBackupExe = New System.Windows.Forms.CheckBox()
        Me.GrpWangP = New System.Windows.Forms.GroupBox()
        Me.lblWangP = New System.Windows.Forms.Label()
        Me.lblWangP1 = New System.Windows.Forms.Label()
        Me.txtWangP1 = New System.Windows.Forms.TextBox()
        Me.lblWangP2 = New System.Windows.Forms.Label()
        Me.txtWangP2 = New System.Windows.Forms.TextBox()
        Me.GrpMoreFles = New System.Windows.Forms.GroupBox()
        Me.ChkDir = New System.Windows.Forms.CheckBox()
        Me.CmdDir = New System.Windows.Forms.Button()
        Me.CmdChakan = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblSave2Where = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RDMyDocu = New System.Windows.Forms.RadioButton()
        Me.RDDesktop = New System.Windows.Forms.RadioButton()
        Me.RDProgramm = New System.Windows.Forms.RadioButton()
        Me.RDLastArea = New System.Windows.Forms.RadioButton()
        Me.RDThisDir = New System.Windows.Forms.RadioButton()
        Me.RDExe = New System.Windows.Forms.RadioButton()
        Me.RDXlsmPath = New System.Windows.Forms.RadioButton()
        Me.ChkSave2Where = New System.Windows.Forms.CheckBox()
        Me.ChkYuanSu = New System.Windows.Forms.CheckBox()
        Me.CmdSelYUanSu = New System.Windows.Forms.Button()
        Me.LstYuanSu = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtYuanSu = New System.Windows.Forms.TextBox()
        Me.PicWin = New System.Windows.Forms.PictureBox()
        Me.TxtHelpGoto = New System.Windows.Forms.TextBox()
        Me.lblXlsm = New System.Windows.Forms.Label()
        Me.lblHide = New System.Windows.Forms.Label()
        Me.PicVideo = New System.Windows.Forms.PictureBox()
        Me.PicVideo2 = New System.Windows.Forms.PictureBox()
        Me.CmdJixu = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicQdColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.TrackBarErB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GrpExeBT.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GrpOther.SuspendLayout()
        Me.GrpRDRegistWho.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GrpSave.SuspendLayout()
        Me.GrpQuery.SuspendLayout()
        Me.GrpSaveAs.SuspendLayout()
        Me.GrpWangP.SuspendLayout()
        Me.GrpMoreFles.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicWin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1004, 632)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(996, 599)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "启动界面与打开密码"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GrpRDRegistWho)
        Me.TabPage2.Controls.Add(Me.GrpOther)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.CmdViewStyle)
        Me.TabPage2.Controls.Add(Me.lblTip_Biaoti)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GrpExeBT)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(996, 599)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Exe标题与保护"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GrpMoreFles)
        Me.TabPage3.Controls.Add(Me.GrpWangP)
        Me.TabPage3.Controls.Add(Me.GrpSave)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(996, 599)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "保存与附带文件"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TxtHelpGoto)
        Me.TabPage4.Controls.Add(Me.PicWin)
        Me.TabPage4.Controls.Add(Me.TxtYuanSu)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.LstYuanSu)
        Me.TabPage4.Controls.Add(Me.CmdSelYUanSu)
        Me.TabPage4.Controls.Add(Me.ChkYuanSu)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(996, 599)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "界面元素与帮助"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTrackBarErBV)
        Me.GroupBox2.Controls.Add(Me.TrackBarErB)
        Me.GroupBox2.Controls.Add(Me.ComboErBFont)
        Me.GroupBox2.Controls.Add(Me.ChkErB4StartPic)
        Me.GroupBox2.Controls.Add(Me.lblPosPass)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.lblPicPos)
        Me.GroupBox2.Controls.Add(Me.PicPlus)
        Me.GroupBox2.Controls.Add(Me.PicImg)
        Me.GroupBox2.Controls.Add(Me.PicK)
        Me.GroupBox2.Controls.Add(Me.ChkZipQdPic)
        Me.GroupBox2.Controls.Add(Me.ComboLongSide)
        Me.GroupBox2.Controls.Add(Me.CmdSelPic)
        Me.GroupBox2.Controls.Add(Me.PicQdColor)
        Me.GroupBox2.Controls.Add(Me.ChkPic)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(604, 580)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "启动界面"
        '
        'ChkPic
        '
        Me.ChkPic.AutoSize = True
        Me.ChkPic.Location = New System.Drawing.Point(15, 32)
        Me.ChkPic.Name = "ChkPic"
        Me.ChkPic.Size = New System.Drawing.Size(190, 22)
        Me.ChkPic.TabIndex = 0
        Me.ChkPic.Text = "启用启动背景图"
        Me.ToolTip1.SetToolTip(Me.ChkPic, "不勾选：启动界面用右边的背景色；" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "勾选：用选择的图片作启动界面。")
        Me.ChkPic.UseVisualStyleBackColor = True
        '
        'PicQdColor
        '
        Me.PicQdColor.BackColor = System.Drawing.SystemColors.Control
        Me.PicQdColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicQdColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicQdColor.Location = New System.Drawing.Point(222, 27)
        Me.PicQdColor.Name = "PicQdColor"
        Me.PicQdColor.Size = New System.Drawing.Size(60, 32)
        Me.PicQdColor.TabIndex = 1
        Me.PicQdColor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicQdColor, "点击选择启动界面的背景色")
        '
        'CmdSelPic
        '
        Me.CmdSelPic.Location = New System.Drawing.Point(222, 26)
        Me.CmdSelPic.Name = "CmdSelPic"
        Me.CmdSelPic.Size = New System.Drawing.Size(120, 34)
        Me.CmdSelPic.TabIndex = 2
        Me.CmdSelPic.Text = "选择图片..."
        Me.ToolTip1.SetToolTip(Me.CmdSelPic, "选择启动界面的图片(jpg/png/bmp)")
        Me.CmdSelPic.UseVisualStyleBackColor = True
        '
        'ComboLongSide
        '
        Me.ComboLongSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLongSide.FormattingEnabled = True
        Me.ComboLongSide.Location = New System.Drawing.Point(352, 29)
        Me.ComboLongSide.Name = "ComboLongSide"
        Me.ComboLongSide.Size = New System.Drawing.Size(236, 26)
        Me.ComboLongSide.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ComboLongSide, "启动图片的大小(长边)")
        '
        'ChkZipQdPic
        '
        Me.ChkZipQdPic.AutoSize = True
        Me.ChkZipQdPic.Location = New System.Drawing.Point(15, 68)
        Me.ChkZipQdPic.Name = "ChkZipQdPic"
        Me.ChkZipQdPic.Size = New System.Drawing.Size(300, 22)
        Me.ChkZipQdPic.TabIndex = 4
        Me.ChkZipQdPic.Text = "封装时按所选长边压缩图片"
        Me.ChkZipQdPic.UseVisualStyleBackColor = True
        '
        'PicK
        '
        Me.PicK.BackColor = System.Drawing.Color.White
        Me.PicK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicK.Location = New System.Drawing.Point(15, 100)
        Me.PicK.Name = "PicK"
        Me.PicK.Size = New System.Drawing.Size(573, 340)
        Me.PicK.TabIndex = 5
        Me.PicK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicK, "双击选择图片")
        '
        'PicImg
        '
        Me.PicImg.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PicImg.Location = New System.Drawing.Point(15, 100)
        Me.PicImg.Name = "PicImg"
        Me.PicImg.Size = New System.Drawing.Size(573, 340)
        Me.PicImg.TabIndex = 6
        Me.PicImg.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicImg, "双击选择图片；" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "单击图片上的一点，指定密码框(或二标)的位置。")
        '
        'PicPlus
        '
        Me.PicPlus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicPlus.Location = New System.Drawing.Point(244, 321)
        Me.PicPlus.Name = "PicPlus"
        Me.PicPlus.Size = New System.Drawing.Size(16, 16)
        Me.PicPlus.TabIndex = 7
        Me.PicPlus.TabStop = False
        '
        'lblPicPos
        '
        Me.lblPicPos.AutoSize = True
        Me.lblPicPos.Location = New System.Drawing.Point(240, 446)
        Me.lblPicPos.Name = "lblPicPos"
        Me.lblPicPos.Size = New System.Drawing.Size(126, 18)
        Me.lblPicPos.TabIndex = 8
        Me.lblPicPos.Text = "左0.00%,高0.00%"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RDSecondBiao)
        Me.GroupBox5.Controls.Add(Me.RDPsdPos)
        Me.GroupBox5.Location = New System.Drawing.Point(352, 468)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(236, 62)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "单击图片时指定"
        '
        'RDPsdPos
        '
        Me.RDPsdPos.AutoSize = True
        Me.RDPsdPos.Checked = True
        Me.RDPsdPos.Location = New System.Drawing.Point(12, 28)
        Me.RDPsdPos.Name = "RDPsdPos"
        Me.RDPsdPos.Size = New System.Drawing.Size(100, 22)
        Me.RDPsdPos.TabIndex = 0
        Me.RDPsdPos.Text = "密码区"
        Me.RDPsdPos.UseVisualStyleBackColor = True
        '
        'RDSecondBiao
        '
        Me.RDSecondBiao.AutoSize = True
        Me.RDSecondBiao.Enabled = False
        Me.RDSecondBiao.Location = New System.Drawing.Point(124, 28)
        Me.RDSecondBiao.Name = "RDSecondBiao"
        Me.RDSecondBiao.Size = New System.Drawing.Size(100, 22)
        Me.RDSecondBiao.TabIndex = 1
        Me.RDSecondBiao.Text = "二标"
        Me.RDSecondBiao.UseVisualStyleBackColor = True
        '
        'lblPosPass
        '
        Me.lblPosPass.AutoSize = True
        Me.lblPosPass.Location = New System.Drawing.Point(15, 486)
        Me.lblPosPass.Name = "lblPosPass"
        Me.lblPosPass.Size = New System.Drawing.Size(330, 18)
        Me.lblPosPass.TabIndex = 10
        Me.lblPosPass.Text = "单击图片指定密码框的位置"
        '
        'ChkErB4StartPic
        '
        Me.ChkErB4StartPic.AutoSize = True
        Me.ChkErB4StartPic.Location = New System.Drawing.Point(15, 542)
        Me.ChkErB4StartPic.Name = "ChkErB4StartPic"
        Me.ChkErB4StartPic.Size = New System.Drawing.Size(160, 22)
        Me.ChkErB4StartPic.TabIndex = 11
        Me.ChkErB4StartPic.Text = "启动图显示二标"
        Me.ToolTip1.SetToolTip(Me.ChkErB4StartPic, "在启动界面上显示第二标题(二标)")
        Me.ChkErB4StartPic.UseVisualStyleBackColor = True
        '
        'ComboErBFont
        '
        Me.ComboErBFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboErBFont.FormattingEnabled = True
        Me.ComboErBFont.Location = New System.Drawing.Point(190, 540)
        Me.ComboErBFont.Name = "ComboErBFont"
        Me.ComboErBFont.Size = New System.Drawing.Size(110, 26)
        Me.ComboErBFont.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ComboErBFont, "二标的字体")
        '
        'TrackBarErB
        '
        Me.TrackBarErB.Location = New System.Drawing.Point(310, 532)
        Me.TrackBarErB.Maximum = 30
        Me.TrackBarErB.Minimum = 6
        Me.TrackBarErB.Name = "TrackBarErB"
        Me.TrackBarErB.Size = New System.Drawing.Size(230, 45)
        Me.TrackBarErB.TabIndex = 13
        Me.TrackBarErB.TickFrequency = 2
        Me.ToolTip1.SetToolTip(Me.TrackBarErB, "二标的字号")
        Me.TrackBarErB.Value = 8
        '
        'lblTrackBarErBV
        '
        Me.lblTrackBarErBV.AutoSize = True
        Me.lblTrackBarErBV.Location = New System.Drawing.Point(548, 542)
        Me.lblTrackBarErBV.Name = "lblTrackBarErBV"
        Me.lblTrackBarErBV.Size = New System.Drawing.Size(18, 18)
        Me.lblTrackBarErBV.TabIndex = 14
        Me.lblTrackBarErBV.Text = "8"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CmdShou)
        Me.GroupBox3.Controls.Add(Me.ChkQyPSDCombo)
        Me.GroupBox3.Controls.Add(Me.CmdSeeSample)
        Me.GroupBox3.Controls.Add(Me.CmdSelPsdTxt)
        Me.GroupBox3.Controls.Add(Me.RdPsdNmMM)
        Me.GroupBox3.Controls.Add(Me.TxtPsd2)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TxtPsd1)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.RdPsdOnly)
        Me.GroupBox3.Controls.Add(Me.ChkQyPSD)
        Me.GroupBox3.Location = New System.Drawing.Point(624, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(362, 330)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Exe打开密码"
        '
        'ChkQyPSD
        '
        Me.ChkQyPSD.AutoSize = True
        Me.ChkQyPSD.Location = New System.Drawing.Point(15, 30)
        Me.ChkQyPSD.Name = "ChkQyPSD"
        Me.ChkQyPSD.Size = New System.Drawing.Size(190, 22)
        Me.ChkQyPSD.TabIndex = 0
        Me.ChkQyPSD.Text = "启用Exe打开密码"
        Me.ChkQyPSD.UseVisualStyleBackColor = True
        '
        'RdPsdOnly
        '
        Me.RdPsdOnly.AutoSize = True
        Me.RdPsdOnly.Enabled = False
        Me.RdPsdOnly.Location = New System.Drawing.Point(15, 64)
        Me.RdPsdOnly.Name = "RdPsdOnly"
        Me.RdPsdOnly.Size = New System.Drawing.Size(100, 22)
        Me.RdPsdOnly.TabIndex = 1
        Me.RdPsdOnly.Text = "仅密码"
        Me.RdPsdOnly.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "密码："
        '
        'TxtPsd1
        '
        Me.TxtPsd1.Enabled = False
        Me.TxtPsd1.Location = New System.Drawing.Point(110, 96)
        Me.TxtPsd1.Name = "TxtPsd1"
        Me.TxtPsd1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPsd1.Size = New System.Drawing.Size(230, 28)
        Me.TxtPsd1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TxtPsd1, "6位以上的Exe打开密码")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "确认："
        '
        'TxtPsd2
        '
        Me.TxtPsd2.Enabled = False
        Me.TxtPsd2.Location = New System.Drawing.Point(110, 132)
        Me.TxtPsd2.Name = "TxtPsd2"
        Me.TxtPsd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPsd2.Size = New System.Drawing.Size(230, 28)
        Me.TxtPsd2.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TxtPsd2, "再输入一次密码")
        '
        'RdPsdNmMM
        '
        Me.RdPsdNmMM.AutoSize = True
        Me.RdPsdNmMM.Enabled = False
        Me.RdPsdNmMM.Location = New System.Drawing.Point(15, 176)
        Me.RdPsdNmMM.Name = "RdPsdNmMM"
        Me.RdPsdNmMM.Size = New System.Drawing.Size(170, 22)
        Me.RdPsdNmMM.TabIndex = 6
        Me.RdPsdNmMM.Text = "⑧登录名+⑨密码"
        Me.ToolTip1.SetToolTip(Me.RdPsdNmMM, "多用户：每个用户用自己的登录名和密码打开Exe")
        Me.RdPsdNmMM.UseVisualStyleBackColor = True
        '
        'CmdSelPsdTxt
        '
        Me.CmdSelPsdTxt.Enabled = False
        Me.CmdSelPsdTxt.Location = New System.Drawing.Point(196, 170)
        Me.CmdSelPsdTxt.Name = "CmdSelPsdTxt"
        Me.CmdSelPsdTxt.Size = New System.Drawing.Size(40, 34)
        Me.CmdSelPsdTxt.TabIndex = 7
        Me.CmdSelPsdTxt.Text = "+"
        Me.ToolTip1.SetToolTip(Me.CmdSelPsdTxt, "选择由若干行【登录名|密码】构成的文本文件")
        Me.CmdSelPsdTxt.UseVisualStyleBackColor = True
        '
        'CmdSeeSample
        '
        Me.CmdSeeSample.Location = New System.Drawing.Point(244, 170)
        Me.CmdSeeSample.Name = "CmdSeeSample"
        Me.CmdSeeSample.Size = New System.Drawing.Size(100, 34)
        Me.CmdSeeSample.TabIndex = 8
        Me.CmdSeeSample.Text = "查看范例"
        Me.ToolTip1.SetToolTip(Me.CmdSeeSample, "打开【登录名+密码】文本文件的范例")
        Me.CmdSeeSample.UseVisualStyleBackColor = True
        '
        'ChkQyPSDCombo
        '
        Me.ChkQyPSDCombo.AutoSize = True
        Me.ChkQyPSDCombo.Location = New System.Drawing.Point(36, 214)
        Me.ChkQyPSDCombo.Name = "ChkQyPSDCombo"
        Me.ChkQyPSDCombo.Size = New System.Drawing.Size(250, 22)
        Me.ChkQyPSDCombo.TabIndex = 9
        Me.ChkQyPSDCombo.Text = "登录名从下拉列表中选择"
        Me.ChkQyPSDCombo.UseVisualStyleBackColor = True
        '
        'CmdShou
        '
        Me.CmdShou.Location = New System.Drawing.Point(36, 250)
        Me.CmdShou.Name = "CmdShou"
        Me.CmdShou.Size = New System.Drawing.Size(200, 34)
        Me.CmdShou.TabIndex = 10
        Me.CmdShou.Text = "逐个录入登录名..."
        Me.ToolTip1.SetToolTip(Me.CmdShou, "逐个录入登录名、密码和可见的工作表")
        Me.CmdShou.UseVisualStyleBackColor = True
        '
        'GrpExeBT
        '
        Me.GrpExeBT.Controls.Add(Me.TxtExeBiaoti)
        Me.GrpExeBT.Controls.Add(Me.RdBTc)
        Me.GrpExeBT.Controls.Add(Me.RdBTb)
        Me.GrpExeBT.Controls.Add(Me.RdBTa)
        Me.GrpExeBT.Location = New System.Drawing.Point(10, 8)
        Me.GrpExeBT.Name = "GrpExeBT"
        Me.GrpExeBT.Size = New System.Drawing.Size(480, 170)
        Me.GrpExeBT.TabIndex = 0
        Me.GrpExeBT.TabStop = False
        Me.GrpExeBT.Text = "Exe窗口标题"
        '
        'RdBTa
        '
        Me.RdBTa.AutoSize = True
        Me.RdBTa.Checked = True
        Me.RdBTa.Location = New System.Drawing.Point(15, 30)
        Me.RdBTa.Name = "RdBTa"
        Me.RdBTa.Size = New System.Drawing.Size(150, 22)
        Me.RdBTa.TabIndex = 0
        Me.RdBTa.Text = "工作簿文件名"
        Me.RdBTa.UseVisualStyleBackColor = True
        '
        'RdBTb
        '
        Me.RdBTb.AutoSize = True
        Me.RdBTb.Location = New System.Drawing.Point(15, 62)
        Me.RdBTb.Name = "RdBTb"
        Me.RdBTb.Size = New System.Drawing.Size(120, 22)
        Me.RdBTb.TabIndex = 1
        Me.RdBTb.Text = "Exe文件名"
        Me.RdBTb.UseVisualStyleBackColor = True
        '
        'RdBTc
        '
        Me.RdBTc.AutoSize = True
        Me.RdBTc.Location = New System.Drawing.Point(15, 94)
        Me.RdBTc.Name = "RdBTc"
        Me.RdBTc.Size = New System.Drawing.Size(100, 22)
        Me.RdBTc.TabIndex = 2
        Me.RdBTc.Text = "自定义："
        Me.RdBTc.UseVisualStyleBackColor = True
        '
        'TxtExeBiaoti
        '
        Me.TxtExeBiaoti.Enabled = False
        Me.TxtExeBiaoti.Location = New System.Drawing.Point(15, 126)
        Me.TxtExeBiaoti.Name = "TxtExeBiaoti"
        Me.TxtExeBiaoti.Size = New System.Drawing.Size(450, 28)
        Me.TxtExeBiaoti.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TxtExeBiaoti2)
        Me.GroupBox6.Controls.Add(Me.RdBTd2)
        Me.GroupBox6.Controls.Add(Me.RdBTc2)
        Me.GroupBox6.Controls.Add(Me.RdBTb2)
        Me.GroupBox6.Controls.Add(Me.RdBTa2)
        Me.GroupBox6.Location = New System.Drawing.Point(500, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(486, 170)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "启动界面标题(二标)"
        '
        'RdBTa2
        '
        Me.RdBTa2.AutoSize = True
        Me.RdBTa2.Checked = True
        Me.RdBTa2.Location = New System.Drawing.Point(15, 30)
        Me.RdBTa2.Name = "RdBTa2"
        Me.RdBTa2.Size = New System.Drawing.Size(150, 22)
        Me.RdBTa2.TabIndex = 0
        Me.RdBTa2.Text = "工作簿文件名"
        Me.RdBTa2.UseVisualStyleBackColor = True
        '
        'RdBTb2
        '
        Me.RdBTb2.AutoSize = True
        Me.RdBTb2.Location = New System.Drawing.Point(15, 62)
        Me.RdBTb2.Name = "RdBTb2"
        Me.RdBTb2.Size = New System.Drawing.Size(120, 22)
        Me.RdBTb2.TabIndex = 1
        Me.RdBTb2.Text = "Exe文件名"
        Me.RdBTb2.UseVisualStyleBackColor = True
        '
        'RdBTc2
        '
        Me.RdBTc2.AutoSize = True
        Me.RdBTc2.Location = New System.Drawing.Point(15, 94)
        Me.RdBTc2.Name = "RdBTc2"
        Me.RdBTc2.Size = New System.Drawing.Size(100, 22)
        Me.RdBTc2.TabIndex = 2
        Me.RdBTc2.Text = "自定义："
        Me.RdBTc2.UseVisualStyleBackColor = True
        '
        'RdBTd2
        '
        Me.RdBTd2.AutoSize = True
        Me.RdBTd2.Location = New System.Drawing.Point(250, 30)
        Me.RdBTd2.Name = "RdBTd2"
        Me.RdBTd2.Size = New System.Drawing.Size(100, 22)
        Me.RdBTd2.TabIndex = 3
        Me.RdBTd2.Text = "不显示"
        Me.RdBTd2.UseVisualStyleBackColor = True
        '
        'TxtExeBiaoti2
        '
        Me.TxtExeBiaoti2.Enabled = False
        Me.TxtExeBiaoti2.Location = New System.Drawing.Point(15, 126)
        Me.TxtExeBiaoti2.Name = "TxtExeBiaoti2"
        Me.TxtExeBiaoti2.Size = New System.Drawing.Size(456, 28)
        Me.TxtExeBiaoti2.TabIndex = 4
        '
        'lblTip_Biaoti
        '
        Me.lblTip_Biaoti.AutoSize = True
        Me.lblTip_Biaoti.Location = New System.Drawing.Point(10, 190)
        Me.lblTip_Biaoti.Name = "lblTip_Biaoti"
        Me.lblTip_Biaoti.Size = New System.Drawing.Size(780, 18)
        Me.lblTip_Biaoti.TabIndex = 2
        Me.lblTip_Biaoti.Text = "选【Exe文件名】时，标题随Exe改名而变；自定义标题是专业版的功能。"
        '
        'CmdViewStyle
        '
        Me.CmdViewStyle.Location = New System.Drawing.Point(800, 182)
        Me.CmdViewStyle.Name = "CmdViewStyle"
        Me.CmdViewStyle.Size = New System.Drawing.Size(186, 34)
        Me.CmdViewStyle.TabIndex = 3
        Me.CmdViewStyle.Text = "标题样式说明"
        Me.ToolTip1.SetToolTip(Me.CmdViewStyle, "打开标题样式的说明网页")
        Me.CmdViewStyle.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TxtPSDSht)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.TxtPSDWk)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 226)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(480, 120)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "工作簿和工作表的保护密码"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "工作簿密码："
        '
        'TxtPSDWk
        '
        Me.TxtPSDWk.Location = New System.Drawing.Point(140, 32)
        Me.TxtPSDWk.Name = "TxtPSDWk"
        Me.TxtPSDWk.Size = New System.Drawing.Size(325, 28)
        Me.TxtPSDWk.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 18)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "工作表密码："
        '
        'TxtPSDSht
        '
        Me.TxtPSDSht.Location = New System.Drawing.Point(140, 72)
        Me.TxtPSDSht.Name = "TxtPSDSht"
        Me.TxtPSDSht.Size = New System.Drawing.Size(325, 28)
        Me.TxtPSDSht.TabIndex = 3
        '
        'GrpOther
        '
        Me.GrpOther.Controls.Add(Me.ChkNoBeepWhenFZ)
        Me.GrpOther.Controls.Add(Me.ChkNoBeepWhenExitExe)
        Me.GrpOther.Controls.Add(Me.ChkNoCopyRange)
        Me.GrpOther.Controls.Add(Me.ChkVBE)
        Me.GrpOther.Location = New System.Drawing.Point(500, 226)
        Me.GrpOther.Name = "GrpOther"
        Me.GrpOther.Size = New System.Drawing.Size(486, 170)
        Me.GrpOther.TabIndex = 5
        Me.GrpOther.TabStop = False
        Me.GrpOther.Text = "其他"
        '
        'ChkVBE
        '
        Me.ChkVBE.AutoSize = True
        Me.ChkVBE.Location = New System.Drawing.Point(15, 30)
        Me.ChkVBE.Name = "ChkVBE"
        Me.ChkVBE.Size = New System.Drawing.Size(150, 22)
        Me.ChkVBE.TabIndex = 0
        Me.ChkVBE.Text = "屏蔽VBE窗口"
        Me.ChkVBE.UseVisualStyleBackColor = True
        '
        'ChkNoCopyRange
        '
        Me.ChkNoCopyRange.AutoSize = True
        Me.ChkNoCopyRange.Location = New System.Drawing.Point(15, 62)
        Me.ChkNoCopyRange.Name = "ChkNoCopyRange"
        Me.ChkNoCopyRange.Size = New System.Drawing.Size(170, 22)
        Me.ChkNoCopyRange.TabIndex = 1
        Me.ChkNoCopyRange.Text = "屏蔽单元格复制"
        Me.ChkNoCopyRange.UseVisualStyleBackColor = True
        '
        'ChkNoBeepWhenExitExe
        '
        Me.ChkNoBeepWhenExitExe.AutoSize = True
        Me.ChkNoBeepWhenExitExe.Location = New System.Drawing.Point(15, 94)
        Me.ChkNoBeepWhenExitExe.Name = "ChkNoBeepWhenExitExe"
        Me.ChkNoBeepWhenExitExe.Size = New System.Drawing.Size(190, 22)
        Me.ChkNoBeepWhenExitExe.TabIndex = 2
        Me.ChkNoBeepWhenExitExe.Text = "退出Exe时不发声"
        Me.ChkNoBeepWhenExitExe.UseVisualStyleBackColor = True
        '
        'ChkNoBeepWhenFZ
        '
        Me.ChkNoBeepWhenFZ.AutoSize = True
        Me.ChkNoBeepWhenFZ.Location = New System.Drawing.Point(15, 126)
        Me.ChkNoBeepWhenFZ.Name = "ChkNoBeepWhenFZ"
        Me.ChkNoBeepWhenFZ.Size = New System.Drawing.Size(190, 22)
        Me.ChkNoBeepWhenFZ.TabIndex = 3
        Me.ChkNoBeepWhenFZ.Text = "封装结束时不发声"
        Me.ChkNoBeepWhenFZ.UseVisualStyleBackColor = True
        '
        'GrpRDRegistWho
        '
        Me.GrpRDRegistWho.Controls.Add(Me.RDRegistWhoB)
        Me.GrpRDRegistWho.Controls.Add(Me.RDRegistWhoA)
        Me.GrpRDRegistWho.Location = New System.Drawing.Point(10, 356)
        Me.GrpRDRegistWho.Name = "GrpRDRegistWho"
        Me.GrpRDRegistWho.Size = New System.Drawing.Size(480, 100)
        Me.GrpRDRegistWho.TabIndex = 6
        Me.GrpRDRegistWho.TabStop = False
        Me.GrpRDRegistWho.Text = "Exe的注册"
        '
        'RDRegistWhoA
        '
        Me.RDRegistWhoA.AutoSize = True
        Me.RDRegistWhoA.Checked = True
        Me.RDRegistWhoA.Location = New System.Drawing.Point(15, 30)
        Me.RDRegistWhoA.Name = "RDRegistWhoA"
        Me.RDRegistWhoA.Size = New System.Drawing.Size(300, 22)
        Me.RDRegistWhoA.TabIndex = 0
        Me.RDRegistWhoA.Text = "A.注册后由注册的机器独占"
        Me.RDRegistWhoA.UseVisualStyleBackColor = True
        '
        'RDRegistWhoB
        '
        Me.RDRegistWhoB.AutoSize = True
        Me.RDRegistWhoB.Location = New System.Drawing.Point(15, 62)
        Me.RDRegistWhoB.Name = "RDRegistWhoB"
        Me.RDRegistWhoB.Size = New System.Drawing.Size(300, 22)
        Me.RDRegistWhoB.TabIndex = 1
        Me.RDRegistWhoB.Text = "B.注册后不独占"
        Me.RDRegistWhoB.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TxtExeGroup)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Location = New System.Drawing.Point(500, 406)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(486, 80)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Exe分组(需勾选主界面的【云】)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 18)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "组名："
        '
        'TxtExeGroup
        '
        Me.TxtExeGroup.Location = New System.Drawing.Point(90, 32)
        Me.TxtExeGroup.Name = "TxtExeGroup"
        Me.TxtExeGroup.Size = New System.Drawing.Size(380, 28)
        Me.TxtExeGroup.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TxtExeGroup, "分组授权的组名，不能含有|和\")
        '
        'GrpSave
        '
        Me.GrpSave.Controls.Add(Me.ChkBackupExe)
        Me.GrpSave.Controls.Add(Me.GrpSaveAs)
        Me.GrpSave.Controls.Add(Me.ChkSaveProhi)
        Me.GrpSave.Controls.Add(Me.GrpQuery)
        Me.GrpSave.Controls.Add(Me.ChkReadOnly)
        Me.GrpSave.Location = New System.Drawing.Point(10, 8)
        Me.GrpSave.Name = "GrpSave"
        Me.GrpSave.Size = New System.Drawing.Size(480, 330)
        Me.GrpSave.TabIndex = 0
        Me.GrpSave.TabStop = False
        Me.GrpSave.Text = "保存"
        '
        'ChkReadOnly
        '
        Me.ChkReadOnly.AutoSize = True
        Me.ChkReadOnly.Location = New System.Drawing.Point(15, 30)
        Me.ChkReadOnly.Name = "ChkReadOnly"
        Me.ChkReadOnly.Size = New System.Drawing.Size(190, 22)
        Me.ChkReadOnly.TabIndex = 0
        Me.ChkReadOnly.Text = "只读封装"
        Me.ChkReadOnly.UseVisualStyleBackColor = True
        '
        'GrpQuery
        '
        Me.GrpQuery.Controls.Add(Me.ComboQuery)
        Me.GrpQuery.Location = New System.Drawing.Point(15, 62)
        Me.GrpQuery.Name = "GrpQuery"
        Me.GrpQuery.Size = New System.Drawing.Size(450, 70)
        Me.GrpQuery.TabIndex = 1
        Me.GrpQuery.TabStop = False
        Me.GrpQuery.Text = "退出Exe时"
        '
        'ComboQuery
        '
        Me.ComboQuery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboQuery.FormattingEnabled = True
        Me.ComboQuery.Location = New System.Drawing.Point(15, 28)
        Me.ComboQuery.Name = "ComboQuery"
        Me.ComboQuery.Size = New System.Drawing.Size(420, 26)
        Me.ComboQuery.TabIndex = 0
        '
        'ChkSaveProhi
        '
        Me.ChkSaveProhi.AutoSize = True
        Me.ChkSaveProhi.Location = New System.Drawing.Point(15, 146)
        Me.ChkSaveProhi.Name = "ChkSaveProhi"
        Me.ChkSaveProhi.Size = New System.Drawing.Size(190, 22)
        Me.ChkSaveProhi.TabIndex = 2
        Me.ChkSaveProhi.Text = "禁止另存为"
        Me.ChkSaveProhi.UseVisualStyleBackColor = True
        '
        'GrpSaveAs
        '
        Me.GrpSaveAs.Controls.Add(Me.RDSaveNoF)
        Me.GrpSaveAs.Controls.Add(Me.RDSaveF)
        Me.GrpSaveAs.Location = New System.Drawing.Point(15, 178)
        Me.GrpSaveAs.Name = "GrpSaveAs"
        Me.GrpSaveAs.Size = New System.Drawing.Size(450, 100)
        Me.GrpSaveAs.TabIndex = 3
        Me.GrpSaveAs.TabStop = False
        Me.GrpSaveAs.Text = "另存为"
        '
        'RDSaveF
        '
        Me.RDSaveF.AutoSize = True
        Me.RDSaveF.Location = New System.Drawing.Point(15, 30)
        Me.RDSaveF.Name = "RDSaveF"
        Me.RDSaveF.Size = New System.Drawing.Size(200, 22)
        Me.RDSaveF.TabIndex = 0
        Me.RDSaveF.Text = "另存为(保留公式)"
        Me.RDSaveF.UseVisualStyleBackColor = True
        '
        'RDSaveNoF
        '
        Me.RDSaveNoF.AutoSize = True
        Me.RDSaveNoF.Location = New System.Drawing.Point(15, 62)
        Me.RDSaveNoF.Name = "RDSaveNoF"
        Me.RDSaveNoF.Size = New System.Drawing.Size(200, 22)
        Me.RDSaveNoF.TabIndex = 1
        Me.RDSaveNoF.Text = "另存为(不保留公式)"
        Me.RDSaveNoF.UseVisualStyleBackColor = True
        '
        'ChkBackupExe
        '
        Me.ChkBackupExe.AutoSize = True
        Me.ChkBackupExe.Location = New System.Drawing.Point(15, 292)
        Me.ChkBackupExe.Name = "ChkBackupExe"
        Me.ChkBackupExe.Size = New System.Drawing.Size(190, 22)
        Me.ChkBackupExe.TabIndex = 4
        Me.ChkBackupExe.Text = "允许另存为Exe"
        Me.ChkBackupExe.UseVisualStyleBackColor = True
        '
        'GrpWangP
        '
        Me.GrpWangP.Controls.Add(Me.txtWangP2)
        Me.GrpWangP.Controls.Add(Me.lblWangP2)
        Me.GrpWangP.Controls.Add(Me.txtWangP1)
        Me.GrpWangP.Controls.Add(Me.lblWangP1)
        Me.GrpWangP.Controls.Add(Me.lblWangP)
        Me.GrpWangP.Location = New System.Drawing.Point(10, 348)
        Me.GrpWangP.Name = "GrpWangP"
        Me.GrpWangP.Size = New System.Drawing.Size(480, 190)
        Me.GrpWangP.TabIndex = 1
        Me.GrpWangP.TabStop = False
        Me.GrpWangP.Text = "WPS云盘"
        '
        'lblWangP
        '
        Me.lblWangP.Location = New System.Drawing.Point(15, 28)
        Me.lblWangP.Name = "lblWangP"
        Me.lblWangP.Size = New System.Drawing.Size(450, 40)
        Me.lblWangP.TabIndex = 0
        Me.lblWangP.Text = "Exe放在WPS云盘中时，云盘路径里的两级文件夹名："
        '
        'lblWangP1
        '
        Me.lblWangP1.AutoSize = True
        Me.lblWangP1.Location = New System.Drawing.Point(15, 84)
        Me.lblWangP1.Name = "lblWangP1"
        Me.lblWangP1.Size = New System.Drawing.Size(80, 18)
        Me.lblWangP1.TabIndex = 1
        Me.lblWangP1.Text = "第一级："
        '
        'txtWangP1
        '
        Me.txtWangP1.Location = New System.Drawing.Point(110, 80)
        Me.txtWangP1.Name = "txtWangP1"
        Me.txtWangP1.Size = New System.Drawing.Size(355, 28)
        Me.txtWangP1.TabIndex = 2
        '
        'lblWangP2
        '
        Me.lblWangP2.AutoSize = True
        Me.lblWangP2.Location = New System.Drawing.Point(15, 128)
        Me.lblWangP2.Name = "lblWangP2"
        Me.lblWangP2.Size = New System.Drawing.Size(80, 18)
        Me.lblWangP2.TabIndex = 3
        Me.lblWangP2.Text = "第二级："
        '
        'txtWangP2
        '
        Me.txtWangP2.Location = New System.Drawing.Point(110, 124)
        Me.txtWangP2.Name = "txtWangP2"
        Me.txtWangP2.Size = New System.Drawing.Size(355, 28)
        Me.txtWangP2.TabIndex = 4
        '
        'GrpMoreFles
        '
        Me.GrpMoreFles.Controls.Add(Me.ChkSave2Where)
        Me.GrpMoreFles.Controls.Add(Me.GroupBox1)
        Me.GrpMoreFles.Controls.Add(Me.lblSave2Where)
        Me.GrpMoreFles.Controls.Add(Me.ListBox1)
        Me.GrpMoreFles.Controls.Add(Me.CmdChakan)
        Me.GrpMoreFles.Controls.Add(Me.CmdDir)
        Me.GrpMoreFles.Controls.Add(Me.ChkDir)
        Me.GrpMoreFles.Location = New System.Drawing.Point(500, 8)
        Me.GrpMoreFles.Name = "GrpMoreFles"
        Me.GrpMoreFles.Size = New System.Drawing.Size(486, 580)
        Me.GrpMoreFles.TabIndex = 2
        Me.GrpMoreFles.TabStop = False
        Me.GrpMoreFles.Text = "附带文件夹"
        '
        'ChkDir
        '
        Me.ChkDir.AutoEllipsis = True
        Me.ChkDir.Location = New System.Drawing.Point(15, 28)
        Me.ChkDir.Name = "ChkDir"
        Me.ChkDir.Size = New System.Drawing.Size(455, 24)
        Me.ChkDir.TabIndex = 0
        Me.ChkDir.Text = "同时封装一个文件夹"
        Me.ChkDir.UseVisualStyleBackColor = True
        '
        'CmdDir
        '
        Me.CmdDir.Location = New System.Drawing.Point(15, 58)
        Me.CmdDir.Name = "CmdDir"
        Me.CmdDir.Size = New System.Drawing.Size(140, 34)
        Me.CmdDir.TabIndex = 1
        Me.CmdDir.Text = "选择文件夹..."
        Me.CmdDir.UseVisualStyleBackColor = True
        '
        'CmdChakan
        '
        Me.CmdChakan.Location = New System.Drawing.Point(165, 58)
        Me.CmdChakan.Name = "CmdChakan"
        Me.CmdChakan.Size = New System.Drawing.Size(140, 34)
        Me.CmdChakan.TabIndex = 2
        Me.CmdChakan.Text = "查看示意图"
        Me.ToolTip1.SetToolTip(Me.CmdChakan, "附带文件夹在Exe中的目录示意图")
        Me.CmdChakan.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 18
        Me.ListBox1.Location = New System.Drawing.Point(15, 100)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(455, 220)
        Me.ListBox1.TabIndex = 3
        '
        'lblSave2Where
        '
        Me.lblSave2Where.AutoSize = True
        Me.lblSave2Where.Location = New System.Drawing.Point(15, 332)
        Me.lblSave2Where.Name = "lblSave2Where"
        Me.lblSave2Where.Size = New System.Drawing.Size(280, 18)
        Me.lblSave2Where.TabIndex = 4
        Me.lblSave2Where.Text = "Exe打开时，附带文件释放到："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RDXlsmPath)
        Me.GroupBox1.Controls.Add(Me.RDExe)
        Me.GroupBox1.Controls.Add(Me.RDThisDir)
        Me.GroupBox1.Controls.Add(Me.RDLastArea)
        Me.GroupBox1.Controls.Add(Me.RDProgramm)
        Me.GroupBox1.Controls.Add(Me.RDDesktop)
        Me.GroupBox1.Controls.Add(Me.RDMyDocu)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 356)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 170)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'RDMyDocu
        '
        Me.RDMyDocu.AutoSize = True
        Me.RDMyDocu.Location = New System.Drawing.Point(15, 24)
        Me.RDMyDocu.Name = "RDMyDocu"
        Me.RDMyDocu.Size = New System.Drawing.Size(120, 22)
        Me.RDMyDocu.TabIndex = 0
        Me.RDMyDocu.Text = "我的文档"
        Me.RDMyDocu.UseVisualStyleBackColor = True
        '
        'RDDesktop
        '
        Me.RDDesktop.AutoSize = True
        Me.RDDesktop.Location = New System.Drawing.Point(15, 56)
        Me.RDDesktop.Name = "RDDesktop"
        Me.RDDesktop.Size = New System.Drawing.Size(80, 22)
        Me.RDDesktop.TabIndex = 1
        Me.RDDesktop.Text = "桌面"
        Me.RDDesktop.UseVisualStyleBackColor = True
        '
        'RDProgramm
        '
        Me.RDProgramm.AutoSize = True
        Me.RDProgramm.Location = New System.Drawing.Point(15, 88)
        Me.RDProgramm.Name = "RDProgramm"
        Me.RDProgramm.Size = New System.Drawing.Size(200, 22)
        Me.RDProgramm.TabIndex = 2
        Me.RDProgramm.Text = "Program Files"
        Me.RDProgramm.UseVisualStyleBackColor = True
        '
        'RDLastArea
        '
        Me.RDLastArea.AutoSize = True
        Me.RDLastArea.Location = New System.Drawing.Point(15, 120)
        Me.RDLastArea.Name = "RDLastArea"
        Me.RDLastArea.Size = New System.Drawing.Size(200, 22)
        Me.RDLastArea.TabIndex = 3
        Me.RDLastArea.Text = "最后一个本地磁盘"
        Me.RDLastArea.UseVisualStyleBackColor = True
        '
        'RDThisDir
        '
        Me.RDThisDir.AutoSize = True
        Me.RDThisDir.Location = New System.Drawing.Point(230, 24)
        Me.RDThisDir.Name = "RDThisDir"
        Me.RDThisDir.Size = New System.Drawing.Size(200, 22)
        Me.RDThisDir.TabIndex = 4
        Me.RDThisDir.Text = "工作簿的临时目录"
        Me.RDThisDir.UseVisualStyleBackColor = True
        '
        'RDExe
        '
        Me.RDExe.AutoSize = True
        Me.RDExe.Location = New System.Drawing.Point(230, 56)
        Me.RDExe.Name = "RDExe"
        Me.RDExe.Size = New System.Drawing.Size(200, 22)
        Me.RDExe.TabIndex = 5
        Me.RDExe.Text = "Exe所在目录"
        Me.RDExe.UseVisualStyleBackColor = True
        '
        'RDXlsmPath
        '
        Me.RDXlsmPath.AutoSize = True
        Me.RDXlsmPath.Location = New System.Drawing.Point(230, 88)
        Me.RDXlsmPath.Name = "RDXlsmPath"
        Me.RDXlsmPath.Size = New System.Drawing.Size(220, 22)
        Me.RDXlsmPath.TabIndex = 6
        Me.RDXlsmPath.Text = "工作簿所在的文件夹"
        Me.ToolTip1.SetToolTip(Me.RDXlsmPath, "封装工作簿所在的文件夹，打开时释放在受保护的临时目录中")
        Me.RDXlsmPath.UseVisualStyleBackColor = True
        '
        'ChkSave2Where
        '
        Me.ChkSave2Where.AutoSize = True
        Me.ChkSave2Where.Location = New System.Drawing.Point(15, 536)
        Me.ChkSave2Where.Name = "ChkSave2Where"
        Me.ChkSave2Where.Size = New System.Drawing.Size(300, 22)
        Me.ChkSave2Where.TabIndex = 6
        Me.ChkSave2Where.Text = "退出Exe时删除释放的文件"
        Me.ChkSave2Where.UseVisualStyleBackColor = True
        '
        'ChkYuanSu
        '
        Me.ChkYuanSu.AutoSize = True
        Me.ChkYuanSu.Location = New System.Drawing.Point(10, 14)
        Me.ChkYuanSu.Name = "ChkYuanSu"
        Me.ChkYuanSu.Size = New System.Drawing.Size(300, 22)
        Me.ChkYuanSu.TabIndex = 0
        Me.ChkYuanSu.Text = "替换启动界面的元素和帮助"
        Me.ToolTip1.SetToolTip(Me.ChkYuanSu, "需先启用启动背景图/色或Exe打开密码")
        Me.ChkYuanSu.UseVisualStyleBackColor = True
        '
        'CmdSelYUanSu
        '
        Me.CmdSelYUanSu.Location = New System.Drawing.Point(10, 46)
        Me.CmdSelYUanSu.Name = "CmdSelYUanSu"
        Me.CmdSelYUanSu.Size = New System.Drawing.Size(200, 34)
        Me.CmdSelYUanSu.TabIndex = 1
        Me.CmdSelYUanSu.Text = "选择元素文件夹..."
        Me.ToolTip1.SetToolTip(Me.CmdSelYUanSu, "请将ico,chm,jpg等文件放置于同一文件夹中，然后选择此文件夹")
        Me.CmdSelYUanSu.UseVisualStyleBackColor = True
        '
        'LstYuanSu
        '
        Me.LstYuanSu.FormattingEnabled = True
        Me.LstYuanSu.HorizontalScrollbar = True
        Me.LstYuanSu.ItemHeight = 18
        Me.LstYuanSu.Location = New System.Drawing.Point(10, 90)
        Me.LstYuanSu.Name = "LstYuanSu"
        Me.LstYuanSu.Size = New System.Drawing.Size(300, 400)
        Me.LstYuanSu.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(330, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(310, 40)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "每行一条：元素名|左边列表的序号" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(帮助④、链接⑦也可填网址)"
        '
        'TxtYuanSu
        '
        Me.TxtYuanSu.Location = New System.Drawing.Point(330, 90)
        Me.TxtYuanSu.Multiline = True
        Me.TxtYuanSu.Name = "TxtYuanSu"
        Me.TxtYuanSu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtYuanSu.Size = New System.Drawing.Size(310, 400)
        Me.TxtYuanSu.TabIndex = 4
        '
        'PicWin
        '
        Me.PicWin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicWin.Location = New System.Drawing.Point(656, 46)
        Me.PicWin.Name = "PicWin"
        Me.PicWin.Size = New System.Drawing.Size(330, 250)
        Me.PicWin.TabIndex = 5
        Me.PicWin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicWin, "启动界面的元素①~⑨")
        '
        'TxtHelpGoto
        '
        Me.TxtHelpGoto.Location = New System.Drawing.Point(656, 310)
        Me.TxtHelpGoto.Name = "TxtHelpGoto"
        Me.TxtHelpGoto.ReadOnly = True
        Me.TxtHelpGoto.Size = New System.Drawing.Size(330, 28)
        Me.TxtHelpGoto.TabIndex = 6
        Me.TxtHelpGoto.Text = "http://toolsite.example/WPS/help.html"
        Me.ToolTip1.SetToolTip(Me.TxtHelpGoto, "封装设置的帮助网页(点标题栏上的?打开)")
        '
        'lblXlsm
        '
        Me.lblXlsm.AutoEllipsis = True
        Me.lblXlsm.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblXlsm.Location = New System.Drawing.Point(12, 658)
        Me.lblXlsm.Name = "lblXlsm"
        Me.lblXlsm.Size = New System.Drawing.Size(560, 24)
        Me.lblXlsm.TabIndex = 1
        Me.lblXlsm.Text = ""
        '
        'lblHide
        '
        Me.lblHide.AutoSize = True
        Me.lblHide.Location = New System.Drawing.Point(12, 690)
        Me.lblHide.Name = "lblHide"
        Me.lblHide.Size = New System.Drawing.Size(18, 18)
        Me.lblHide.TabIndex = 2
        Me.lblHide.Text = "0"
        Me.lblHide.Visible = False
        '
        'PicVideo
        '
        Me.PicVideo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicVideo.Location = New System.Drawing.Point(592, 650)
        Me.PicVideo.Name = "PicVideo"
        Me.PicVideo.Size = New System.Drawing.Size(36, 36)
        Me.PicVideo.TabIndex = 3
        Me.PicVideo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicVideo, "学习视频教程！")
        '
        'PicVideo2
        '
        Me.PicVideo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicVideo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicVideo2.Location = New System.Drawing.Point(636, 650)
        Me.PicVideo2.Name = "PicVideo2"
        Me.PicVideo2.Size = New System.Drawing.Size(36, 36)
        Me.PicVideo2.TabIndex = 4
        Me.PicVideo2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicVideo2, "学习视频教程(二)！")
        '
        'CmdJixu
        '
        Me.CmdJixu.Location = New System.Drawing.Point(852, 648)
        Me.CmdJixu.Name = "CmdJixu"
        Me.CmdJixu.Size = New System.Drawing.Size(160, 40)
        Me.CmdJixu.TabIndex = 5
        Me.CmdJixu.Text = "继续封装(&C)"
        Me.ToolTip1.SetToolTip(Me.CmdJixu, "保存以上设置并开始封装")
        Me.CmdJixu.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'FrmOptional
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 700)
        Me.Controls.Add(Me.CmdJixu)
        Me.Controls.Add(Me.PicVideo2)
        Me.Controls.Add(Me.PicVideo)
        Me.Controls.Add(Me.lblHide)
        Me.Controls.Add(Me.lblXlsm)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptional"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "封装设置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicQdColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPlus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.TrackBarErB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GrpExeBT.ResumeLayout(False)
        Me.GrpExeBT.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GrpOther.ResumeLayout(False)
        Me.GrpOther.PerformLayout()
        Me.GrpRDRegistWho.ResumeLayout(False)
        Me.GrpRDRegistWho.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GrpSave.ResumeLayout(False)
        Me.GrpSave.PerformLayout()
        Me.GrpQuery.ResumeLayout(False)
        Me.GrpQuery.PerformLayout()
        Me.GrpSaveAs.ResumeLayout(False)
        Me.GrpSaveAs.PerformLayout()
        Me.GrpWangP.ResumeLayout(False)
        Me.GrpWangP.PerformLayout()
        Me.GrpMoreFles.ResumeLayout(False)
        Me.GrpMoreFles.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicWin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpMoreFles As System.Windows.Forms.GroupBox
    Friend WithEvents RDLastArea As System.Windows.Forms.RadioButton
    Friend WithEvents ChkDir As System.Windows.Forms.CheckBox
    Friend WithEvents lblSave2Where As System.Windows.Forms.Label
    Friend WithEvents RDThisDir As System.Windows.Forms.RadioButton
    Friend WithEvents RDMyDocu As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents CmdDir As System.Windows.Forms.Button
    Friend WithEvents CmdJixu As System.Windows.Forms.Button
    Friend WithEvents TxtPsd1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtPsd2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PicK As System.Windows.Forms.PictureBox
    Friend WithEvents PicImg As System.Windows.Forms.PictureBox
    Friend WithEvents ChkPic As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdSelPic As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblHide As System.Windows.Forms.Label
    Friend WithEvents RDExe As System.Windows.Forms.RadioButton
    Friend WithEvents RDProgramm As System.Windows.Forms.RadioButton
    Friend WithEvents RDDesktop As System.Windows.Forms.RadioButton
    Friend WithEvents ChkSave2Where As System.Windows.Forms.CheckBox
    Friend WithEvents CmdChakan As System.Windows.Forms.Button
    Friend WithEvents lblPicPos As System.Windows.Forms.Label
    Friend WithEvents lblPosPass As System.Windows.Forms.Label
    Friend WithEvents PicPlus As System.Windows.Forms.PictureBox
    Friend WithEvents lblXlsm As System.Windows.Forms.Label
    Friend WithEvents RDXlsmPath As System.Windows.Forms.RadioButton
    Friend WithEvents RDSaveNoF As System.Windows.Forms.RadioButton
    Friend WithEvents RDSaveF As System.Windows.Forms.RadioButton
    Friend WithEvents ChkVBE As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSaveProhi As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBackupExe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoCopyRange As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPSDSht As System.Windows.Forms.TextBox
    Friend WithEvents TxtPSDWk As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GrpWangP As System.Windows.Forms.GroupBox
    Friend WithEvents lblWangP As System.Windows.Forms.Label
    Friend WithEvents txtWangP2 As System.Windows.Forms.TextBox
    Friend WithEvents lblWangP1 As System.Windows.Forms.Label
    Friend WithEvents lblWangP2 As System.Windows.Forms.Label
    Friend WithEvents txtWangP1 As System.Windows.Forms.TextBox
    Friend WithEvents GrpQuery As System.Windows.Forms.GroupBox
    Friend WithEvents ComboQuery As System.Windows.Forms.ComboBox
    Friend WithEvents ComboLongSide As System.Windows.Forms.ComboBox
    Friend WithEvents ChkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GrpSave As System.Windows.Forms.GroupBox
    Friend WithEvents GrpSaveAs As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GrpOther As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNoBeepWhenExitExe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoBeepWhenFZ As System.Windows.Forms.CheckBox
    Friend WithEvents CmdSelPsdTxt As System.Windows.Forms.Button
    Friend WithEvents TxtHelpGoto As System.Windows.Forms.TextBox
End Class
