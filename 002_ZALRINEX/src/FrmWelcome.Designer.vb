<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWelcome
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWelcome))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PicT = New System.Windows.Forms.PictureBox()
        Me.lblPic = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtOpenPass = New System.Windows.Forms.TextBox()
        Me.ComboUser = New System.Windows.Forms.ComboBox()
        Me.CmdKey = New System.Windows.Forms.PictureBox()
        Me.CmdOK = New System.Windows.Forms.PictureBox()
        Me.lblLink = New System.Windows.Forms.Label()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.lblBiaoti = New System.Windows.Forms.Label()
        Me.PicClose = New System.Windows.Forms.PictureBox()
        CType(Me.PicT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'PicT
        '
        Me.PicT.BackColor = System.Drawing.Color.Transparent
        Me.PicT.Location = New System.Drawing.Point(0, 0)
        Me.PicT.Name = "PicT"
        Me.PicT.Size = New System.Drawing.Size(71, 53)
        Me.PicT.TabIndex = 0
        Me.PicT.TabStop = False
        '
        'lblPic
        '
        Me.lblPic.AutoSize = True
        Me.lblPic.Font = New System.Drawing.Font("楷体", 9.0!)
        Me.lblPic.ForeColor = System.Drawing.Color.Black
        Me.lblPic.Location = New System.Drawing.Point(8, 8)
        Me.lblPic.Name = "lblPic"
        Me.lblPic.Size = New System.Drawing.Size(17, 18)
        Me.lblPic.TabIndex = 1
        Me.lblPic.Text = "."
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'TxtOpenPass
        '
        Me.TxtOpenPass.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.TxtOpenPass.Location = New System.Drawing.Point(97, 79)
        Me.TxtOpenPass.Name = "TxtOpenPass"
        Me.TxtOpenPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TxtOpenPass.Size = New System.Drawing.Size(187, 26)
        Me.TxtOpenPass.TabIndex = 3
        Me.TxtOpenPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtOpenPass, "输入打开密码后 :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "回车,继续进入本软件！" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl_回车,修改现有密码！" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'ComboUser
        '
        Me.ComboUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUser.FormattingEnabled = True
        Me.ComboUser.Location = New System.Drawing.Point(97, 111)
        Me.ComboUser.Name = "ComboUser"
        Me.ComboUser.Size = New System.Drawing.Size(187, 26)
        Me.ComboUser.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ComboUser, "点击选择！")
        '
        'CmdKey
        '
        Me.CmdKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmdKey.Image = CType(resources.GetObject("CmdKey.Image"), System.Drawing.Image)
        Me.CmdKey.Location = New System.Drawing.Point(292, 111)
        Me.CmdKey.Margin = New System.Windows.Forms.Padding(2)
        Me.CmdKey.Name = "CmdKey"
        Me.CmdKey.Size = New System.Drawing.Size(45, 28)
        Me.CmdKey.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CmdKey.TabIndex = 11
        Me.CmdKey.TabStop = False
        Me.ToolTip1.SetToolTip(Me.CmdKey, "修改密码(Ctrl_Enter)...")
        '
        'CmdOK
        '
        Me.CmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdOK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmdOK.Image = CType(resources.GetObject("CmdOK.Image"), System.Drawing.Image)
        Me.CmdOK.Location = New System.Drawing.Point(292, 79)
        Me.CmdOK.Margin = New System.Windows.Forms.Padding(2)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(45, 28)
        Me.CmdOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CmdOK.TabIndex = 12
        Me.CmdOK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.CmdOK, "继续(Enter),进入下一步!")
        '
        'lblLink
        '
        Me.lblLink.AutoSize = True
        Me.lblLink.Location = New System.Drawing.Point(103, 151)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(80, 18)
        Me.lblLink.TabIndex = 13
        Me.lblLink.Text = "www.x.cn"
        Me.ToolTip1.SetToolTip(Me.lblLink, "点击此处打开链接")
        Me.lblLink.Visible = False
        '
        'TxtUser
        '
        Me.TxtUser.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.TxtUser.Location = New System.Drawing.Point(97, 112)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(187, 26)
        Me.TxtUser.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.TxtUser, "在此框内输入登录用户名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.TxtUser.Visible = False
        '
        'lblBiaoti
        '
        Me.lblBiaoti.AutoSize = True
        Me.lblBiaoti.Font = New System.Drawing.Font("黑体", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBiaoti.ForeColor = System.Drawing.Color.White
        Me.lblBiaoti.Location = New System.Drawing.Point(137, 36)
        Me.lblBiaoti.Name = "lblBiaoti"
        Me.lblBiaoti.Size = New System.Drawing.Size(120, 26)
        Me.lblBiaoti.TabIndex = 7
        Me.lblBiaoti.Text = "欢迎使用"
        Me.lblBiaoti.Visible = False
        '
        'PicClose
        '
        Me.PicClose.Location = New System.Drawing.Point(317, 12)
        Me.PicClose.Name = "PicClose"
        Me.PicClose.Size = New System.Drawing.Size(100, 50)
        Me.PicClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicClose.TabIndex = 14
        Me.PicClose.TabStop = False
        Me.PicClose.Visible = False
        '
        'FrmWelcome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(450, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.TxtUser)
        Me.Controls.Add(Me.PicClose)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdKey)
        Me.Controls.Add(Me.ComboUser)
        Me.Controls.Add(Me.lblBiaoti)
        Me.Controls.Add(Me.TxtOpenPass)
        Me.Controls.Add(Me.lblPic)
        Me.Controls.Add(Me.PicT)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Name = "FrmWelcome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        CType(Me.PicT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PicT As System.Windows.Forms.PictureBox
    Friend WithEvents lblPic As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TxtOpenPass As System.Windows.Forms.TextBox
    Friend WithEvents lblBiaoti As System.Windows.Forms.Label
    Friend WithEvents ComboUser As System.Windows.Forms.ComboBox
    Friend WithEvents CmdKey As System.Windows.Forms.PictureBox
    Friend WithEvents CmdOK As System.Windows.Forms.PictureBox
    Friend WithEvents lblLink As System.Windows.Forms.Label
    Friend WithEvents PicClose As System.Windows.Forms.PictureBox
    Friend WithEvents TxtUser As System.Windows.Forms.TextBox
End Class
