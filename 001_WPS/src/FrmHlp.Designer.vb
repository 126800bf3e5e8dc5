<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHlp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHlp))
        Me.CmdFZJ = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblQQ = New System.Windows.Forms.Label()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DVVer = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicVideo = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DVVer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdFZJ
        '
        Me.CmdFZJ.Font = New System.Drawing.Font("黑体", 10.0!)
        Me.CmdFZJ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdFZJ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdFZJ.Location = New System.Drawing.Point(936, 645)
        Me.CmdFZJ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdFZJ.Name = "CmdFZJ"
        Me.CmdFZJ.Size = New System.Drawing.Size(197, 64)
        Me.CmdFZJ.TabIndex = 22
        Me.CmdFZJ.Text = "确定(&O)"
        Me.ToolTip1.SetToolTip(Me.CmdFZJ, "知道了。")
        Me.CmdFZJ.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(20, 17)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(1121, 557)
        Me.TextBox1.TabIndex = 23
        '
        'lblQQ
        '
        Me.lblQQ.AutoSize = True
        Me.lblQQ.Location = New System.Drawing.Point(303, 645)
        Me.lblQQ.Name = "lblQQ"
        Me.lblQQ.Size = New System.Drawing.Size(166, 24)
        Me.lblQQ.TabIndex = 26
        Me.lblQQ.Text = "QQ:10000001"
        Me.ToolTip1.SetToolTip(Me.lblQQ, "直接联系客服QQ！")
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.BackColor = System.Drawing.SystemColors.Window
        Me.lblUrl.Location = New System.Drawing.Point(303, 673)
        Me.lblUrl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(202, 24)
        Me.lblUrl.TabIndex = 25
        Me.lblUrl.Text = "www.product-site.example"
        Me.ToolTip1.SetToolTip(Me.lblUrl, "点击访问官网！")
        '
        'lblJQM
        '
        Me.lblJQM.Location = New System.Drawing.Point(16, 645)
        Me.lblJQM.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(237, 52)
        Me.lblJQM.TabIndex = 24
        Me.lblJQM.Text = "123456"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击复制机器码")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 7)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1161, 627)
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Location = New System.Drawing.Point(8, 39)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1145, 580)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "软件简介"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.DVVer)
        Me.TabPage3.Location = New System.Drawing.Point(8, 39)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1145, 580)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "版本功能"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(788, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "本软件拥有3个子版本，可安装于硬盘和U盘上，实现一机一码："
        '
        'DVVer
        '
        Me.DVVer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DVVer.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DVVer.Location = New System.Drawing.Point(19, 49)
        Me.DVVer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DVVer.Name = "DVVer"
        Me.DVVer.RowTemplate.Height = 30
        Me.DVVer.Size = New System.Drawing.Size(1107, 513)
        Me.DVVer.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Location = New System.Drawing.Point(8, 39)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(1145, 580)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "推荐"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1104, 59)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "推荐本软件的姐妹作《Excel封装机》，为您增加更多选择，该软件拥有8个子版本和更具区隔性的实惠价格。与本软件的主要区别列示如下表："
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView1.Location = New System.Drawing.Point(25, 83)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 30
        Me.DataGridView1.Size = New System.Drawing.Size(1100, 481)
        Me.DataGridView1.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'PicVideo
        '
        Me.PicVideo.Image = CType(resources.GetObject("PicVideo.Image"), System.Drawing.Image)
        Me.PicVideo.Location = New System.Drawing.Point(240, 645)
        Me.PicVideo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PicVideo.Name = "PicVideo"
        Me.PicVideo.Size = New System.Drawing.Size(56, 52)
        Me.PicVideo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVideo.TabIndex = 37
        Me.PicVideo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicVideo, "学习视频教程！")
        '
        'FrmHlp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1171, 725)
        Me.Controls.Add(Me.PicVideo)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblQQ)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.lblJQM)
        Me.Controls.Add(Me.CmdFZJ)
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmHlp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FrmHlp"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DVVer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdFZJ As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblQQ As System.Windows.Forms.Label
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DVVer As System.Windows.Forms.DataGridView
    Friend WithEvents PicVideo As System.Windows.Forms.PictureBox
End Class
