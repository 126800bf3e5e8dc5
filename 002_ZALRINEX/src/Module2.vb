''' <summary>
''' Holds a public string field, the user32 declarations and message IDs a window needs to join and
''' leave the clipboard viewer chain and react to clipboard changes, and a SetWindowLong
''' declaration.
''' </summary>
Module Module2
    Public ExcelFile_Pub As String
    Public Const WM_DRAWCLIPBOARD As Integer = &H308 '检查到剪切板改变消息。  

    Public Const WM_CHANGECBCHAIN As Integer = &H30D '剪切板链变化消息。  
    Public Declare Function SetClipboardViewer Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr  '将一个 hwnd(句柄)设置到剪切板链中  
    Public Declare Auto Function SetWindowLong Lib "User32.dll" _
    Alias "SetWindowLong" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Declare Function ChangeClipboardChain Lib "user32.dll" (ByVal hWndRemove As IntPtr, ByVal hWndNewNext As IntPtr) As IntPtr  '将一个 hwnd(句柄)从剪切板链中删除  
End Module
