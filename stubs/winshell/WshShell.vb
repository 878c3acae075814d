' Stands in for the COM class WScript.Shell (AppActivate, SendKeys); CreateObject finds it by its
' ProgId. It reaches other programs' windows through USER32 (stubs/win32).
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Friend Class WshShell
    Private Declare Function FindWindow Lib "USER32" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName$, <MarshalAs(UnmanagedType.LPStr)> ByVal lpWindowName$) As IntPtr
    Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg%, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Private Declare Function SetForegroundWindow% Lib "USER32" (ByVal hwnd As IntPtr)
    Private Const WM_KEYDOWN% = &H100
    Private Const WM_CHAR% = &H102
    Private Const VK_RETURN% = &HD
    Private active As IntPtr

    ''' <summary>Brings the window with this title to the front; False when there is none.</summary>
    Public Function AppActivate(ByVal Title As String) As Boolean
        Dim hwnd As IntPtr = FindWindow(Nothing, Title)
        If hwnd = IntPtr.Zero OrElse SetForegroundWindow(hwnd) = 0 Then Return False
        active = hwnd
        Return True
    End Function

    ''' <summary>Types the keys into the window last activated; "{ENTER}" and "~" are the Enter key.</summary>
    Public Sub SendKeys(ByVal Keys As String, Optional ByVal Wait As Boolean = False)
        Dim i As Integer = 0
        Do While i < Keys.Length
            If String.Compare(Keys, i, "{ENTER}", 0, 7, StringComparison.OrdinalIgnoreCase) = 0 Then
                SendMessage(active, WM_KEYDOWN, VK_RETURN, 0)
                i += 7
            ElseIf Keys(i) = "~"c Then
                SendMessage(active, WM_KEYDOWN, VK_RETURN, 0)
                i += 1
            Else
                SendMessage(active, WM_CHAR, AscW(Keys(i)), 0)
                i += 1
            End If
        Loop
    End Sub
End Class
