<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZC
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmZC))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblXLH = New System.Windows.Forms.Label()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ChkExeGroup = New System.Windows.Forms.CheckBox()
        Me.ChkJQM = New System.Windows.Forms.CheckBox()
        Me.ChkFZSBM = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtExeGroup = New System.Windows.Forms.TextBox()
        Me.TxtJQM = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtSBM = New System.Windows.Forms.TextBox()
        Me.PicPasteJQM = New System.Windows.Forms.PictureBox()
        Me.CmdJQM = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblJYM = New System.Windows.Forms.Label()
        Me.LbLHuman = New System.Windows.Forms.Label()
        Me.TxtJYM = New System.Windows.Forms.TextBox()
        Me.CmdQueryBySBM = New System.Windows.Forms.Button()
        Me.lblJQM2 = New System.Windows.Forms.Label()
        Me.lblSQ = New System.Windows.Forms.Label()
        Me.CmdSQ = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkStrict = New System.Windows.Forms.CheckBox()
        Me.ComboCS = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtSoftSBM = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdBenDiZC = New System.Windows.Forms.Button()
        Me.TxtZCM_BD = New System.Windows.Forms.TextBox()
        Me.TxtJQM_BD = New System.Windows.Forms.TextBox()
        Me.PicPasteJQM_BD = New System.Windows.Forms.PictureBox()
        Me.CmdJQM_BD = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicPasteJQM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PicPasteJQM_BD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 3)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(652, 436)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblXLH)
        Me.TabPage1.Controls.Add(Me.lblJQM)
        Me.TabPage1.Controls.Add(Me.lblTip)
        Me.TabPage1.Location = New System.Drawing.Point(4, 31)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Size = New System.Drawing.Size(644, 401)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "提示"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblXLH
        '
        Me.lblXLH.AutoSize = True
        Me.lblXLH.Location = New System.Drawing.Point(30, 376)
        Me.lblXLH.Name = "lblXLH"
        Me.lblXLH.Size = New System.Drawing.Size(98, 18)
        Me.lblXLH.TabIndex = 20
        Me.lblXLH.Text = "本机机器号"
        '
        'lblJQM
        '
        Me.lblJQM.AutoSize = True
        Me.lblJQM.Location = New System.Drawing.Point(147, 376)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(62, 18)
        Me.lblJQM.TabIndex = 19
        Me.lblJQM.Text = "Label3"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击复制")
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(25, 14)
        Me.lblTip.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(591, 349)
        Me.lblTip.TabIndex = 7
        Me.lblTip.Text = "提示"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.lblJQM2)
        Me.TabPage3.Controls.Add(Me.lblSQ)
        Me.TabPage3.Controls.Add(Me.CmdSQ)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 31)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(644, 401)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "云授权"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ChkExeGroup)
        Me.GroupBox5.Controls.Add(Me.ChkJQM)
        Me.GroupBox5.Controls.Add(Me.ChkFZSBM)
        Me.GroupBox5.Location = New System.Drawing.Point(420, 155)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "授权依据"
        '
        'ChkExeGroup
        '
        Me.ChkExeGroup.AutoSize = True
        Me.ChkExeGroup.Location = New System.Drawing.Point(30, 91)
        Me.ChkExeGroup.Name = "ChkExeGroup"
        Me.ChkExeGroup.Size = New System.Drawing.Size(124, 22)
        Me.ChkExeGroup.TabIndex = 9
        Me.ChkExeGroup.Text = "分组的组名"
        Me.ChkExeGroup.UseVisualStyleBackColor = True
        '
        'ChkJQM
        '
        Me.ChkJQM.AutoSize = True
        Me.ChkJQM.Location = New System.Drawing.Point(30, 63)
        Me.ChkJQM.Name = "ChkJQM"
        Me.ChkJQM.Size = New System.Drawing.Size(160, 22)
        Me.ChkJQM.TabIndex = 8
        Me.ChkJQM.Text = "您的用户机器码"
        Me.ChkJQM.UseVisualStyleBackColor = True
        '
        'ChkFZSBM
        '
        Me.ChkFZSBM.AutoSize = True
        Me.ChkFZSBM.Checked = True
        Me.ChkFZSBM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFZSBM.Enabled = False
        Me.ChkFZSBM.Location = New System.Drawing.Point(30, 31)
        Me.ChkFZSBM.Name = "ChkFZSBM"
        Me.ChkFZSBM.Size = New System.Drawing.Size(160, 22)
        Me.ChkFZSBM.TabIndex = 7
        Me.ChkFZSBM.Text = "软件封装识别码"
        Me.ChkFZSBM.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.CmdQueryBySBM)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.TxtExeGroup)
        Me.GroupBox4.Controls.Add(Me.TxtJQM)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.TxtSBM)
        Me.GroupBox4.Controls.Add(Me.PicPasteJQM)
        Me.GroupBox4.Controls.Add(Me.CmdJQM)
        Me.GroupBox4.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Green
        Me.GroupBox4.Location = New System.Drawing.Point(17, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(603, 140)
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "三码汇集"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(19, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 18)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "分组组名(类别)："
        Me.ToolTip1.SetToolTip(Me.Label6, "点击复制")
        '
        'TxtExeGroup
        '
        Me.TxtExeGroup.Location = New System.Drawing.Point(177, 96)
        Me.TxtExeGroup.Name = "TxtExeGroup"
        Me.TxtExeGroup.Size = New System.Drawing.Size(201, 28)
        Me.TxtExeGroup.TabIndex = 32
        Me.TxtExeGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtExeGroup, "在此输入组名")
        '
        'TxtJQM
        '
        Me.TxtJQM.ForeColor = System.Drawing.Color.Black
        Me.TxtJQM.Location = New System.Drawing.Point(177, 58)
        Me.TxtJQM.Name = "TxtJQM"
        Me.TxtJQM.Size = New System.Drawing.Size(201, 28)
        Me.TxtJQM.TabIndex = 21
        Me.TxtJQM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtJQM, "请输入您用户的机器码")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(19, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 18)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "软件识别码："
        '
        'TxtSBM
        '
        Me.TxtSBM.ForeColor = System.Drawing.Color.Black
        Me.TxtSBM.Location = New System.Drawing.Point(177, 24)
        Me.TxtSBM.Name = "TxtSBM"
        Me.TxtSBM.Size = New System.Drawing.Size(201, 28)
        Me.TxtSBM.TabIndex = 24
        Me.TxtSBM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtSBM, "请输入您软件的识别码")
        '
        'PicPasteJQM
        '
        Me.PicPasteJQM.Image = CType(resources.GetObject("PicPasteJQM.Image"), System.Drawing.Image)
        Me.PicPasteJQM.Location = New System.Drawing.Point(384, 60)
        Me.PicPasteJQM.Name = "PicPasteJQM"
        Me.PicPasteJQM.Size = New System.Drawing.Size(30, 27)
        Me.PicPasteJQM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPasteJQM.TabIndex = 26
        Me.PicPasteJQM.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicPasteJQM, "贴入您用户的机器码！")
        '
        'CmdJQM
        '
        Me.CmdJQM.ForeColor = System.Drawing.Color.Black
        Me.CmdJQM.Location = New System.Drawing.Point(433, 60)
        Me.CmdJQM.Name = "CmdJQM"
        Me.CmdJQM.Size = New System.Drawing.Size(149, 31)
        Me.CmdJQM.TabIndex = 25
        Me.CmdJQM.Text = "机器码"
        Me.ToolTip1.SetToolTip(Me.CmdJQM, "点击制作机器码工具！")
        Me.CmdJQM.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblJYM)
        Me.GroupBox3.Controls.Add(Me.LbLHuman)
        Me.GroupBox3.Controls.Add(Me.TxtJYM)
        Me.GroupBox3.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Green
        Me.GroupBox3.Location = New System.Drawing.Point(17, 282)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 101)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "校验码"
        '
        'lblJYM
        '
        Me.lblJYM.AutoSize = True
        Me.lblJYM.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.lblJYM.ForeColor = System.Drawing.Color.Black
        Me.lblJYM.Location = New System.Drawing.Point(11, 36)
        Me.lblJYM.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblJYM.Name = "lblJYM"
        Me.lblJYM.Size = New System.Drawing.Size(184, 16)
        Me.lblJYM.TabIndex = 29
        Me.lblJYM.Text = "校验码(证明你是人类)："
        '
        'LbLHuman
        '
        Me.LbLHuman.AutoSize = True
        Me.LbLHuman.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbLHuman.ForeColor = System.Drawing.Color.Green
        Me.LbLHuman.Location = New System.Drawing.Point(29, 63)
        Me.LbLHuman.Name = "LbLHuman"
        Me.LbLHuman.Size = New System.Drawing.Size(46, 20)
        Me.LbLHuman.TabIndex = 32
        Me.LbLHuman.Text = "1234"
        Me.ToolTip1.SetToolTip(Me.LbLHuman, "请将此码输入到右侧框内")
        '
        'TxtJYM
        '
        Me.TxtJYM.Location = New System.Drawing.Point(81, 57)
        Me.TxtJYM.Name = "TxtJYM"
        Me.TxtJYM.Size = New System.Drawing.Size(98, 28)
        Me.TxtJYM.TabIndex = 30
        Me.TxtJYM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtJYM, "请输入左侧显示的校验码")
        '
        'CmdQueryBySBM
        '
        Me.CmdQueryBySBM.Location = New System.Drawing.Point(433, 24)
        Me.CmdQueryBySBM.Name = "CmdQueryBySBM"
        Me.CmdQueryBySBM.Size = New System.Drawing.Size(149, 30)
        Me.CmdQueryBySBM.TabIndex = 28
        Me.CmdQueryBySBM.Text = "查询已授权会员"
        Me.ToolTip1.SetToolTip(Me.CmdQueryBySBM, "该软件(识别码)授予了哪些人(机器)?")
        Me.CmdQueryBySBM.UseVisualStyleBackColor = True
        '
        'lblJQM2
        '
        Me.lblJQM2.AutoSize = True
        Me.lblJQM2.ForeColor = System.Drawing.Color.Black
        Me.lblJQM2.Location = New System.Drawing.Point(36, 162)
        Me.lblJQM2.Name = "lblJQM2"
        Me.lblJQM2.Size = New System.Drawing.Size(62, 18)
        Me.lblJQM2.TabIndex = 31
        Me.lblJQM2.Text = "Label3"
        Me.ToolTip1.SetToolTip(Me.lblJQM2, "点击复制")
        '
        'lblSQ
        '
        Me.lblSQ.Location = New System.Drawing.Point(235, 282)
        Me.lblSQ.Name = "lblSQ"
        Me.lblSQ.Size = New System.Drawing.Size(400, 60)
        Me.lblSQ.TabIndex = 27
        Me.lblSQ.Text = "注：(1)适用于封装时勾选了云授权的Exe授权，(2)此界面设置的优先级高于封装时设定的限次、限时设定"
        '
        'CmdSQ
        '
        Me.CmdSQ.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CmdSQ.Location = New System.Drawing.Point(471, 345)
        Me.CmdSQ.Name = "CmdSQ"
        Me.CmdSQ.Size = New System.Drawing.Size(149, 52)
        Me.CmdSQ.TabIndex = 0
        Me.CmdSQ.Text = "云授权(&C)"
        Me.ToolTip1.SetToolTip(Me.CmdSQ, "按照以上设定进行云授权！")
        Me.CmdSQ.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkStrict)
        Me.GroupBox1.Controls.Add(Me.ComboCS)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Green
        Me.GroupBox1.Location = New System.Drawing.Point(17, 195)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "可用次数/时间"
        '
        'ChkStrict
        '
        Me.ChkStrict.AutoSize = True
        Me.ChkStrict.ForeColor = System.Drawing.Color.Black
        Me.ChkStrict.Location = New System.Drawing.Point(321, 36)
        Me.ChkStrict.Name = "ChkStrict"
        Me.ChkStrict.Size = New System.Drawing.Size(70, 22)
        Me.ChkStrict.TabIndex = 26
        Me.ChkStrict.Text = "严限"
        Me.ToolTip1.SetToolTip(Me.ChkStrict, "严限：次数和日期满足一个就不能打开；宽限(不勾选)，次数和日期同时达到才不可打开。")
        Me.ChkStrict.UseVisualStyleBackColor = True
        '
        'ComboCS
        '
        Me.ComboCS.BackColor = System.Drawing.SystemColors.Menu
        Me.ComboCS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCS.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.ComboCS.FormattingEnabled = True
        Me.ComboCS.Location = New System.Drawing.Point(11, 34)
        Me.ComboCS.Name = "ComboCS"
        Me.ComboCS.Size = New System.Drawing.Size(124, 26)
        Me.ComboCS.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.ComboCS, "限制您的用户可打开封装的EXE的次数")
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.DateTimePicker1.Location = New System.Drawing.Point(141, 33)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(169, 26)
        Me.DateTimePicker1.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, "限制您的用户可打开封装的EXE的日期")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.TxtSoftSBM)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.CmdBenDiZC)
        Me.TabPage2.Controls.Add(Me.TxtZCM_BD)
        Me.TabPage2.Controls.Add(Me.TxtJQM_BD)
        Me.TabPage2.Controls.Add(Me.PicPasteJQM_BD)
        Me.TabPage2.Controls.Add(Me.CmdJQM_BD)
        Me.TabPage2.Location = New System.Drawing.Point(4, 31)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(644, 401)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "本地注册"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(26, 64)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 18)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "软件识别码："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("楷体", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(333, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(278, 18)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "（只能给自己的软件制作注册码）"
        '
        'TxtSoftSBM
        '
        Me.TxtSoftSBM.Location = New System.Drawing.Point(177, 62)
        Me.TxtSoftSBM.Name = "TxtSoftSBM"
        Me.TxtSoftSBM.Size = New System.Drawing.Size(151, 28)
        Me.TxtSoftSBM.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 57)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "生成的注册码："
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(26, 280)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 57)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "注：适用于封装时未勾选云授权的Exe授权"
        '
        'CmdBenDiZC
        '
        Me.CmdBenDiZC.Font = New System.Drawing.Font("黑体", 10.5!, System.Drawing.FontStyle.Bold)
        Me.CmdBenDiZC.Location = New System.Drawing.Point(452, 340)
        Me.CmdBenDiZC.Name = "CmdBenDiZC"
        Me.CmdBenDiZC.Size = New System.Drawing.Size(162, 55)
        Me.CmdBenDiZC.TabIndex = 31
        Me.CmdBenDiZC.Text = "生成注册码"
        Me.ToolTip1.SetToolTip(Me.CmdBenDiZC, "贴入您客户的机器码后，生成注册码")
        Me.CmdBenDiZC.UseVisualStyleBackColor = True
        '
        'TxtZCM_BD
        '
        Me.TxtZCM_BD.Location = New System.Drawing.Point(177, 106)
        Me.TxtZCM_BD.Multiline = True
        Me.TxtZCM_BD.Name = "TxtZCM_BD"
        Me.TxtZCM_BD.Size = New System.Drawing.Size(437, 231)
        Me.TxtZCM_BD.TabIndex = 30
        '
        'TxtJQM_BD
        '
        Me.TxtJQM_BD.Location = New System.Drawing.Point(177, 22)
        Me.TxtJQM_BD.Name = "TxtJQM_BD"
        Me.TxtJQM_BD.Size = New System.Drawing.Size(437, 28)
        Me.TxtJQM_BD.TabIndex = 29
        '
        'PicPasteJQM_BD
        '
        Me.PicPasteJQM_BD.Image = CType(resources.GetObject("PicPasteJQM_BD.Image"), System.Drawing.Image)
        Me.PicPasteJQM_BD.Location = New System.Drawing.Point(141, 23)
        Me.PicPasteJQM_BD.Name = "PicPasteJQM_BD"
        Me.PicPasteJQM_BD.Size = New System.Drawing.Size(30, 27)
        Me.PicPasteJQM_BD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPasteJQM_BD.TabIndex = 28
        Me.PicPasteJQM_BD.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicPasteJQM_BD, "贴入您用户的机器码！")
        '
        'CmdJQM_BD
        '
        Me.CmdJQM_BD.ForeColor = System.Drawing.Color.Black
        Me.CmdJQM_BD.Location = New System.Drawing.Point(29, 19)
        Me.CmdJQM_BD.Name = "CmdJQM_BD"
        Me.CmdJQM_BD.Size = New System.Drawing.Size(107, 31)
        Me.CmdJQM_BD.TabIndex = 27
        Me.CmdJQM_BD.Text = "机器码"
        Me.ToolTip1.SetToolTip(Me.CmdJQM_BD, "点击制作机器码工具！")
        Me.CmdJQM_BD.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(19, 66)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 18)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "您用户的机器码："
        '
        'FrmZC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 448)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmZC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmZC"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicPasteJQM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PicPasteJQM_BD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TxtSBM As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtJQM As System.Windows.Forms.TextBox
    Friend WithEvents CmdSQ As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkStrict As System.Windows.Forms.CheckBox
    Friend WithEvents ComboCS As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicPasteJQM As System.Windows.Forms.PictureBox
    Friend WithEvents CmdJQM As System.Windows.Forms.Button
    Friend WithEvents lblSQ As System.Windows.Forms.Label
    Friend WithEvents lblXLH As System.Windows.Forms.Label
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents CmdQueryBySBM As System.Windows.Forms.Button
    Friend WithEvents lblJQM2 As System.Windows.Forms.Label
    Friend WithEvents LbLHuman As System.Windows.Forms.Label
    Friend WithEvents TxtJYM As System.Windows.Forms.TextBox
    Friend WithEvents lblJYM As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdBenDiZC As System.Windows.Forms.Button
    Friend WithEvents TxtZCM_BD As System.Windows.Forms.TextBox
    Friend WithEvents TxtJQM_BD As System.Windows.Forms.TextBox
    Friend WithEvents PicPasteJQM_BD As System.Windows.Forms.PictureBox
    Friend WithEvents CmdJQM_BD As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtSoftSBM As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtExeGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkExeGroup As System.Windows.Forms.CheckBox
    Friend WithEvents ChkJQM As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFZSBM As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
