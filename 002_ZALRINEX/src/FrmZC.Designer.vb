<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmZC))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtZCM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CmdGo = New System.Windows.Forms.Button()
        Me.lblJQM_Tip = New System.Windows.Forms.Label()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CmdGoGo = New System.Windows.Forms.Button()
        Me.PicLogin = New System.Windows.Forms.PictureBox()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(272, 517)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(172, 67)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "注册(&R)"
        Me.ToolTip1.SetToolTip(Me.Button1, "注册本软件！")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "机器码："
        '
        'TxtZCM
        '
        Me.TxtZCM.Location = New System.Drawing.Point(111, 79)
        Me.TxtZCM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtZCM.Multiline = True
        Me.TxtZCM.Name = "TxtZCM"
        Me.TxtZCM.Size = New System.Drawing.Size(871, 428)
        Me.TxtZCM.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "注册码："
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(111, 517)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(155, 67)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "退出(&Q)"
        Me.ToolTip1.SetToolTip(Me.Button2, "退出本软件！")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 4)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1031, 644)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CmdGo)
        Me.TabPage1.Controls.Add(Me.lblJQM_Tip)
        Me.TabPage1.Controls.Add(Me.lblTip)
        Me.TabPage1.Location = New System.Drawing.Point(8, 39)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1015, 597)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "提示"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CmdGo
        '
        Me.CmdGo.ForeColor = System.Drawing.Color.Green
        Me.CmdGo.Location = New System.Drawing.Point(815, 520)
        Me.CmdGo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdGo.Name = "CmdGo"
        Me.CmdGo.Size = New System.Drawing.Size(172, 67)
        Me.CmdGo.TabIndex = 9
        Me.CmdGo.Text = "继续(&G)>>"
        Me.ToolTip1.SetToolTip(Me.CmdGo, "点此继续打开..")
        Me.CmdGo.UseVisualStyleBackColor = True
        '
        'lblJQM_Tip
        '
        Me.lblJQM_Tip.Font = New System.Drawing.Font("黑体", 8.0!)
        Me.lblJQM_Tip.ForeColor = System.Drawing.Color.Green
        Me.lblJQM_Tip.Location = New System.Drawing.Point(25, 523)
        Me.lblJQM_Tip.Name = "lblJQM_Tip"
        Me.lblJQM_Tip.Size = New System.Drawing.Size(468, 45)
        Me.lblJQM_Tip.TabIndex = 8
        Me.lblJQM_Tip.Text = "JQM"
        Me.ToolTip1.SetToolTip(Me.lblJQM_Tip, "点击这里复制机器码")
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTip.Location = New System.Drawing.Point(29, 27)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(958, 481)
        Me.lblTip.TabIndex = 7
        Me.lblTip.Text = "提示"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CmdGoGo)
        Me.TabPage2.Controls.Add(Me.PicLogin)
        Me.TabPage2.Controls.Add(Me.lblJQM)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.TxtZCM)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(8, 39)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(1015, 597)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "注册"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CmdGoGo
        '
        Me.CmdGoGo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CmdGoGo.ForeColor = System.Drawing.Color.Green
        Me.CmdGoGo.Location = New System.Drawing.Point(811, 517)
        Me.CmdGoGo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdGoGo.Name = "CmdGoGo"
        Me.CmdGoGo.Size = New System.Drawing.Size(172, 67)
        Me.CmdGoGo.TabIndex = 18
        Me.CmdGoGo.Text = "继续(&G)>>"
        Me.ToolTip1.SetToolTip(Me.CmdGoGo, "点此继续打开..")
        Me.CmdGoGo.UseVisualStyleBackColor = True
        '
        'PicLogin
        '
        Me.PicLogin.Image = CType(resources.GetObject("PicLogin.Image"), System.Drawing.Image)
        Me.PicLogin.Location = New System.Drawing.Point(64, 109)
        Me.PicLogin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PicLogin.Name = "PicLogin"
        Me.PicLogin.Size = New System.Drawing.Size(40, 36)
        Me.PicLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogin.TabIndex = 17
        Me.PicLogin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLogin, "贴入注册码")
        '
        'lblJQM
        '
        Me.lblJQM.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.lblJQM.Location = New System.Drawing.Point(111, 23)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(872, 45)
        Me.lblJQM.TabIndex = 7
        Me.lblJQM.Text = "JQM"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击这里复制机器码")
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'FrmZC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1031, 652)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmZC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmZC"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtZCM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogin As System.Windows.Forms.PictureBox
    Friend WithEvents lblJQM_Tip As System.Windows.Forms.Label
    Friend WithEvents CmdGo As System.Windows.Forms.Button
    Friend WithEvents CmdGoGo As System.Windows.Forms.Button
End Class
