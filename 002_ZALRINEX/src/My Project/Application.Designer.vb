Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZALRINEX.FrmZALRINEX
        End Sub
    End Class
End Namespace
