' Stands in for UnInsExcel2Exe.exe, which FrmMain's 启用Excel快捷工具 menu runs with -1 to
' enable or -0 to disable the packager's quick-tool add-in in Excel/WPS. There is no Excel here:
' this one only checks the switch and says what it would do.
Module UnInsExcel2Exe
    Function Main(args As String()) As Integer
        If args.Length = 1 AndAlso (args(0) = "-0" OrElse args(0) = "-1") Then
            Console.WriteLine("OK: quick tool " & If(args(0) = "-1", "enabled", "disabled") & " (stand-in, no Excel add-in changed)")
            Return 0
        End If
        Console.Error.WriteLine("usage: UnInsExcel2Exe.exe -0|-1")
        Return 1
    End Function
End Module
