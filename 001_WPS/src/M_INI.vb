''' <summary>
''' 20221004 创建的函数
''' </summary>
Friend Module M_INI

    ''' <summary>
    ''' Reads one key from an INI section into the StringBuilder, copying at most nSize characters,
    ''' and returns how many were copied.
    ''' </summary>
    Friend Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileString" _
(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
    Friend Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileString" _
    (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Boolean

    ''' <summary>
    ''' 获取INI文件的参数
    ''' </summary>
    ''' <param name="key">传入的KEY值</param>
    ''' <param name="ML">INI文件set.ini的所在路径</param>
    Public Function getSubKey(key As String, Optional ML As String = "") As String
        If ML.Length = 0 Then ML = M_Sub.curEXEPath_Fri
        Dim RVal As String = ""
        ' The 255 capacity matches the nSize passed below, so longer stored values come back
        ' truncated.
        Dim beVal As New System.Text.StringBuilder(255)
        Try
            ' The returned count is ignored; a missing key leaves the buffer holding only the
            ' default.
            GetPrivateProfileString("ExcelFZJ_JS", key, RVal, beVal, 255, System.IO.Path.Combine(ML, "set.ini"))
        Catch ex As EntryPointNotFoundException   '没有 kernel32 的 INI 函数时读 stubs 的替身
            ' Same section, key, buffer and file, so either path fills beVal identically.
            PrivateProfile.GetPrivateProfileString("ExcelFZJ_JS", key, RVal, beVal, 255, System.IO.Path.Combine(ML, "set.ini"))
        End Try
        ' An empty buffer returns the default passed in, so a missing key and an empty value give
        ' the same result.
        If beVal.Length = 0 Then Return RVal Else Return beVal.ToString
    End Function


    ''' <summary>
    ''' 写入INI文件的参数
    ''' </summary>
    ''' <param name="key">写入的KEY </param>
    ''' <param name="value">写入的VALUE</param>
    ''' <param name="ML">INI所在路径</param>
    Public Sub addSubKey(key As String, value As String, Optional ML As String = "")
        Try
            If ML.Length = 0 Then ML = M_Sub.curEXEPath_Fri
            ' The Boolean result is ignored, so a failed write raises nothing.
            WritePrivateProfileString("ExcelFZJ_JS", key, value, System.IO.Path.Combine(ML, "set.ini"))
        Catch ex As EntryPointNotFoundException   '没有 kernel32 的 INI 函数时由 stubs 的替身保存
            PrivateProfile.WritePrivateProfileString("ExcelFZJ_JS", key, value, System.IO.Path.Combine(ML, "set.ini"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
