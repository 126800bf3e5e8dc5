Namespace My.Resources
    '程序的资源：占位文件作为清单资源嵌入 (ZALRINEX.vbproj)
    Friend Module Resources
        Friend ReadOnly Property gong() As Global.System.IO.Stream
            Get
                Return GetType(Resources).Assembly.GetManifestResourceStream("gong")
            End Get
        End Property

        Friend ReadOnly Property PicClose() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("blank.png"))
            End Get
        End Property

        Friend ReadOnly Property PicQues() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("blank.png"))
            End Get
        End Property
    End Module
End Namespace
