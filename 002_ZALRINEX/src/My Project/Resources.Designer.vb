Namespace My.Resources
    '程序的资源(My Project\Resources.resx)
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ZALRINEX.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property gong() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("gong")
            End Get
        End Property

        Friend ReadOnly Property PicClose() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PicClose"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PicQues() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PicQues"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
