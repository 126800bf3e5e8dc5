''' <summary>
''' Environment dialog whose load step copies FrmMain's caption into its tooltip title.
''' </summary>
Public Class FrmEnviron
    Private Sub FrmEnviron_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.ToolTipTitle = FrmMain.Text
    End Sub
End Class
