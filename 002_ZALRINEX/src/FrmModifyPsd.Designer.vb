<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmModifyPsd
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
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.TxtOpenPass = New System.Windows.Forms.TextBox()
        Me.TxtOpenPass2 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblBiaoti = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CmdOK
        '
        Me.CmdOK.Location = New System.Drawing.Point(221, 79)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(150, 58)
        Me.CmdOK.TabIndex = 7
        Me.CmdOK.Text = "确定(&O)"
        Me.ToolTip1.SetToolTip(Me.CmdOK, "确定将旧密码修改为新密码！")
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'TxtOpenPass
        '
        Me.TxtOpenPass.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.TxtOpenPass.Location = New System.Drawing.Point(66, 79)
        Me.TxtOpenPass.Name = "TxtOpenPass"
        Me.TxtOpenPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TxtOpenPass.Size = New System.Drawing.Size(149, 26)
        Me.TxtOpenPass.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TxtOpenPass, "请输入新密码！")
        '
        'TxtOpenPass2
        '
        Me.TxtOpenPass2.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.TxtOpenPass2.Location = New System.Drawing.Point(66, 111)
        Me.TxtOpenPass2.Name = "TxtOpenPass2"
        Me.TxtOpenPass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TxtOpenPass2.Size = New System.Drawing.Size(149, 26)
        Me.TxtOpenPass2.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TxtOpenPass2, "请再输入一次新密码")
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Location = New System.Drawing.Point(245, 73)
        Me.lblResult.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(62, 18)
        Me.lblResult.TabIndex = 9
        Me.lblResult.Text = "Label1"
        Me.lblResult.Visible = False
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(245, 96)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(62, 18)
        Me.lblUser.TabIndex = 10
        Me.lblUser.Text = "Label1"
        Me.lblUser.Visible = False
        '
        'lblBiaoti
        '
        Me.lblBiaoti.AutoSize = True
        Me.lblBiaoti.Font = New System.Drawing.Font("黑体", 12.0!)
        Me.lblBiaoti.ForeColor = System.Drawing.Color.White
        Me.lblBiaoti.Location = New System.Drawing.Point(43, 21)
        Me.lblBiaoti.Name = "lblBiaoti"
        Me.lblBiaoti.Size = New System.Drawing.Size(106, 24)
        Me.lblBiaoti.TabIndex = 11
        Me.lblBiaoti.Text = "欢迎使用"
        '
        'FrmModifyPsd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 168)
        Me.Controls.Add(Me.lblBiaoti)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.TxtOpenPass2)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.TxtOpenPass)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmModifyPsd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "修改密码"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents TxtOpenPass As System.Windows.Forms.TextBox
    Friend WithEvents TxtOpenPass2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblBiaoti As System.Windows.Forms.Label
End Class
