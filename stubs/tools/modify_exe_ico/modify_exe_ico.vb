' Stands in for tools\modify_exe_ico.exe, which FrmMain.ModifyZALRINEX_Ico runs as
' `modify_exe_ico.exe "<exe>" --set-icon "<ico>"` to put an icon into an exe. This one checks the
' arguments, that both files exist and that the icon has an .ico header, then prints "OK" and
' leaves the exe as it is: it edits no Windows resources.
Imports System.IO

Module ModifyExeIco
    Function Main(args As String()) As Integer
        Dim err As String = Nothing
        If args.Length <> 3 OrElse args(1) <> "--set-icon" Then
            err = "usage: modify_exe_ico.exe ""<exe>"" --set-icon ""<ico>"""
        ElseIf Not File.Exists(args(0)) Then
            err = "exe not found: " & args(0)
        ElseIf Not File.Exists(args(2)) Then
            err = "icon not found: " & args(2)
        Else
            Dim head(3) As Byte
            Using f = File.OpenRead(args(2)) : f.Read(head, 0, 4) : End Using
            If head(0) <> 0 OrElse head(1) <> 0 OrElse head(2) <> 1 OrElse head(3) <> 0 Then err = "not an .ico file: " & args(2)
        End If
        If err Is Nothing Then Console.WriteLine("OK: icon of " & args(0) & " left unchanged (stand-in)") : Return 0
        Console.Error.WriteLine("Err: " & err)
        Return 1
    End Function
End Module
