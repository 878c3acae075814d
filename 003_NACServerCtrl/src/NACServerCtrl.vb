''' <summary>
''' Drives the server only through its top-level window, found by exact title. Every call works only
''' while that window is up, and the title depends on the bitness of this process. Board-specific
''' servers carry " #" and the board number in their title.
''' </summary>
Public Class NACServerCtrl
    ' Handles, WPARAM, LPARAM and LRESULT take the pointer size of the process (IntPtr); DWORD,
    ' UINT and BOOL are 32 bits (Integer) in 32-bit and 64-bit processes alike.
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess%, ByVal bInheritHandle%, ByVal dwProcessId%) As IntPtr
    Private Declare Function TerminateProcess% Lib "kernel32" (ByVal hProcess As IntPtr, ByVal uExitCode%)
    Private Declare Function GetWindowThreadProcessId% Lib "USER32" (ByVal hwnd As IntPtr, lpdwProcessId%)
    Private Declare Function WaitForSingleObject% Lib "kernel32" (ByVal hHandle As IntPtr, ByVal dwMilliseconds%)

    Private Declare Function FindWindow Lib "USER32" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName$, ByVal lpWindowName$) As IntPtr
    Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg%, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    'Windows API
    Private Declare Function SetForegroundWindow% Lib "USER32" (ByVal hwnd As IntPtr)
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds%)
    Private Declare Function CloseWindow% Lib "USER32" (ByVal hwnd As IntPtr)
    'for API
    Private Const WM_DESTROY& = &H2 'WM_DESTROY, Sent when a window is being destroyed.
    Private Const WM_USER& = &H400 'WM_USER
    ''' <summary>
    ''' Same value as WM_USER_STD, so sending WM_USER_EXIT reaches the server as the 10 MHz
    ''' reference message.
    ''' </summary>
    Private Const WM_USER_EXIT& = &H465 'WM_USER+101
    'for API
    Private Const WM_USER_STD& = &H465 'WM_USER+101
    Private Const WM_USER_PIC& = &H466  'WM_USER+102
    ''' <summary>
    ''' Used by StartUp with lParam -1. The server answers nonzero once it is ready.
    ''' </summary>
    Private Const WM_USER_STATUS& = &H467  'WM_USER+103
    'for Program
    Private Const NACServerTitle$ = "Network Analyzer Control Server"    'Window title of FORM
    Private Const NACServerTitleBdNo$ = "Network Analyzer Control Server #"    'Window title of FORM
    Private Const NACServerTitle_x64$ = "Network Analyzer Control Server (x64)"    'Window title of FORM
    Private Const NACServerTitleBdNo_x64$ = "Network Analyzer Control Server (x64) #"    'Window title of FORM

    ''' <summary>
    ''' Only the first character of the path is used as the drive letter, so the path must start
    ''' with one (for example "C:\..."). Returns the folder it left, so that the caller can change
    ''' back; an empty path changes nothing and is returned as it is.
    ''' </summary>
    Private Function changeDir(ByRef path As String) As String
        Dim dirName As String

        If Len(path) > 0 Then
            dirName = CurDir()
            Call ChDrive(Mid(path, 1, 1))
            Call ChDir(path)

            changeDir = dirName
        Else
            changeDir = path
        End If
    End Function
    ''' <summary>
    ''' Polls up to 32 times with 100 ms between tries, about 3.2 s at most, for the window with
    ''' the title. Returns its handle, or 0 if it did not appear.
    ''' </summary>
    Private Function WaitForWindow(ByVal title As String) As Integer
        Dim objHandle As Integer
        Dim j As Integer

        While objHandle = 0
            ' find NACServer.exe
            objHandle = FindWindow(vbNullString, title)
            Call Sleep(100)
            If j > 30 Then
                Exit While
            End If
            j = j + 1
        End While
        WaitForWindow = objHandle
    End Function
    ''' <summary>
    ''' Returns -1 when the server window exists afterwards and 0 otherwise. The return is also 0
    ''' when the executable is missing or the pointer size is neither 4 nor 8 bytes. No launch
    ''' happens if a window with the title is already open.
    ''' </summary>
    Function StartUp(ByRef path As String) As Integer
        Dim ret As Integer
        Dim j As Integer
        Dim serverTitle As String
        Dim FileSys As Object
        Dim appFileName As String
        Dim SaveDir As String
        Dim objHandle As Integer
        Dim compHandle As Integer

        j = 0
        ret = 0

        ' A 32-bit process looks for the plain title and a 64-bit one for the "(x64)" title. This
        ' assumes the server build matches the caller's bitness.
        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If

        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle = 0 Then
            appFileName = path & "\" & "NACServer.exe"
            FileSys = CreateObject("Scripting.FileSystemObject")
            If FileSys.FileExists(appFileName) = False Then
                ' Information message box
                MsgBox("""" & appFileName & """ is not found.", MsgBoxStyle.Critical)
                Exit Function
            End If

            ' Shell is given the bare file name, so the current directory must be the server
            ' folder when it runs.
            SaveDir = changeDir(path)

            Call Shell("NACServer.exe", AppWinStyle.NormalNoFocus)
            Call changeDir(SaveDir)

            objHandle = WaitForWindow(serverTitle)

            ' A window titled "NACServer" is taken to be a start-up message box. It is brought
            ' forward and dismissed with Enter, and the keystroke goes to whichever window holds
            ' focus.
            compHandle = FindWindow(vbNullString, "NACServer")
            If compHandle <> 0 Then
                Call SetForegroundWindow(compHandle)
                Call SendKeys.SendWait("{ENTER}")
            End If

            j = 0
            ' Waits, with the same 32 x 100 ms cap, until the server reports a nonzero status.
            ' This makes the server ready for later messages, not just its window visible.
            While ret = 0
                ' find NACServer.exe
                ret = SendMessage(objHandle, WM_USER_STATUS, 0, -1)
                Call Sleep(100)
                If j > 30 Then
                    Exit While
                End If
                j = j + 1
            End While

        End If
        Call SetForegroundWindow(objHandle)
        Call Sleep(500)

        If objHandle <> 0 Then
            StartUp = -1
        Else
            StartUp = 0
        End If

    End Function
    ''' <summary>
    ''' Only "/d" or "-d" is forwarded to the server; any other strOpt is ignored.
    ''' </summary>
    Function StartUp2(ByRef path As String, ByRef strOpt As String) As Integer
        Dim ret As Integer
        Dim serverTitle As String
        Dim FileSys As Object
        Dim appFileName As String
        Dim SaveDir As String
        Dim objHandle As Integer
        Dim compHandle As Integer

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle = 0 Then
            appFileName = path & "\" & "NACServer.exe"
            FileSys = CreateObject("Scripting.FileSystemObject")
            If FileSys.FileExists(appFileName) = False Then
                ' Information message box
                MsgBox("""" & appFileName & """ is not found.", MsgBoxStyle.Critical)
                Exit Function
            End If

            SaveDir = changeDir(path)
            If strOpt = "/d" Or strOpt = "-d" Then
                Call Shell("NACServer.exe" & "  " & strOpt, AppWinStyle.NormalNoFocus)
            Else
                Call Shell("NACServer.exe", AppWinStyle.NormalNoFocus)
            End If
            Call changeDir(SaveDir)
            objHandle = WaitForWindow(serverTitle)

            compHandle = FindWindow(vbNullString, "NACServer")
            If compHandle <> 0 Then
                Call SetForegroundWindow(compHandle)
                Call SendKeys.SendWait("{ENTER}")
            End If
        End If
        Call SetForegroundWindow(objHandle)
        Call Sleep(500)

        If objHandle <> 0 Then
            StartUp2 = -1
        Else
            StartUp2 = 0
        End If

    End Function
    ''' <summary>
    ''' Starts the server for one board. For BdNo = 2 the command is "NACServer.exe  /2" and the
    ''' awaited title is "Network Analyzer Control Server #2".
    ''' </summary>
    Function StartUp3(ByRef path As String, ByRef BdNo As Integer) As Integer
        Dim ret As Integer
        Dim serverTitle As String
        Dim FileSys As Object
        Dim appFileName As String
        Dim SaveDir As String
        Dim objHandle As Integer
        Dim compHandle As Integer

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitleBdNo & CStr(BdNo)
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitleBdNo_x64 & CStr(BdNo)
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle = 0 Then
            appFileName = path & "\" & "NACServer.exe"
            FileSys = CreateObject("Scripting.FileSystemObject")
            If FileSys.FileExists(appFileName) = False Then
                ' Information message box
                MsgBox("""" & appFileName & """ is not found.", MsgBoxStyle.Critical)
                Exit Function
            End If

            SaveDir = changeDir(path)
            Call Shell("NACServer.exe" & "  " & "/" & CStr(BdNo), AppWinStyle.NormalNoFocus)

            Call changeDir(SaveDir)
            objHandle = WaitForWindow(serverTitle)

            compHandle = FindWindow(vbNullString, "NACServer")
            If compHandle <> 0 Then
                Call SetForegroundWindow(compHandle)
                Call SendKeys.SendWait("{ENTER}")
            End If
        End If
        Call SetForegroundWindow(objHandle)
        Call Sleep(500)

        If objHandle <> 0 Then
            StartUp3 = -1
        Else
            StartUp3 = 0
        End If
    End Function
    ''' <summary>
    ''' Combines the board switch with the option. For BdNo = 2 and "-d" the command is
    ''' "NACServer.exe  /2 -d".
    ''' </summary>
    Function StartUp4(ByRef path As String, ByRef BdNo As Integer, ByRef strOpt As String) As Integer
        Dim ret As Integer
        Dim serverTitle As String
        Dim FileSys As Object
        Dim appFileName As String
        Dim SaveDir As String
        Dim objHandle As Integer
        Dim compHandle As Integer

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitleBdNo & CStr(BdNo)
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitleBdNo_x64 & CStr(BdNo)
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle = 0 Then
            appFileName = path & "\" & "NACServer.exe"
            FileSys = CreateObject("Scripting.FileSystemObject")
            If FileSys.FileExists(appFileName) = False Then
                ' Information message box
                MsgBox("""" & appFileName & """ is not found.", MsgBoxStyle.Critical)
                Exit Function
            End If

            SaveDir = changeDir(path)
            If strOpt = "/d" Or strOpt = "-d" Then
                Call Shell("NACServer.exe" & "  " & "/" & CStr(BdNo) & " " & strOpt, AppWinStyle.NormalNoFocus)
            Else
                Call Shell("NACServer.exe" & "  " & "/" & CStr(BdNo), AppWinStyle.NormalNoFocus)
            End If
            Call changeDir(SaveDir)
            objHandle = WaitForWindow(serverTitle)

            compHandle = FindWindow(vbNullString, "NACServer")
            If compHandle <> 0 Then
                Call SetForegroundWindow(compHandle)
                Call SendKeys.SendWait("{ENTER}")
            End If
        End If
        Call SetForegroundWindow(objHandle)
        Call Sleep(500)

        If objHandle <> 0 Then
            StartUp4 = -1
        Else
            StartUp4 = 0
        End If
    End Function
    ''' <summary>
    ''' CloseWindow minimizes the window; it does not end the server. Returns -1 on success and 0 if
    ''' the window is absent or the call fails.
    ''' </summary>
    Function ToTaskbar() As Integer
        Dim ret As Integer
        Dim serverTitle As String
        Dim objHandle As Integer

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = CloseWindow(objHandle)
        End If

        If ret <> 0 Then
            ToTaskbar = -1
        Else
            ToTaskbar = 0
        End If

    End Function
    Function ToTaskbar2(ByRef BdNo As Integer) As Integer
        Dim ret As Integer
        Dim serverTitle As String
        Dim objHandle As Integer

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitleBdNo & CStr(BdNo)
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitleBdNo_x64 & CStr(BdNo)
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = CloseWindow(objHandle)
        End If

        If ret <> 0 Then
            ToTaskbar2 = -1
        Else
            ToTaskbar2 = 0
        End If

    End Function
    ''' <summary>
    ''' Return convention is reversed from the checks: -1 means the window is gone and 0 means it is
    ''' still found. Nothing found at all also returns -1.
    ''' </summary>
    Function ShutDown() As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If

        objHandle = FindWindow(vbNullString, serverTitle)

        If objHandle <> 0 Then
            Call SetForegroundWindow(objHandle)
            Call Sleep(50)
            Call SendMessage(objHandle, WM_DESTROY, 0, 0)
            objHandle = FindWindow(vbNullString, serverTitle)
        Else
            ' If this process's own bitness title is not found, the other bitness title is tried.
            ' This lets a 32-bit caller stop an x64 server and the reverse.
            If System.IntPtr.Size = 4 Then
                serverTitle = NACServerTitle_x64
            Else
                If System.IntPtr.Size = 8 Then
                    serverTitle = NACServerTitle
                Else
                    Exit Function
                End If
            End If
            objHandle = FindWindow(vbNullString, serverTitle)

            If objHandle <> 0 Then
                Call SetForegroundWindow(objHandle)
                Call Sleep(50)
                Call SendMessage(objHandle, WM_DESTROY, 0, 0)
                objHandle = FindWindow(vbNullString, serverTitle)
            End If
        End If

        If objHandle <> 0 Then
            ShutDown = 0
        Else
            ShutDown = -1
        End If

    End Function
    ''' <summary>
    ''' Only the matching-bitness board title is tried; there is no fallback to the other bitness
    ''' here.
    ''' </summary>
    Function ShutDown2(ByRef BdNo As Integer) As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String

        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitleBdNo & CStr(BdNo)
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitleBdNo_x64 & CStr(BdNo)
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)

        If objHandle <> 0 Then
            Call SetForegroundWindow(objHandle)
            Call Sleep(50)
            Call SendMessage(objHandle, WM_DESTROY, 0, 0)
            objHandle = FindWindow(vbNullString, serverTitle)
        End If

        If objHandle <> 0 Then
            ShutDown2 = 0
        Else
            ShutDown2 = -1
        End If

    End Function
    ''' <summary>
    ''' Returns 1 or 0, not the -1/0 used elsewhere in this class.
    ''' </summary>
    Function GetStatus() As Integer
        Dim objHandle As Integer
        Dim serverTitle As String

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)

        If objHandle <> 0 Then
            GetStatus = 1
        Else
            GetStatus = 0
        End If

    End Function
    Function GetStatus2(ByRef BdNo As Integer) As Integer
        Dim objHandle As Integer
        Dim serverTitle As String

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitleBdNo & CStr(BdNo)
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitleBdNo_x64 & CStr(BdNo)
            Else
                Exit Function
            End If
        End If

        objHandle = FindWindow(vbNullString, serverTitle)

        If objHandle <> 0 Then
            GetStatus2 = 1
        Else
            GetStatus2 = 0
        End If

    End Function
    ''' <summary>
    ''' Returns -1 when the server replies with a value of 0 or more, and 0 on a negative reply. It
    ''' also returns 0 when no server window is found. The common server window is preferred, and
    ''' the board-specific window is tried only if it is absent.
    ''' </summary>
    Function Set10MHzRef(ByRef boardNum As Integer, ByRef Data As Integer) As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String
        ret = 0

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If


        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = SendMessage(objHandle, WM_USER_STD, boardNum, Data)
            If ret < 0 Then
                Set10MHzRef = 0
                Exit Function
            End If

            Set10MHzRef = -1
        Else
            If System.IntPtr.Size = 4 Then
                serverTitle = NACServerTitleBdNo & CStr(boardNum)
            Else
                If System.IntPtr.Size = 8 Then
                    serverTitle = NACServerTitleBdNo_x64 & CStr(boardNum)
                Else
                    Exit Function
                End If
            End If

            objHandle = FindWindow(vbNullString, serverTitle)
            If objHandle <> 0 Then
                ' find NACServer.exe
                ret = SendMessage(objHandle, WM_USER_STD, boardNum, Data)
                If ret < 0 Then
                    Set10MHzRef = 0
                    Exit Function
                End If

                Set10MHzRef = -1
            End If
        End If


    End Function
    ''' <summary>
    ''' lParam -1 requests a read. The result is the server's reply, or -1 when no window is found,
    ''' so -1 cannot be told apart from a negative reply.
    ''' </summary>
    Function Get10MHzRef(ByRef boardNum As Integer) As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String
        ret = -1

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Get10MHzRef = ret
                Exit Function
            End If
        End If

        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = SendMessage(objHandle, WM_USER_STD, boardNum, -1)
        Else
            If System.IntPtr.Size = 4 Then
                serverTitle = NACServerTitleBdNo & CStr(boardNum)
            Else
                If System.IntPtr.Size = 8 Then
                    serverTitle = NACServerTitleBdNo_x64 & CStr(boardNum)
                Else
                    Get10MHzRef = ret
                    Exit Function
                End If
            End If
            objHandle = FindWindow(vbNullString, serverTitle)

            If objHandle <> 0 Then
                ' find NACServer.exe
                ret = SendMessage(objHandle, WM_USER_STD, boardNum, -1)
            End If
        End If

        Get10MHzRef = ret
    End Function
    ''' <summary>
    ''' Same lookup order and return values as Set10MHzRef, but uses the pi-circuit message.
    ''' </summary>
    Function SetPiCircuit(ByRef boardNum As Integer, ByRef Data As Integer) As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String
        ret = 0
        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                Exit Function
            End If
        End If
        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = SendMessage(objHandle, WM_USER_PIC, boardNum, Data)
            If ret < 0 Then
                SetPiCircuit = 0
                Exit Function
            End If

            SetPiCircuit = -1
        Else
            If System.IntPtr.Size = 4 Then
                serverTitle = NACServerTitleBdNo & CStr(boardNum)
            Else
                If System.IntPtr.Size = 8 Then
                    serverTitle = NACServerTitleBdNo_x64 & CStr(boardNum)
                Else
                    Exit Function
                End If
            End If
            objHandle = FindWindow(vbNullString, serverTitle)
            If objHandle <> 0 Then
                ' find NACServer.exe
                ret = SendMessage(objHandle, WM_USER_PIC, boardNum, Data)
                If ret < 0 Then
                    SetPiCircuit = 0
                    Exit Function
                End If

                SetPiCircuit = -1
            End If
        End If

    End Function
    ''' <summary>
    ''' Same read protocol as Get10MHzRef: -1 if no window, otherwise the raw reply.
    ''' </summary>
    Function GetPiCircuit(ByRef boardNum As Integer) As Integer
        Dim ret As Integer
        Dim objHandle As Integer
        Dim serverTitle As String
        ret = -1

        If System.IntPtr.Size = 4 Then
            serverTitle = NACServerTitle
        Else
            If System.IntPtr.Size = 8 Then
                serverTitle = NACServerTitle_x64
            Else
                GetPiCircuit = ret
                Exit Function
            End If
        End If

        objHandle = FindWindow(vbNullString, serverTitle)
        If objHandle <> 0 Then
            ' find NACServer.exe
            ret = SendMessage(objHandle, WM_USER_PIC, boardNum, -1)
        Else
            If System.IntPtr.Size = 4 Then
                serverTitle = NACServerTitleBdNo & CStr(boardNum)
            Else
                If System.IntPtr.Size = 8 Then
                    serverTitle = NACServerTitleBdNo_x64 & CStr(boardNum)
                Else
                    GetPiCircuit = ret
                    Exit Function
                End If
            End If
            objHandle = FindWindow(vbNullString, serverTitle)

            If objHandle <> 0 Then
                ' find NACServer.exe
                ret = SendMessage(objHandle, WM_USER_PIC, boardNum, -1)
            End If
        End If

        GetPiCircuit = ret
    End Function
    ''' <summary>
    ''' Activates a window by the title "NACServer" and presses Enter to dismiss it. Returns 0 if
    ''' activation worked and -1 otherwise, unlike the -1-on-success convention elsewhere.
    ''' </summary>
    Function PiCircuit_MsgClose() As Integer
        Dim ret As Integer
        Dim ws As Object

        ws = CreateObject("WScript.Shell")
        ret = -1
        If ws.AppActivate("NACServer") Then
            ws.SendKeys("{ENTER}")
            ret = 0
        End If

        PiCircuit_MsgClose = ret
    End Function
    ''' <summary>
    ''' Probes boards 0 through 7 and counts those whose 10 MHz reference read is 0 or more. The
    ''' result is between 0 and 8, and 0 whenever no server window exists.
    ''' </summary>
    Function NumberOfBoard() As Integer
        Dim numOfBoard As Integer
        Dim i As Integer

        numOfBoard = 0
        For i = 0 To 7
            If Get10MHzRef(i) >= 0 Then
                numOfBoard = numOfBoard + 1
            Else
                Continue For
            End If
        Next i

        NumberOfBoard = numOfBoard
    End Function
    ''' <summary>
    ''' Modal; ShowDialog blocks until the dialog is dismissed.
    ''' </summary>
    Sub ShowAboutDlg()
        Dim objDlg As Object

        objDlg = New dlgAbout
        objDlg.ShowDialog()
        objDlg.Close()
        objDlg = Nothing
    End Sub

    Private Sub UserControl_InitProperties()
    End Sub

End Class
