' Stands in for Windows Script Host's "WScript.Shell" (COM): only SpecialFolders(name), answered
' with this machine's folders; an unknown name gives "" as in WSH.
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("WScript.Shell")>
Public Class WshShell
    Public ReadOnly Property SpecialFolders(Name As String) As String
        Get
            Dim f As Environment.SpecialFolder
            Select Case Name.ToLowerInvariant()
                Case "desktop" : f = Environment.SpecialFolder.DesktopDirectory
                Case "allusersdesktop" : f = Environment.SpecialFolder.CommonDesktopDirectory
                Case "nethood" : f = Environment.SpecialFolder.NetworkShortcuts
                Case "printhood" : f = Environment.SpecialFolder.PrinterShortcuts
                Case Else
                    If Not [Enum].TryParse(Name.Replace("AllUsers", "Common"), True, f) Then Return ""
            End Select
            Return Environment.GetFolderPath(f)
        End Get
    End Property
End Class
