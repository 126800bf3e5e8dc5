<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmU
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicLeft = New System.Windows.Forms.PictureBox()
        Me.CmdMake = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdGo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblJD = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicLeft)
        Me.GroupBox1.Location = New System.Drawing.Point(11, -3)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(477, 725)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PicLeft
        '
        Me.PicLeft.Location = New System.Drawing.Point(8, 16)
        Me.PicLeft.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PicLeft.Name = "PicLeft"
        Me.PicLeft.Size = New System.Drawing.Size(461, 699)
        Me.PicLeft.TabIndex = 0
        Me.PicLeft.TabStop = False
        '
        'CmdMake
        '
        Me.CmdMake.Font = New System.Drawing.Font("黑体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CmdMake.Location = New System.Drawing.Point(948, 631)
        Me.CmdMake.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdMake.Name = "CmdMake"
        Me.CmdMake.Size = New System.Drawing.Size(195, 79)
        Me.CmdMake.TabIndex = 0
        Me.CmdMake.Text = "制作(&M)"
        Me.ToolTip1.SetToolTip(Me.CmdMake, "开始制作！")
        Me.CmdMake.UseVisualStyleBackColor = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'CmdGo
        '
        Me.CmdGo.Location = New System.Drawing.Point(756, 629)
        Me.CmdGo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdGo.Name = "CmdGo"
        Me.CmdGo.Size = New System.Drawing.Size(184, 80)
        Me.CmdGo.TabIndex = 4
        Me.CmdGo.Text = "转去(&G)"
        Me.ToolTip1.SetToolTip(Me.CmdGo, "去U盘")
        Me.CmdGo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("黑体", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(507, 27)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(511, 33)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "请选择一个U盘，然后点击【制作】"
        '
        'lblJD
        '
        Me.lblJD.Location = New System.Drawing.Point(508, 475)
        Me.lblJD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblJD.Name = "lblJD"
        Me.lblJD.Size = New System.Drawing.Size(635, 152)
        Me.lblJD.TabIndex = 3
        Me.lblJD.Text = "."
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(512, 81)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(629, 388)
        Me.ListBox1.TabIndex = 3
        '
        'FrmU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1171, 725)
        Me.Controls.Add(Me.CmdGo)
        Me.Controls.Add(Me.lblJD)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdMake)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "U盘制作"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdMake As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblJD As System.Windows.Forms.Label
    Friend WithEvents PicLeft As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents CmdGo As System.Windows.Forms.Button
End Class
