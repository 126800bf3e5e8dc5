' Stands in for kernel32's INI calls (GetPrivateProfileString, WritePrivateProfileString) where that
' Windows DLL is not to be had: "[section]" and "key=value" lines of a plain text file.
Friend Module PrivateProfile
    Friend Function GetPrivateProfileString(section As String, key As String, def As String, ret As System.Text.StringBuilder, size As Integer, file As String) As Integer
        Dim lines = If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {})
        Dim i = FindKey(lines, section, key)
        Dim val = If(i < 0, def, lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim)
        If val.Length > size - 1 Then val = val.Substring(0, size - 1)
        ret.Clear().Append(val)
        Return val.Length
    End Function

    Friend Function WritePrivateProfileString(section As String, key As String, value As String, file As String) As Boolean
        Dim lines = If(IO.File.Exists(file), IO.File.ReadAllLines(file), New String() {}).ToList
        Dim i = FindKey(lines.ToArray, section, key)
        If i >= 0 Then
            lines(i) = key & "=" & value
        Else
            Dim head = lines.FindIndex(Function(l) l.Trim.Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase))
            If head < 0 Then lines.Add("[" & section & "]") : head = lines.Count - 1
            lines.Insert(head + 1, key & "=" & value)
        End If
        Try
            IO.File.WriteAllLines(file, lines)
            Return True
        Catch ex As IO.IOException   '如 API 一样：写不了时返回 False
            Return False
        End Try
    End Function

    '给定节中该键所在的行号，没有时为 -1
    Private Function FindKey(lines As String(), section As String, key As String) As Integer
        Dim inSection = False
        For i = 0 To lines.Length - 1
            Dim l = lines(i).Trim
            If l.StartsWith("[") Then
                inSection = l.Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso l.Contains("=") AndAlso l.Substring(0, l.IndexOf("="c)).Trim.Equals(key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Module
