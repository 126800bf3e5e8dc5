' Provides a single-instance check built on a named mutex and a small web client that asks a
' remote server for a licence expiry date. YourJQMInRemote checks connectivity, builds a query
' URL, fetches it through GetWebPage, and then parses one line of the reply as a date. Failures
' travel as strings starting with "Err:" rather than as exceptions, so callers must test for that
' prefix.
Imports System
Imports System.Threading
Imports System.Net
Imports System.IO


Public Class SingleInstanceInSameDirectory

    Public Sub New()
    End Sub


    ''' <summary>
    ''' This is not an interpolated string, so the name is the same fixed text in every process.
    ''' </summary>
    Private Shared ReadOnly _mutexName As String = "Local\{{Process-{Process.GetCurrentProcess().Id}-{Path.GetFullPath(Application.ExecutablePath)}}"


    Public Shared Function EnsureSingleInstanceInSameDirectory() As Boolean

        Dim appMutex As Mutex = Nothing
        Dim createdNew As Boolean = False

        Try

            ' Requests initial ownership; createdNew is True only if no mutex of that name
            ' existed, so a later instance sees False and closes its handle below.
            appMutex = New Mutex(True, _mutexName, createdNew)

        Catch eException As WaitHandleCannotBeOpenedException

            ' Thrown when the name exists but cannot be opened, and treated the same as another
            ' instance being present.
            Return False

        End Try

        If Not createdNew Then

            appMutex.Close()

            Return False

        End If

        Return True

    End Function

End Class

Public Class webnet
    Public Shared Function GetRandomSeedbyGuid() As Integer
        Return System.Guid.NewGuid().GetHashCode()
    End Function

    Public Shared Function GetWebPage(ByVal url As String) As String
        Dim hwr As HttpWebRequest = WebRequest.Create(url)
        hwr.Method = "GET"
        ' The timeout is in milliseconds, so the request gives up after two seconds.
        hwr.Timeout = 2000
        Dim responseStr As String = String.Empty
        Try

            Using hwrp As HttpWebResponse = hwr.GetResponse()
                ' The body is decoded as GB2312 whatever charset the server declares.
                Using sr As StreamReader = New StreamReader(hwrp.GetResponseStream(), System.Text.Encoding.GetEncoding("GB2312"))
                    responseStr = sr.ReadToEnd()
                End Using
            End Using
        Catch ex As WebException
            ' Only WebException is caught, so other exceptions propagate. A timeout gets its own
            ' message, and other failures carry the exception text.
            If ex.Status = WebExceptionStatus.Timeout = True Then
                responseStr = "Err:请求超时"
            Else
                responseStr = "Err:" & ex.Message
            End If
            Return responseStr
        End Try
        Return responseStr
    End Function
    Public Shared Function YourJQMInRemote(ByVal maker As String) As String
        Dim JQMout As String
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            ' Seeded from a new GUID's hash. Next excludes its upper bound, so the number ranges
            ' from 100001 to 999998.
            Dim rd As New Random(GetRandomSeedbyGuid)
            Dim GetURL As String = "http://www.licence-server.example/FZJ_user/REG/seek.asp?XLH=" & maker & "&rNum=" & rd.Next(100001, 999999).ToString
            JQMout = GetWebPage(GetURL)
            Dim vals As String() = JQMout.Split(New Char() {ControlChars.Cr})
            ' More than 11 pieces means at least 12 CR-separated lines; a short page, or an "Err:"
            ' string from GetWebPage, ends as Err:OutTime.
            If vals.Length > 11 Then
                ' Takes the ninth line, removes the label and the <BR/> tag, and Mid from position
                ' 2 drops one leading character, e.g. "过期时间:X<BR/>" becomes ":X" and then "X".
                JQMout = vals(8).Replace("过期时间", "").Replace("<BR/>", "")
                JQMout = Mid(JQMout, 2)
                If IsDate(JQMout) Then
                    ' A negative difference in seconds means the date has already passed, so it is
                    ' returned after an Err prefix; otherwise the bare date string is the success
                    ' result.
                    If DateDiff(DateInterval.Second, Now(), CDate(JQMout)) < 0 Then
                        Return "Err:已过期" & JQMout
                    Else
                        Return JQMout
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
    ''' <summary>
    ''' 联网检查
    ''' </summary>
    Public Shared Function IsNetworkAvailable() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
    End Function
End Class
