<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.CmdSel = New System.Windows.Forms.Button()
        Me.rtbox1 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ChkStrict = New System.Windows.Forms.CheckBox()
        Me.ComboCS = New System.Windows.Forms.ComboBox()
        Me.ChkLimit = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdNextStep = New System.Windows.Forms.Button()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.PicSet = New System.Windows.Forms.PictureBox()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.PicPC = New System.Windows.Forms.PictureBox()
        Me.PicLogin = New System.Windows.Forms.PictureBox()
        Me.lblQQ = New System.Windows.Forms.Label()
        Me.ChkCloud = New System.Windows.Forms.CheckBox()
        Me.PicLastStep = New System.Windows.Forms.PictureBox()
        Me.PicBuy = New System.Windows.Forms.PictureBox()
        Me.lblCloseReadOnly = New System.Windows.Forms.Label()
        Me.ChkHideForm = New System.Windows.Forms.CheckBox()
        Me.ChkWK = New System.Windows.Forms.CheckBox()
        Me.RDShtA = New System.Windows.Forms.RadioButton()
        Me.RDAllShts = New System.Windows.Forms.RadioButton()
        Me.ChkNoForm = New System.Windows.Forms.CheckBox()
        Me.CmdOpenExe = New System.Windows.Forms.Button()
        Me.CmdFZJ = New System.Windows.Forms.Button()
        Me.ChkWorkSheet = New System.Windows.Forms.CheckBox()
        Me.PicVideo = New System.Windows.Forms.PictureBox()
        Me.PicSQ = New System.Windows.Forms.PictureBox()
        Me.CmdIcoSel = New System.Windows.Forms.Button()
        Me.rtIcobox1 = New System.Windows.Forms.TextBox()
        Me.ChkICO = New System.Windows.Forms.CheckBox()
        Me.lblReadOnlyTip = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.图片转IcoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.提取Exe的图标文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.更换Exe的图标文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.启用Excel快捷工具ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.制作U版ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.给用户制作注册码ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Exe被误报或打不开怎么办ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.封装机对OfficeWPS的支持ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.访问WPS官网下载最新版本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.访问WPS封装机官网下载最新版本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于WPS封装机ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMK = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFunc = New System.Windows.Forms.Label()
        Me.GrpReadOnly = New System.Windows.Forms.GroupBox()
        Me.TimerExit = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PicSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLastStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GrpReadOnly.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdSel
        '
        Me.CmdSel.BackColor = System.Drawing.Color.Transparent
        Me.CmdSel.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.CmdSel.Location = New System.Drawing.Point(772, 154)
        Me.CmdSel.Name = "CmdSel"
        Me.CmdSel.Size = New System.Drawing.Size(85, 33)
        Me.CmdSel.TabIndex = 0
        Me.CmdSel.Text = "选文件"
        Me.ToolTip1.SetToolTip(Me.CmdSel, "选择一个待封装的Wps/Excel文件.." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "待封装的文件如有文件打开密码或者" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VBA密码，必须先去除，软件会自动保护！")
        Me.CmdSel.UseVisualStyleBackColor = False
        '
        'rtbox1
        '
        Me.rtbox1.AllowDrop = True
        Me.rtbox1.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.rtbox1.ForeColor = System.Drawing.Color.DarkGreen
        Me.rtbox1.Location = New System.Drawing.Point(230, 156)
        Me.rtbox1.Name = "rtbox1"
        Me.rtbox1.Size = New System.Drawing.Size(540, 28)
        Me.rtbox1.TabIndex = 1
        Me.rtbox1.Text = "请关闭所有Excel文件后，点击【选择文件】按钮或拖拉至此！"
        Me.ToolTip1.SetToolTip(Me.rtbox1, "这里显示待封装的文件，双击打开已选文件！")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ChkStrict
        '
        Me.ChkStrict.AutoSize = True
        Me.ChkStrict.Font = New System.Drawing.Font("楷体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ChkStrict.Location = New System.Drawing.Point(419, 193)
        Me.ChkStrict.Name = "ChkStrict"
        Me.ChkStrict.Size = New System.Drawing.Size(49, 21)
        Me.ChkStrict.TabIndex = 8
        Me.ChkStrict.Text = "严"
        Me.ToolTip1.SetToolTip(Me.ChkStrict, "严限：次数和日期满足一个就不能打开；" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "宽限(不勾选)，次数和日期同时达到才不可打开。")
        Me.ChkStrict.UseVisualStyleBackColor = True
        Me.ChkStrict.Visible = False
        '
        'ComboCS
        '
        Me.ComboCS.BackColor = System.Drawing.SystemColors.Menu
        Me.ComboCS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCS.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.ComboCS.FormattingEnabled = True
        Me.ComboCS.Location = New System.Drawing.Point(528, 190)
        Me.ComboCS.Name = "ComboCS"
        Me.ComboCS.Size = New System.Drawing.Size(103, 24)
        Me.ComboCS.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ComboCS, "限制您的用户可打开封装的EXE的次数")
        Me.ComboCS.Visible = False
        '
        'ChkLimit
        '
        Me.ChkLimit.AutoSize = True
        Me.ChkLimit.Font = New System.Drawing.Font("楷体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ChkLimit.Location = New System.Drawing.Point(348, 193)
        Me.ChkLimit.Name = "ChkLimit"
        Me.ChkLimit.Size = New System.Drawing.Size(65, 21)
        Me.ChkLimit.TabIndex = 6
        Me.ChkLimit.Text = "设限"
        Me.ToolTip1.SetToolTip(Me.ChkLimit, "是否对您的用户打开封装后的EXE进行限制？")
        Me.ChkLimit.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("楷体", 7.5!)
        Me.DateTimePicker1.Location = New System.Drawing.Point(635, 190)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(134, 25)
        Me.DateTimePicker1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, "限制您的用户可打开封装的EXE的日期")
        Me.DateTimePicker1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'CmdNextStep
        '
        Me.CmdNextStep.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CmdNextStep.Location = New System.Drawing.Point(706, 477)
        Me.CmdNextStep.Name = "CmdNextStep"
        Me.CmdNextStep.Size = New System.Drawing.Size(138, 48)
        Me.CmdNextStep.TabIndex = 12
        Me.CmdNextStep.Text = ">>预处理(&D)"
        Me.ToolTip1.SetToolTip(Me.CmdNextStep, "对选择的文件预处理，进入下一步")
        Me.CmdNextStep.UseVisualStyleBackColor = True
        Me.CmdNextStep.Visible = False
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.BackColor = System.Drawing.SystemColors.Window
        Me.lblUrl.Location = New System.Drawing.Point(278, 502)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(224, 18)
        Me.lblUrl.TabIndex = 13
        Me.lblUrl.Text = "http://software.example/WPS/"
        Me.ToolTip1.SetToolTip(Me.lblUrl, "点击访问官网!")
        '
        'PicSet
        '
        Me.PicSet.Image = CType(resources.GetObject("PicSet.Image"), System.Drawing.Image)
        Me.PicSet.Location = New System.Drawing.Point(229, 477)
        Me.PicSet.Name = "PicSet"
        Me.PicSet.Size = New System.Drawing.Size(43, 43)
        Me.PicSet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSet.TabIndex = 12
        Me.PicSet.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicSet, "设置和更多工具..")
        '
        'lblJQM
        '
        Me.lblJQM.AutoSize = True
        Me.lblJQM.Location = New System.Drawing.Point(48, 215)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(62, 18)
        Me.lblJQM.TabIndex = 9
        Me.lblJQM.Text = "123456"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击复制机器码")
        '
        'PicPC
        '
        Me.PicPC.Image = CType(resources.GetObject("PicPC.Image"), System.Drawing.Image)
        Me.PicPC.Location = New System.Drawing.Point(42, 183)
        Me.PicPC.Name = "PicPC"
        Me.PicPC.Size = New System.Drawing.Size(30, 27)
        Me.PicPC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPC.TabIndex = 14
        Me.PicPC.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicPC, "指定可用电脑、给用户留言")
        '
        'PicLogin
        '
        Me.PicLogin.Image = CType(resources.GetObject("PicLogin.Image"), System.Drawing.Image)
        Me.PicLogin.Location = New System.Drawing.Point(108, 183)
        Me.PicLogin.Name = "PicLogin"
        Me.PicLogin.Size = New System.Drawing.Size(30, 27)
        Me.PicLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogin.TabIndex = 15
        Me.PicLogin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLogin, "如待封装的文件有VBA代码" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "强烈建议您看看这里！")
        '
        'lblQQ
        '
        Me.lblQQ.AutoSize = True
        Me.lblQQ.Location = New System.Drawing.Point(278, 477)
        Me.lblQQ.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQQ.Name = "lblQQ"
        Me.lblQQ.Size = New System.Drawing.Size(125, 18)
        Me.lblQQ.TabIndex = 16
        Me.lblQQ.Text = "QQ:10000001"
        Me.ToolTip1.SetToolTip(Me.lblQQ, "直接联系客服QQ!")
        '
        'ChkCloud
        '
        Me.ChkCloud.AutoSize = True
        Me.ChkCloud.Font = New System.Drawing.Font("楷体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ChkCloud.Location = New System.Drawing.Point(474, 193)
        Me.ChkCloud.Name = "ChkCloud"
        Me.ChkCloud.Size = New System.Drawing.Size(49, 21)
        Me.ChkCloud.TabIndex = 17
        Me.ChkCloud.Text = "云"
        Me.ToolTip1.SetToolTip(Me.ChkCloud, "勾选后，云授权;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "不勾选,本地授权")
        Me.ChkCloud.UseVisualStyleBackColor = True
        Me.ChkCloud.Visible = False
        '
        'PicLastStep
        '
        Me.PicLastStep.Image = CType(resources.GetObject("PicLastStep.Image"), System.Drawing.Image)
        Me.PicLastStep.Location = New System.Drawing.Point(797, 156)
        Me.PicLastStep.Name = "PicLastStep"
        Me.PicLastStep.Size = New System.Drawing.Size(30, 27)
        Me.PicLastStep.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLastStep.TabIndex = 22
        Me.PicLastStep.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLastStep, "返回")
        Me.PicLastStep.Visible = False
        '
        'PicBuy
        '
        Me.PicBuy.Image = CType(resources.GetObject("PicBuy.Image"), System.Drawing.Image)
        Me.PicBuy.Location = New System.Drawing.Point(75, 183)
        Me.PicBuy.Name = "PicBuy"
        Me.PicBuy.Size = New System.Drawing.Size(30, 28)
        Me.PicBuy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicBuy.TabIndex = 23
        Me.PicBuy.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBuy, "立即购买！")
        '
        'lblCloseReadOnly
        '
        Me.lblCloseReadOnly.AutoSize = True
        Me.lblCloseReadOnly.Font = New System.Drawing.Font("黑体", 10.0!)
        Me.lblCloseReadOnly.Location = New System.Drawing.Point(607, 11)
        Me.lblCloseReadOnly.Name = "lblCloseReadOnly"
        Me.lblCloseReadOnly.Size = New System.Drawing.Size(19, 20)
        Me.lblCloseReadOnly.TabIndex = 29
        Me.lblCloseReadOnly.Text = "X"
        Me.ToolTip1.SetToolTip(Me.lblCloseReadOnly, "关闭只读设置")
        '
        'ChkHideForm
        '
        Me.ChkHideForm.AutoSize = True
        Me.ChkHideForm.Checked = True
        Me.ChkHideForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkHideForm.Location = New System.Drawing.Point(32, 45)
        Me.ChkHideForm.Name = "ChkHideForm"
        Me.ChkHideForm.Size = New System.Drawing.Size(106, 22)
        Me.ChkHideForm.TabIndex = 28
        Me.ChkHideForm.Text = "隐藏公式"
        Me.ToolTip1.SetToolTip(Me.ChkHideForm, "勾选后，看不到公式单元格内的格式")
        Me.ChkHideForm.UseVisualStyleBackColor = True
        '
        'ChkWK
        '
        Me.ChkWK.AutoSize = True
        Me.ChkWK.Checked = True
        Me.ChkWK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkWK.Location = New System.Drawing.Point(32, 122)
        Me.ChkWK.Name = "ChkWK"
        Me.ChkWK.Size = New System.Drawing.Size(268, 22)
        Me.ChkWK.TabIndex = 33
        Me.ChkWK.Text = "不可移动、复制、改名工作表"
        Me.ToolTip1.SetToolTip(Me.ChkWK, "勾选后，就无法对工作表进行操作了")
        Me.ChkWK.UseVisualStyleBackColor = True
        '
        'RDShtA
        '
        Me.RDShtA.AutoSize = True
        Me.RDShtA.Location = New System.Drawing.Point(406, 83)
        Me.RDShtA.Name = "RDShtA"
        Me.RDShtA.Size = New System.Drawing.Size(195, 22)
        Me.RDShtA.TabIndex = 32
        Me.RDShtA.Text = "仅加密第一张工作表"
        Me.ToolTip1.SetToolTip(Me.RDShtA, "只加密第一张工作表")
        Me.RDShtA.UseVisualStyleBackColor = True
        '
        'RDAllShts
        '
        Me.RDAllShts.AutoSize = True
        Me.RDAllShts.Checked = True
        Me.RDAllShts.Location = New System.Drawing.Point(406, 45)
        Me.RDAllShts.Name = "RDAllShts"
        Me.RDAllShts.Size = New System.Drawing.Size(159, 22)
        Me.RDAllShts.TabIndex = 31
        Me.RDAllShts.TabStop = True
        Me.RDAllShts.Text = "加密全部工作表"
        Me.ToolTip1.SetToolTip(Me.RDAllShts, "加密全部的工作表")
        Me.RDAllShts.UseVisualStyleBackColor = True
        '
        'ChkNoForm
        '
        Me.ChkNoForm.AutoSize = True
        Me.ChkNoForm.Location = New System.Drawing.Point(32, 83)
        Me.ChkNoForm.Name = "ChkNoForm"
        Me.ChkNoForm.Size = New System.Drawing.Size(214, 22)
        Me.ChkNoForm.TabIndex = 30
        Me.ChkNoForm.Text = "非公式单元格不可输入"
        Me.ToolTip1.SetToolTip(Me.ChkNoForm, "勾选后，没有公式的单元格也将锁定")
        Me.ChkNoForm.UseVisualStyleBackColor = True
        '
        'CmdOpenExe
        '
        Me.CmdOpenExe.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.CmdOpenExe.Location = New System.Drawing.Point(572, 477)
        Me.CmdOpenExe.Name = "CmdOpenExe"
        Me.CmdOpenExe.Size = New System.Drawing.Size(128, 48)
        Me.CmdOpenExe.TabIndex = 20
        Me.CmdOpenExe.Text = "打开Exe(&E)"
        Me.ToolTip1.SetToolTip(Me.CmdOpenExe, "运行已封装好的Exe！")
        Me.CmdOpenExe.UseVisualStyleBackColor = True
        Me.CmdOpenExe.Visible = False
        '
        'CmdFZJ
        '
        Me.CmdFZJ.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.CmdFZJ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdFZJ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdFZJ.Location = New System.Drawing.Point(720, 487)
        Me.CmdFZJ.Name = "CmdFZJ"
        Me.CmdFZJ.Size = New System.Drawing.Size(138, 48)
        Me.CmdFZJ.TabIndex = 21
        Me.CmdFZJ.Text = "封装(&P)"
        Me.ToolTip1.SetToolTip(Me.CmdFZJ, "预处理已完成，立即进行封装！")
        Me.CmdFZJ.UseVisualStyleBackColor = True
        Me.CmdFZJ.Visible = False
        '
        'ChkWorkSheet
        '
        Me.ChkWorkSheet.AutoSize = True
        Me.ChkWorkSheet.Font = New System.Drawing.Font("楷体", 7.5!)
        Me.ChkWorkSheet.Location = New System.Drawing.Point(230, 193)
        Me.ChkWorkSheet.Name = "ChkWorkSheet"
        Me.ChkWorkSheet.Size = New System.Drawing.Size(49, 21)
        Me.ChkWorkSheet.TabIndex = 35
        Me.ChkWorkSheet.Text = "表"
        Me.ToolTip1.SetToolTip(Me.ChkWorkSheet, "工作表保护")
        Me.ChkWorkSheet.UseVisualStyleBackColor = True
        '
        'PicVideo
        '
        Me.PicVideo.Image = CType(resources.GetObject("PicVideo.Image"), System.Drawing.Image)
        Me.PicVideo.Location = New System.Drawing.Point(142, 183)
        Me.PicVideo.Name = "PicVideo"
        Me.PicVideo.Size = New System.Drawing.Size(30, 28)
        Me.PicVideo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVideo.TabIndex = 36
        Me.PicVideo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicVideo, "学习视频教程！")
        '
        'PicSQ
        '
        Me.PicSQ.Image = CType(resources.GetObject("PicSQ.Image"), System.Drawing.Image)
        Me.PicSQ.Location = New System.Drawing.Point(558, 34)
        Me.PicSQ.Name = "PicSQ"
        Me.PicSQ.Size = New System.Drawing.Size(20, 20)
        Me.PicSQ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSQ.TabIndex = 37
        Me.PicSQ.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicSQ, "刷新授权,重启本软件！")
        '
        'CmdIcoSel
        '
        Me.CmdIcoSel.BackColor = System.Drawing.Color.Transparent
        Me.CmdIcoSel.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.CmdIcoSel.Location = New System.Drawing.Point(772, 66)
        Me.CmdIcoSel.Name = "CmdIcoSel"
        Me.CmdIcoSel.Size = New System.Drawing.Size(85, 33)
        Me.CmdIcoSel.TabIndex = 48
        Me.CmdIcoSel.Text = "选图标"
        Me.ToolTip1.SetToolTip(Me.CmdIcoSel, "选择一个封装的Exe文件的新图标(推荐128*128像素及以上)..")
        Me.CmdIcoSel.UseVisualStyleBackColor = False
        Me.CmdIcoSel.Visible = False
        '
        'rtIcobox1
        '
        Me.rtIcobox1.AllowDrop = True
        Me.rtIcobox1.Font = New System.Drawing.Font("楷体", 9.0!)
        Me.rtIcobox1.ForeColor = System.Drawing.Color.Black
        Me.rtIcobox1.Location = New System.Drawing.Point(230, 71)
        Me.rtIcobox1.Name = "rtIcobox1"
        Me.rtIcobox1.Size = New System.Drawing.Size(540, 28)
        Me.rtIcobox1.TabIndex = 49
        Me.rtIcobox1.Text = "双击此处 或 点击【选择新图标】按钮 或 拖拉图标Ico文件至此！"
        Me.ToolTip1.SetToolTip(Me.rtIcobox1, "这里显示封装的Exe文件的图标！")
        Me.rtIcobox1.Visible = False
        '
        'ChkICO
        '
        Me.ChkICO.AutoSize = True
        Me.ChkICO.Font = New System.Drawing.Font("楷体", 7.5!)
        Me.ChkICO.Location = New System.Drawing.Point(285, 193)
        Me.ChkICO.Name = "ChkICO"
        Me.ChkICO.Size = New System.Drawing.Size(57, 21)
        Me.ChkICO.TabIndex = 51
        Me.ChkICO.Text = "Ico"
        Me.ToolTip1.SetToolTip(Me.ChkICO, "指定封装Exe的图标文件(.Ico)")
        Me.ChkICO.UseVisualStyleBackColor = True
        '
        'lblReadOnlyTip
        '
        Me.lblReadOnlyTip.Font = New System.Drawing.Font("楷体", 10.0!)
        Me.lblReadOnlyTip.Location = New System.Drawing.Point(29, 161)
        Me.lblReadOnlyTip.Name = "lblReadOnlyTip"
        Me.lblReadOnlyTip.Size = New System.Drawing.Size(586, 45)
        Me.lblReadOnlyTip.TabIndex = 34
        Me.lblReadOnlyTip.Text = "注：如果您将要封装的文件已有文件打开密码、VBA密码、工作表、工作簿审阅密码，须先去除，软件会自" &
    "动添加！"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "wps-2.png")
        Me.ImageList1.Images.SetKeyName(1, "0贝.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.图片转IcoToolStripMenuItem, Me.提取Exe的图标文件ToolStripMenuItem, Me.更换Exe的图标文件ToolStripMenuItem, Me.ToolStripMenuItem5, Me.启用Excel快捷工具ToolStripMenuItem, Me.ToolStripMenuItem1, Me.制作U版ToolStripMenuItem, Me.ToolStripMenuItem2, Me.给用户制作注册码ToolStripMenuItem, Me.ToolStripMenuItem3, Me.Exe被误报或打不开怎么办ToolStripMenuItem, Me.ToolStripMenuItem4, Me.封装机对OfficeWPS的支持ToolStripMenuItem, Me.ToolStripMenuItem6, Me.访问WPS官网下载最新版本ToolStripMenuItem, Me.访问WPS封装机官网下载最新版本ToolStripMenuItem, Me.关于WPS封装机ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(362, 348)
        '
        '图片转IcoToolStripMenuItem
        '
        Me.图片转IcoToolStripMenuItem.Name = "图片转IcoToolStripMenuItem"
        Me.图片转IcoToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.图片转IcoToolStripMenuItem.Text = "Png图片转Ico.."
        '
        '提取Exe的图标文件ToolStripMenuItem
        '
        Me.提取Exe的图标文件ToolStripMenuItem.Name = "提取Exe的图标文件ToolStripMenuItem"
        Me.提取Exe的图标文件ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.提取Exe的图标文件ToolStripMenuItem.Text = "提取Exe的图标文件.."
        '
        '更换Exe的图标文件ToolStripMenuItem
        '
        Me.更换Exe的图标文件ToolStripMenuItem.Name = "更换Exe的图标文件ToolStripMenuItem"
        Me.更换Exe的图标文件ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.更换Exe的图标文件ToolStripMenuItem.Text = "更换Exe的图标文件.."
        Me.更换Exe的图标文件ToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(358, 6)
        '
        '启用Excel快捷工具ToolStripMenuItem
        '
        Me.启用Excel快捷工具ToolStripMenuItem.Name = "启用Excel快捷工具ToolStripMenuItem"
        Me.启用Excel快捷工具ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.启用Excel快捷工具ToolStripMenuItem.Text = "启用Excel快捷工具"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(358, 6)
        '
        '制作U版ToolStripMenuItem
        '
        Me.制作U版ToolStripMenuItem.Name = "制作U版ToolStripMenuItem"
        Me.制作U版ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.制作U版ToolStripMenuItem.Text = "制作U版..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(358, 6)
        '
        '给用户制作注册码ToolStripMenuItem
        '
        Me.给用户制作注册码ToolStripMenuItem.Name = "给用户制作注册码ToolStripMenuItem"
        Me.给用户制作注册码ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.给用户制作注册码ToolStripMenuItem.Text = "会员用户云授权和本地注册..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(358, 6)
        '
        'Exe被误报或打不开怎么办ToolStripMenuItem
        '
        Me.Exe被误报或打不开怎么办ToolStripMenuItem.Name = "Exe被误报或打不开怎么办ToolStripMenuItem"
        Me.Exe被误报或打不开怎么办ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.Exe被误报或打不开怎么办ToolStripMenuItem.Text = "Exe被误报或打不开怎么办？"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(358, 6)
        '
        '封装机对OfficeWPS的支持ToolStripMenuItem
        '
        Me.封装机对OfficeWPS的支持ToolStripMenuItem.Name = "封装机对OfficeWPS的支持ToolStripMenuItem"
        Me.封装机对OfficeWPS的支持ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.封装机对OfficeWPS的支持ToolStripMenuItem.Text = "封装机对Office/WPS的支持.."
        Me.封装机对OfficeWPS的支持ToolStripMenuItem.ToolTipText = "查看封装机对Office/WPS的支持情况"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(358, 6)
        '
        '访问WPS官网下载最新版本ToolStripMenuItem
        '
        Me.访问WPS官网下载最新版本ToolStripMenuItem.Name = "访问WPS官网下载最新版本ToolStripMenuItem"
        Me.访问WPS官网下载最新版本ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.访问WPS官网下载最新版本ToolStripMenuItem.Text = "访问WPS官网,下载最新版本.."
        '
        '访问WPS封装机官网下载最新版本ToolStripMenuItem
        '
        Me.访问WPS封装机官网下载最新版本ToolStripMenuItem.Name = "访问WPS封装机官网下载最新版本ToolStripMenuItem"
        Me.访问WPS封装机官网下载最新版本ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.访问WPS封装机官网下载最新版本ToolStripMenuItem.Text = "访问WPS封装机官网下载最新版本.."
        '
        '关于WPS封装机ToolStripMenuItem
        '
        Me.关于WPS封装机ToolStripMenuItem.Name = "关于WPS封装机ToolStripMenuItem"
        Me.关于WPS封装机ToolStripMenuItem.Size = New System.Drawing.Size(361, 28)
        Me.关于WPS封装机ToolStripMenuItem.Text = "关于《WPS封装机》"
        '
        'lblMK
        '
        Me.lblMK.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblMK.Location = New System.Drawing.Point(18, 255)
        Me.lblMK.Name = "lblMK"
        Me.lblMK.Size = New System.Drawing.Size(120, 32)
        Me.lblMK.TabIndex = 18
        Me.lblMK.Text = "LabelMK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(226, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(341, 18)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "|.et/.xls/.xlsx/.xlsm/.xlsb 转成 .exe"
        '
        'lblFunc
        '
        Me.lblFunc.AutoSize = True
        Me.lblFunc.Location = New System.Drawing.Point(226, 126)
        Me.lblFunc.Name = "lblFunc"
        Me.lblFunc.Size = New System.Drawing.Size(530, 18)
        Me.lblFunc.TabIndex = 26
        Me.lblFunc.Text = "|保护Vba&&Jsa、保护公式，限次限时，附加目录，自定义启动界面"
        '
        'GrpReadOnly
        '
        Me.GrpReadOnly.Controls.Add(Me.lblReadOnlyTip)
        Me.GrpReadOnly.Controls.Add(Me.ChkWK)
        Me.GrpReadOnly.Controls.Add(Me.RDShtA)
        Me.GrpReadOnly.Controls.Add(Me.RDAllShts)
        Me.GrpReadOnly.Controls.Add(Me.ChkNoForm)
        Me.GrpReadOnly.Controls.Add(Me.lblCloseReadOnly)
        Me.GrpReadOnly.Controls.Add(Me.ChkHideForm)
        Me.GrpReadOnly.Font = New System.Drawing.Font("楷体", 9.0!)
        Me.GrpReadOnly.Location = New System.Drawing.Point(229, 233)
        Me.GrpReadOnly.Name = "GrpReadOnly"
        Me.GrpReadOnly.Size = New System.Drawing.Size(629, 219)
        Me.GrpReadOnly.TabIndex = 29
        Me.GrpReadOnly.TabStop = False
        Me.GrpReadOnly.Text = "只读设置"
        Me.GrpReadOnly.Visible = False
        '
        'TimerExit
        '
        Me.TimerExit.Interval = 150
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 544)
        Me.Controls.Add(Me.ChkICO)
        Me.Controls.Add(Me.CmdIcoSel)
        Me.Controls.Add(Me.rtIcobox1)
        Me.Controls.Add(Me.PicSQ)
        Me.Controls.Add(Me.PicVideo)
        Me.Controls.Add(Me.ChkWorkSheet)
        Me.Controls.Add(Me.lblMK)
        Me.Controls.Add(Me.GrpReadOnly)
        Me.Controls.Add(Me.lblFunc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PicBuy)
        Me.Controls.Add(Me.PicLastStep)
        Me.Controls.Add(Me.CmdFZJ)
        Me.Controls.Add(Me.CmdOpenExe)
        Me.Controls.Add(Me.ChkCloud)
        Me.Controls.Add(Me.lblQQ)
        Me.Controls.Add(Me.CmdSel)
        Me.Controls.Add(Me.PicLogin)
        Me.Controls.Add(Me.ChkLimit)
        Me.Controls.Add(Me.PicPC)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.PicSet)
        Me.Controls.Add(Me.rtbox1)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.ComboCS)
        Me.Controls.Add(Me.CmdNextStep)
        Me.Controls.Add(Me.ChkStrict)
        Me.Controls.Add(Me.lblJQM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FZJ"
        Me.TopMost = True
        CType(Me.PicSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLastStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBuy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GrpReadOnly.ResumeLayout(False)
        Me.GrpReadOnly.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmdSel As System.Windows.Forms.Button
    Friend WithEvents rtbox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ChkStrict As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboCS As System.Windows.Forms.ComboBox
    Friend WithEvents ChkLimit As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents CmdNextStep As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents PicSet As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 提取Exe的图标文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 给用户制作注册码ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 图片转IcoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 更换Exe的图标文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents PicPC As PictureBox
    Friend WithEvents Exe被误报或打不开怎么办ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PicLogin As PictureBox
    Friend WithEvents lblQQ As Label
    Friend WithEvents ChkCloud As CheckBox
    Friend WithEvents lblMK As Label
    Friend WithEvents CmdOpenExe As Button
    Friend WithEvents CmdFZJ As Button
    Friend WithEvents PicLastStep As PictureBox
    Friend WithEvents 制作U版ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents PicBuy As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblFunc As Label
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents 关于WPS封装机ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChkHideForm As CheckBox
    Friend WithEvents GrpReadOnly As GroupBox
    Friend WithEvents ChkNoForm As CheckBox
    Friend WithEvents lblCloseReadOnly As Label
    Friend WithEvents ChkWK As CheckBox
    Friend WithEvents RDShtA As RadioButton
    Friend WithEvents RDAllShts As RadioButton
    Friend WithEvents lblReadOnlyTip As Label
    Friend WithEvents TimerExit As Timer
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents 启用Excel快捷工具ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 访问WPS官网下载最新版本ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 访问WPS封装机官网下载最新版本ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChkWorkSheet As CheckBox
    Friend WithEvents CmdIcoSel As Button
    Friend WithEvents rtIcobox1 As TextBox
    Friend WithEvents ChkICO As CheckBox
    Friend WithEvents PicVideo As PictureBox
    Friend WithEvents PicSQ As PictureBox
    Friend WithEvents ToolStripMenuItem6 As ToolStripSeparator
    Friend WithEvents 封装机对OfficeWPS的支持ToolStripMenuItem As ToolStripMenuItem
End Class
