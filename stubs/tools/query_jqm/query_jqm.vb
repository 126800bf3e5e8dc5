' Stands in for tools\query_jqm.exe, the machine-code query tool that FrmZC copies to the desktop
' for a user to run: prints this machine's code as M_Sub.GetHarddiskSn makes it (the serial number
' of volume C:\, 0 where there is no kernel32).
Module QueryJqm
    Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Long, ByVal lpMaximumComponentLength As Integer, ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    Sub Main()
        Dim serial As Long
        Try
            GetVolumeInformation("C:\", New String(vbNullChar, 255), 256, serial, Nothing, Nothing, New String(vbNullChar, 255), 256)
        Catch ex As DllNotFoundException
        End Try
        Console.WriteLine("Machine No: " & Left(CStr(serial), 12).Replace("!", "").Replace("\", "").Replace("/", ""))
    End Sub
End Module
