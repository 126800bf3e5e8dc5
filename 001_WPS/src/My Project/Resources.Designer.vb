Namespace My.Resources
    '程序的资源(My Project\Resources.resx)
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("WPS封装机.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property bo() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("bo")
            End Get
        End Property

        Friend ReadOnly Property Alarm() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Alarm")
            End Get
        End Property

        Friend ReadOnly Property ding() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("ding")
            End Get
        End Property

        Friend ReadOnly Property buy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buy"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property myface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("myface"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
