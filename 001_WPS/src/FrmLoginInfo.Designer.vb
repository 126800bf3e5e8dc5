<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLoginInfo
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtLoginName = New System.Windows.Forms.TextBox()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSheetNo = New System.Windows.Forms.Label()
        Me.lblMySheetNo = New System.Windows.Forms.Label()
        Me.lblMySheetVisible = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1063, 769)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.lblMySheetVisible)
        Me.TabPage1.Controls.Add(Me.lblMySheetNo)
        Me.TabPage1.Controls.Add(Me.lblSheetNo)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TxtLoginName)
        Me.TabPage1.Controls.Add(Me.TxtUser)
        Me.TabPage1.Controls.Add(Me.CmdSave)
        Me.TabPage1.Location = New System.Drawing.Point(8, 39)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1047, 722)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "逐笔录入"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(59, 243)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 37
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(937, 441)
        Me.DataGridView1.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(490, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "在下表勾选此用户可以看到的工作表的序号："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(55, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 24)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "此用户的登录密码："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "登录用户名："
        '
        'TxtLoginName
        '
        Me.TxtLoginName.Location = New System.Drawing.Point(285, 85)
        Me.TxtLoginName.Name = "TxtLoginName"
        Me.TxtLoginName.Size = New System.Drawing.Size(449, 35)
        Me.TxtLoginName.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TxtLoginName, "在这里填入一个登录用户名(不可以有空格和竖号|)")
        '
        'TxtUser
        '
        Me.TxtUser.Location = New System.Drawing.Point(285, 140)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(338, 35)
        Me.TxtUser.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtUser, "填入该登录用户的登录密码" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(不可以有空格和竖号|，限15个字符以内)")
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("黑体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(819, 30)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(177, 73)
        Me.CmdSave.TabIndex = 3
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(8, 39)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1035, 722)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "批量导入"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(8, 39)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1035, 722)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "批量制作"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblSheetNo
        '
        Me.lblSheetNo.AutoSize = True
        Me.lblSheetNo.Location = New System.Drawing.Point(55, 37)
        Me.lblSheetNo.Name = "lblSheetNo"
        Me.lblSheetNo.Size = New System.Drawing.Size(154, 24)
        Me.lblSheetNo.TabIndex = 9
        Me.lblSheetNo.Text = "工作表序号："
        '
        'lblMySheetNo
        '
        Me.lblMySheetNo.AutoSize = True
        Me.lblMySheetNo.Font = New System.Drawing.Font("黑体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMySheetNo.Location = New System.Drawing.Point(279, 30)
        Me.lblMySheetNo.Name = "lblMySheetNo"
        Me.lblMySheetNo.Size = New System.Drawing.Size(32, 33)
        Me.lblMySheetNo.TabIndex = 10
        Me.lblMySheetNo.Text = "1"
        '
        'lblMySheetVisible
        '
        Me.lblMySheetVisible.AutoSize = True
        Me.lblMySheetVisible.Location = New System.Drawing.Point(344, 37)
        Me.lblMySheetVisible.Name = "lblMySheetVisible"
        Me.lblMySheetVisible.Size = New System.Drawing.Size(58, 24)
        Me.lblMySheetVisible.TabIndex = 11
        Me.lblMySheetVisible.Text = "可见"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(708, 193)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(288, 44)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "恢复工作表默认可见状态"
        Me.ToolTip1.SetToolTip(Me.Button2, "将恢复勾选到第3列显示的状态")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FrmLoginInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1066, 772)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "FrmLoginInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "用户登录信息记录窗"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents TxtUser As System.Windows.Forms.TextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMySheetNo As System.Windows.Forms.Label
    Friend WithEvents lblSheetNo As System.Windows.Forms.Label
    Friend WithEvents lblMySheetVisible As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
