<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExit
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdNoSave = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.Location = New System.Drawing.Point(12, 12)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(360, 90)
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(40, 110)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(95, 28)
        Me.CmdSave.Text = "保存(&S)"
        '
        'CmdNoSave
        '
        Me.CmdNoSave.Location = New System.Drawing.Point(145, 110)
        Me.CmdNoSave.Name = "CmdNoSave"
        Me.CmdNoSave.Size = New System.Drawing.Size(95, 28)
        Me.CmdNoSave.Text = "不保存(&N)"
        '
        'CmdCancel
        '
        Me.CmdCancel.Location = New System.Drawing.Point(250, 110)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(95, 28)
        Me.CmdCancel.Text = "取消"
        '
        'FrmExit
        '
        Me.ClientSize = New System.Drawing.Size(384, 150)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdNoSave)
        Me.Controls.Add(Me.CmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdNoSave As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
End Class
