<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBuy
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
        Me.PicBuy = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblQQ = New System.Windows.Forms.Label()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PicBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicBuy
        '
        Me.PicBuy.Location = New System.Drawing.Point(12, 9)
        Me.PicBuy.Name = "PicBuy"
        Me.PicBuy.Size = New System.Drawing.Size(625, 450)
        Me.PicBuy.TabIndex = 0
        Me.PicBuy.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBuy, "手机扫码")
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'lblQQ
        '
        Me.lblQQ.AutoSize = True
        Me.lblQQ.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.lblQQ.Location = New System.Drawing.Point(643, 439)
        Me.lblQQ.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQQ.Name = "lblQQ"
        Me.lblQQ.Size = New System.Drawing.Size(116, 18)
        Me.lblQQ.TabIndex = 18
        Me.lblQQ.Text = "QQ100000001"
        Me.ToolTip1.SetToolTip(Me.lblQQ, "直接联系客服QQ!")
        '
        'lblJQM
        '
        Me.lblJQM.AutoSize = True
        Me.lblJQM.Font = New System.Drawing.Font("黑体", 8.0!)
        Me.lblJQM.Location = New System.Drawing.Point(643, 412)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(56, 16)
        Me.lblJQM.TabIndex = 17
        Me.lblJQM.Text = "123456"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击复制机器码")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("黑体", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(643, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 144)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "WPS封装机分为硬盘版本和U盘版本。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "您可以以不到两个硬盘版本的价格获取到在任意台电脑上可" & _
    "插可用的U版。"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("黑体", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(642, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 101)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "——支持直接扫码支付" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    （无需添加好友）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "支付成功后，请将机器码发给我们！"
        '
        'FrmBuy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 466)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblQQ)
        Me.Controls.Add(Me.lblJQM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PicBuy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBuy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "直接扫码"
        Me.TopMost = True
        CType(Me.PicBuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicBuy As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblQQ As System.Windows.Forms.Label
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
