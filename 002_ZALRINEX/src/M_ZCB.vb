' Reads, writes and deletes string values under one fixed key in the current user's registry hive,
' and tests whether a COM class can be created. Reads and single-value deletes swallow errors,
' while writes and tree deletion let exceptions reach the caller.
Imports Microsoft.Win32


Module M_ZCB
    '从注册表中读取 
    Public Function getSubKey(ByVal V As String) As String
        On Error Resume Next
        ' When the key is absent, OpenSubKey yields Nothing and GetValue fails; On Error Resume
        ' Next then leaves SubKey as Nothing, which is what gets returned.
        Dim SubKey As String = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\ExcelFZJ_New").GetValue(V)
        Return SubKey
    End Function
    Sub DelSubKey(ByVal V As String)
        Try
            Dim Key As RegistryKey
            Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ExcelFZJ_New", True)
            ' DeleteValue throws when the name is absent, and the empty Catch turns that into a
            ' no-op.
            If Not Key Is Nothing Then Key.DeleteValue(V)
        Catch ex As Exception
        End Try
    End Sub
    Sub addSubKey(ByVal V As String, ByVal V1 As String)
        Dim RegKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim My_Key As RegistryKey
        ' CreateSubKey opens the key or creates it, so the first write also works.
        My_Key = RegKey.CreateSubKey("SOFTWARE\ExcelFZJ_New")
        My_Key.SetValue(V, V1)
    End Sub
    Sub DelTreeKey()
        Dim RegKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        RegKey = Microsoft.Win32.Registry.CurrentUser
        ' Throws if the key does not exist, since nothing here catches it.
        RegKey.DeleteSubKeyTree("SOFTWARE\ExcelFZJ_New")
    End Sub
    Sub DelTreeKey2()
        Dim RegKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        RegKey = Microsoft.Win32.Registry.CurrentUser
    End Sub
    Sub DelTreeKey_eGogo()
        Dim RegKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        RegKey = Microsoft.Win32.Registry.CurrentUser
    End Sub
    Function IsWPSInstalled() As Boolean
        Try
            ' This succeeds only when the ProgID is registered; the object is released at once
            ' because only whether it can be created matters.
            Dim m_obj As [Object] = CreateObject("KET.Application", "")
            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_obj)
            Return True
        Catch
            Return False
        End Try
    End Function
End Module
