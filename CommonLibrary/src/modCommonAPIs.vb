''' <summary>
''' Windows API declarations used by modCommon: window z-order (user32) and the user name (advapi32).
''' </summary>
Public Class modCommonAPIs
    Public Const GW_HWNDNEXT As Integer = 2

    Public Declare Function GetTopWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Public Declare Function GetWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr
    Public Declare Function IsWindowVisible Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Ansi Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Public Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    Public Declare Ansi Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Boolean
End Class
