' Stores small settings under a per-user registry key, switches Excel or WPS COM add-ins on and
' off, detects WPS Spreadsheets, and checks an expiry date read from a remote page. ReadSubKey,
' WriteSubKey and DelSubKey all use the same HKCU key, so a value WriteSubKey writes is the one
' the other two read or remove. EnableTrust builds the Excel Security key for a given Office
' version and sets one DWORD there. In webnet, GetWebPage fetches text with a two-second timeout
' and YourJQMInRemote parses a date from it; failures come back as strings starting with "Err:"
' rather than as exceptions.
Imports Microsoft.Win32

Module M_Zcb
    Friend MelsaRoVer_Fri As String       '封装机的版本号，如 V1.31

    '信任宏
    Public Sub EnableTrust(ByVal V As String, officeVersion As String)
        ' 设置注册表路径
        Dim registryPath As String = "Software\Microsoft\Office\" & officeVersion & "\Excel\Security"

        ' 获取当前用户的注册表子键
        Dim regKey As RegistryKey = Registry.CurrentUser

        Dim currentPath As String = ""

        ' 遍历每个层级，如果不存在则创建
        For Each subKeyName As String In registryPath.Split("\"c)
            ' Empty segments, such as those from doubled backslashes, are skipped.
            If Not String.IsNullOrEmpty(subKeyName) Then
                currentPath &= If(String.IsNullOrEmpty(currentPath), subKeyName, "\" & subKeyName)
                If regKey.OpenSubKey(currentPath) Is Nothing Then
                    regKey = regKey.CreateSubKey(subKeyName)
                Else
                    regKey = regKey.OpenSubKey(currentPath, True)
                End If
            End If
        Next

        ' 设置注册表值
        If regKey IsNot Nothing Then
            ' SetValue converts the string "1" to the DWORD 1.
            regKey.SetValue(V, "1", RegistryValueKind.DWord)
            ' When no subkey was reached, regKey is still the shared HKCU root, which is left
            ' open.
            If regKey.Name <> "HKEY_CURRENT_USER" Then
                regKey.Close()
            End If
        End If
    End Sub

    Public Function ReadSubKey(ByVal V As String) As String
        ' If the key is missing, OpenSubKey gives Nothing, GetValue raises, and the function
        ' returns Nothing.
        On Error Resume Next
        ReadSubKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\MelsaRo_New").GetValue(V)
    End Function

    Public Sub DelSubKey(ByVal V As String)
        Try
            Dim youkey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\MelsaRo_New", True)

            If youkey IsNot Nothing Then
                ' DeleteValue throws when the value does not exist; the empty Catch ignores that.
                youkey.DeleteValue(V)
            End If
        Catch es As Exception
        End Try
    End Sub

    Public Sub WriteSubKey(ByVal V As String, ByVal V1 As String)
        Dim HKLM As Microsoft.Win32.RegistryKey
        Dim myKey As Microsoft.Win32.RegistryKey
        HKLM = Registry.CurrentUser
        ' CreateSubKey opens the key writable or creates it, so the first write works on a machine
        ' that has no key yet.
        myKey = HKLM.CreateSubKey("SOFTWARE\MelsaRo_New")
        myKey.SetValue(V, V1)
    End Sub

    ''' <summary>
    ''' Tries Excel, then WPS. For each one that can be created, it sets Connect on the first add-in
    ''' whose Description equals aNM. A program that is not installed makes CreateObject throw, and
    ''' that program is skipped.
    ''' </summary>
    Sub LoadAddin(aNM As String, tf As Boolean)
        Dim appList() As String = New String() {"Excel.Application", "KET.Application"}
        For Each appName As String In appList
            Try
                Dim objApp = CreateObject(appName)
                For Each objAI In objApp.Application.COMAddIns
                    If objAI.Description = aNM Then
                        objAI.Connect = tf
                        Exit For
                    End If
                Next
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
            Catch ex As Exception
            End Try
        Next
    End Sub


    Public Function IsWPSInstalled() As Boolean
        Try
            Dim xlApp As Object
            ' WPS counts as installed only if its COM ProgID can be created.
            xlApp = CreateObject("KET.Application")
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function IsWPSInstalled2() As Boolean
        ' 检查WPS安装注册表项
        Dim wpsKeys As String() = {
            "SOFTWARE\WOW6432Node\Kingsoft\Office", ' 适用于64位系统中的32位WPS
            "SOFTWARE\Kingsoft\Office",             ' 适用于32位系统中的WPS或64位WPS
            "SOFTWARE\Kingsoft\WPS Office"          ' 适用于某些特定安装的WPS
        }

        ' Returns True at the first HKLM key found; only whether the key exists is checked.
        For Each keyPath As String In wpsKeys
            Using subKey As RegistryKey = Registry.LocalMachine.OpenSubKey(keyPath)
                If subKey IsNot Nothing Then
                    Return True
                End If
            End Using
        Next

        Return False
    End Function
End Module

Public Class webnet

    Public Shared Function GetRandomSeedbyGuid() As Integer
        ' Seeding from a GUID hash keeps two Random objects made in the same clock tick from
        ' giving the same sequence.
        Return Guid.NewGuid().GetHashCode()
    End Function

    Public Shared Function GetWebPage(url As String) As String
        '请求地址
        Dim resp As String = String.Empty
        Dim http As Net.HttpWebRequest = Net.WebRequest.Create(url)
        http.Method = "GET"
        ' Timeout is in milliseconds, so 2000 means two seconds.
        http.Timeout = 2000
        Try
            Using HttpWResp As Net.HttpWebResponse = http.GetResponse()
                ' The body is decoded as GB2312 whatever charset the response declares.
                Using sr As IO.StreamReader = New IO.StreamReader(HttpWResp.GetResponseStream, System.Text.Encoding.GetEncoding("GB2312"))
                    resp = sr.ReadToEnd()
                End Using
            End Using
        Catch ex As Net.WebException
            '超过2秒
            If ex.Status = Net.WebExceptionStatus.Timeout Then
                resp = "Err:请求超时"
            Else
                resp = "Err:" & ex.Message
            End If
        End Try
        Return resp
    End Function

    Shared Function YourJQMInRemote(maker As String) As String
        Dim Reply, NumStr As String
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable().Equals(True) Then
            Dim Y As New Random(webnet.GetRandomSeedbyGuid())
            ' Next's upper bound is exclusive, so rNum runs from 100001 to 999998 and the URL
            ' changes on each request.
            Dim XLH As String = "http://www.license-server.example/user/REG/seek.asp?XLH=" & maker & "&rNum=" & Y.Next(100001, 999999).ToString
            Reply = webnet.GetWebPage(XLH)
            ' An "Err:" reply from GetWebPage is a single line, so it fails the length test and
            ' gives "Err:OutTime".
            Dim result As String() = Reply.Split(vbCr)
            If result.Length > 11 Then
                Reply = result(8).Replace("过期时间", "").Replace("<BR/>", "")
                ' Drops the first character, such as the line feed left over after splitting a
                ' CR-LF reply on CR.
                NumStr = Mid(Reply, 2)
                If IsDate(NumStr) = True Then
                    ' A negative difference in seconds means the expiry time has already passed.
                    If DateDiff(DateInterval.Second, Now, CDate(NumStr)) < 0 Then
                        Return "Err:已过期" & NumStr
                    Else
                        Return NumStr
                    End If
                Else
                    Return "Err:并非日期"
                End If
            Else
                Return "Err:OutTime"
            End If
        Else
            Return "Err:尚未联网"
        End If
    End Function

    Shared Function IsNetworkAvailable() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

End Class
